' Holds the data classes for the request and response messages of an invoice reporting interface.
' They cover query requests for invoice digests, invoice data and invoice chains, management
' requests that carry invoice or annulment operations, and results for processing status,
' transactions, invoice digests, taxpayers and addresses. No class has logic: each keeps private
' backing fields behind plain get/set properties, and System.Xml.Serialization.XmlSerializer maps
' them to XML elements in declaration order, steered by the attributes. Request classes inherit
' BasicRequestType, so the inherited elements come before their own. Optional value-type elements
' are switched on by paired ...Specified flags, which callers must set next to the value.
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class QueryInvoiceDigestRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' Request for one page of an invoice digest query. Its three elements follow the inherited
    ''' BasicRequestType elements, in the order declared here. The page has no Specified partner, so
    ''' it is written every time, and a page that was never assigned goes out as 0.
    ''' </summary>
    Private pageField As Integer

    ''' <summary>
    ''' An enum value type with no Specified flag, so it is always written; when never assigned it
    ''' carries the enum's zero value.
    ''' </summary>
    Private invoiceDirectionField As InvoiceDirectionType

    ''' <summary>
    ''' Reference-typed, so leaving it Nothing makes the serializer drop the invoiceQueryParams
    ''' element altogether, not write an empty one.
    ''' </summary>
    Private invoiceQueryParamsField As InvoiceQueryParamsType

    '''<remarks/>
    Public Property page() As Integer
        Get
            Return Me.pageField
        End Get
        Set
            ' Stores the number as given. Nothing here checks that it is positive, so 0 or -1 is
            ' serialized unchanged.
            Me.pageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceDirection() As InvoiceDirectionType
        Get
            Return Me.invoiceDirectionField
        End Get
        Set
            Me.invoiceDirectionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceQueryParams() As InvoiceQueryParamsType
        Get
            Return Me.invoiceQueryParamsField
        End Get
        Set
            Me.invoiceQueryParamsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class QueryInvoiceDataRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' A single-invoice lookup request whose only own element is this nested query object. Left as
    ''' Nothing, the request serializes with just the inherited BasicRequestType elements.
    ''' </summary>
    Private invoiceNumberQueryField As InvoiceNumberQueryType

    '''<remarks/>
    Public Property invoiceNumberQuery() As InvoiceNumberQueryType
        Get
            Return Me.invoiceNumberQueryField
        End Get
        Set
            Me.invoiceNumberQueryField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class QueryInvoiceChainDigestRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' Same paging rule as in QueryInvoiceDigestRequestType: always written, and 0 when unset.
    ''' </summary>
    Private pageField As Integer

    ''' <summary>
    ''' Omitted from the output when Nothing; when set, its own members decide the nested element
    ''' content.
    ''' </summary>
    Private invoiceChainQueryField As InvoiceChainQueryType

    '''<remarks/>
    Public Property page() As Integer
        Get
            Return Me.pageField
        End Get
        Set
            Me.pageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceChainQuery() As InvoiceChainQueryType
        Get
            Return Me.invoiceChainQueryField
        End Get
        Set
            Me.invoiceChainQueryField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class ManageInvoiceRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' A Nothing token leaves the exchangeToken element out. An empty string still writes an empty
    ''' exchangeToken element, so the two cases differ on the wire.
    ''' </summary>
    Private exchangeTokenField As String

    ''' <summary>
    ''' The operations live in a separate list type rather than a bare array, so their element
    ''' layout comes from InvoiceOperationListType, not from attributes in this class.
    ''' </summary>
    Private invoiceOperationsField As InvoiceOperationListType

    '''<remarks/>
    Public Property exchangeToken() As String
        Get
            Return Me.exchangeTokenField
        End Get
        Set
            Me.exchangeTokenField = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceOperations() As InvoiceOperationListType
        Get
            Return Me.invoiceOperationsField
        End Get
        Set
            Me.invoiceOperationsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class ManageAnnulmentRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' Handled exactly like the token in ManageInvoiceRequestType: omitted when Nothing, written as
    ''' text otherwise.
    ''' </summary>
    Private exchangeTokenField As String

    ''' <summary>
    ''' Array backing field. The XmlArrayItem attribute on the property turns it into an
    ''' annulmentOperations wrapper element holding one annulmentOperation child per entry.
    ''' </summary>
    Private annulmentOperationsField() As AnnulmentOperationType

    '''<remarks/>
    Public Property exchangeToken() As String
        Get
            Return Me.exchangeTokenField
        End Get
        Set
            Me.exchangeTokenField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("annulmentOperation", IsNullable:=false)>  _
    Public Property annulmentOperations() As AnnulmentOperationType()
        Get
            Return Me.annulmentOperationsField
        End Get
        Set
            ' With IsNullable false on the item attribute, Nothing entries inside the array are
            ' skipped rather than written as nil elements. A non-Nothing empty array still writes
            ' an empty wrapper element, while Nothing leaves the wrapper out.
            Me.annulmentOperationsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class AnnulmentDataType

    ''' <summary>
    ''' Annulment status block. The verification status is an enum with no Specified flag, so it is
    ''' always written, even when never assigned.
    ''' </summary>
    Private annulmentVerificationStatusField As AnnulmentVerificationStatusType

    ''' <summary>
    ''' Starts as Date.MinValue. With no DataType on the property it is written as a full dateTime,
    ''' but only while annulmentDecisionDateSpecified is True.
    ''' </summary>
    Private annulmentDecisionDateField As Date

    ''' <summary>
    ''' Companion flag the serializer reads by its name pattern. False, the default, omits
    ''' annulmentDecisionDate; on reading, it becomes True only when that element was present.
    ''' </summary>
    Private annulmentDecisionDateFieldSpecified As Boolean

    ''' <summary>
    ''' Plain optional string, dropped from the output when Nothing.
    ''' </summary>
    Private annulmentDecisionUserField As String

    '''<remarks/>
    Public Property annulmentVerificationStatus() As AnnulmentVerificationStatusType
        Get
            Return Me.annulmentVerificationStatusField
        End Get
        Set
            Me.annulmentVerificationStatusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property annulmentDecisionDate() As Date
        Get
            Return Me.annulmentDecisionDateField
        End Get
        Set
            ' Assigning a date leaves the Specified flag untouched. A caller who sets a decision
            ' date but keeps the flag False gets no annulmentDecisionDate element in the output.
            Me.annulmentDecisionDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property annulmentDecisionDateSpecified() As Boolean
        Get
            Return Me.annulmentDecisionDateFieldSpecified
        End Get
        Set
            ' XmlIgnore on the property keeps the flag itself out of the XML, while the serializer
            ' still uses it to decide whether annulmentDecisionDate is emitted.
            Me.annulmentDecisionDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property annulmentDecisionUser() As String
        Get
            Return Me.annulmentDecisionUserField
        End Get
        Set
            Me.annulmentDecisionUserField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class PointerType

    ''' <summary>
    ''' Locates where a validation finding applies. All four members are strings, so each element is
    ''' written only when its value is not Nothing.
    ''' </summary>
    Private tagField As String

    Private valueField As String

    ''' <summary>
    ''' Held as a string even though the property declares the schema type nonNegativeInteger
    ''' through its DataType.
    ''' </summary>
    Private lineField As String

    Private originalInvoiceNumberField As String

    '''<remarks/>
    Public Property tag() As String
        Get
            Return Me.tagField
        End Get
        Set
            Me.tagField = value
        End Set
    End Property

    '''<remarks/>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set
            ' Inside this setter, value names the implicit setter parameter, not the property of
            ' the same name, so the assignment stores the incoming string as intended.
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property line() As String
        Get
            Return Me.lineField
        End Get
        Set
            ' The text is stored as given. This class does no numeric check, so a value such as
            ' "-1" or "abc" is not rejected here.
            Me.lineField = value
        End Set
    End Property

    '''<remarks/>
    Public Property originalInvoiceNumber() As String
        Get
            Return Me.originalInvoiceNumberField
        End Get
        Set
            Me.originalInvoiceNumberField = value
        End Set
    End Property
End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class BusinessValidationResultType

    ''' <summary>
    ''' One business-rule finding. The result code enum is always written; the error code and
    ''' message are optional strings, omitted when Nothing.
    ''' </summary>
    Private validationResultCodeField As BusinessResultCodeType

    Private validationErrorCodeField As String

    Private messageField As String

    ''' <summary>
    ''' Optional PointerType saying where the finding applies; a Nothing value leaves the pointer
    ''' element out.
    ''' </summary>
    Private pointerField As PointerType

    '''<remarks/>
    Public Property validationResultCode() As BusinessResultCodeType
        Get
            Return Me.validationResultCodeField
        End Get
        Set
            Me.validationResultCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property validationErrorCode() As String
        Get
            Return Me.validationErrorCodeField
        End Get
        Set
            Me.validationErrorCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property pointer() As PointerType
        Get
            Return Me.pointerField
        End Get
        Set
            Me.pointerField = value
        End Set
    End Property
End Class


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class ProcessingResultType

    ''' <summary>
    ''' Written every time because it has no Specified partner, unlike batchIndex below; an unset
    ''' index goes out as 0.
    ''' </summary>
    Private indexField As Integer

    Private batchIndexField As Integer

    ''' <summary>
    ''' Gates batchIndex. For example, batchIndex 3 with this flag False produces no batchIndex
    ''' element. Reading a result that lacks the element leaves batchIndex at 0 and this flag False,
    ''' so check the flag before trusting the number.
    ''' </summary>
    Private batchIndexFieldSpecified As Boolean

    ''' <summary>
    ''' Enum without a Specified flag, so it is always emitted.
    ''' </summary>
    Private invoiceStatusField As InvoiceStatusType

    ''' <summary>
    ''' The XmlElement attribute on the property writes each entry as a repeated
    ''' technicalValidationMessages element directly under the result, with no wrapper. Nothing and
    ''' an empty array both produce no elements.
    ''' </summary>
    Private technicalValidationMessagesField() As TechnicalValidationResultType

    ''' <summary>
    ''' Same unwrapped layout as the technical messages. On reading, consecutive
    ''' businessValidationMessages elements are collected into this array.
    ''' </summary>
    Private businessValidationMessagesField() As BusinessValidationResultType

    ''' <summary>
    ''' The False initializer only sets the starting value. With no DefaultValue attribute, the
    ''' serializer still writes the element, so false appears explicitly in the output.
    ''' </summary>
    Private compressedContentIndicatorField As Boolean = False

    ''' <summary>
    ''' Raw bytes that the property's base64Binary DataType writes as base64 text and decodes back
    ''' on reading. This class does no decompression; compressedContentIndicator is the only sign of
    ''' what the bytes hold.
    ''' </summary>
    Private originalRequestField() As Byte

    '''<remarks/>
    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
        End Set
    End Property

    '''<remarks/>
    Public Property batchIndex() As Integer
        Get
            Return Me.batchIndexField
        End Get
        Set
            Me.batchIndexField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property batchIndexSpecified() As Boolean
        Get
            Return Me.batchIndexFieldSpecified
        End Get
        Set
            Me.batchIndexFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceStatus() As InvoiceStatusType
        Get
            Return Me.invoiceStatusField
        End Get
        Set
            Me.invoiceStatusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("technicalValidationMessages")>  _
    Public Property technicalValidationMessages() As TechnicalValidationResultType()
        Get
            Return Me.technicalValidationMessagesField
        End Get
        Set
            Me.technicalValidationMessagesField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("businessValidationMessages")>  _
    Public Property businessValidationMessages() As BusinessValidationResultType()
        Get
            Return Me.businessValidationMessagesField
        End Get
        Set
            Me.businessValidationMessagesField = value
        End Set
    End Property

    '''<remarks/>
    Public Property compressedContentIndicator() As Boolean
        Get
            Return Me.compressedContentIndicatorField
        End Get
        Set
            ' Set independently of originalRequest; nothing ties the flag to the byte content, so
            ' keep the two consistent when filling a result.
            Me.compressedContentIndicatorField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property originalRequest() As Byte()
        Get
            Return Me.originalRequestField
        End Get
        Set
            Me.originalRequestField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class ProcessingResultListType

    ''' <summary>
    ''' Results appear as repeated processingResult elements with no wrapper, each carrying its own
    ''' index.
    ''' </summary>
    Private processingResultField() As ProcessingResultType

    ''' <summary>
    ''' Enum with no Specified flag, so it is always written.
    ''' </summary>
    Private originalRequestVersionField As OriginalRequestVersionType

    ''' <summary>
    ''' Optional nested block, omitted when Nothing.
    ''' </summary>
    Private annulmentDataField As AnnulmentDataType

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("processingResult")>  _
    Public Property processingResult() As ProcessingResultType()
        Get
            Return Me.processingResultField
        End Get
        Set
            Me.processingResultField = value
        End Set
    End Property

    '''<remarks/>
    Public Property originalRequestVersion() As OriginalRequestVersionType
        Get
            Return Me.originalRequestVersionField
        End Get
        Set
            Me.originalRequestVersionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property annulmentData() As AnnulmentDataType
        Get
            Return Me.annulmentDataField
        End Get
        Set
            Me.annulmentDataField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class TransactionType

    ''' <summary>
    ''' No Specified flag and no DataType, so an unset insDate is written as a full dateTime holding
    ''' Date.MinValue (0001-01-01T00:00:00).
    ''' </summary>
    Private insDateField As Date

    Private insCusUserField As String

    ''' <summary>
    ''' Enum, always emitted.
    ''' </summary>
    Private sourceField As SourceType

    Private transactionIdField As String

    Private originalRequestVersionField As OriginalRequestVersionType

    ''' <summary>
    ''' Always written; an unset count goes out as 0.
    ''' </summary>
    Private itemCountField As Integer

    '''<remarks/>
    Public Property insDate() As Date
        Get
            Return Me.insDateField
        End Get
        Set
            Me.insDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property insCusUser() As String
        Get
            Return Me.insCusUserField
        End Get
        Set
            Me.insCusUserField = value
        End Set
    End Property

    '''<remarks/>
    Public Property source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set
            Me.sourceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property originalRequestVersion() As OriginalRequestVersionType
        Get
            Return Me.originalRequestVersionField
        End Get
        Set
            Me.originalRequestVersionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property itemCount() As Integer
        Get
            Return Me.itemCountField
        End Get
        Set
            Me.itemCountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class TransactionListResultType

    ''' <summary>
    ''' Both page counters are always serialized. Nothing here checks that currentPage lies between
    ''' 1 and availablePage; a reader must compare them itself.
    ''' </summary>
    Private currentPageField As Integer

    Private availablePageField As Integer

    ''' <summary>
    ''' Transactions are repeated transaction elements without a wrapper; Nothing or an empty array
    ''' writes none.
    ''' </summary>
    Private transactionField() As TransactionType

    '''<remarks/>
    Public Property currentPage() As Integer
        Get
            Return Me.currentPageField
        End Get
        Set
            Me.currentPageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property availablePage() As Integer
        Get
            Return Me.availablePageField
        End Get
        Set
            Me.availablePageField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("transaction")>  _
    Public Property transaction() As TransactionType()
        Get
            Return Me.transactionField
        End Get
        Set
            Me.transactionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class DetailedAddressType

    ''' <summary>
    ''' Unlike most classes here, this one is bound to the data namespace. A new instance starts
    ''' with countryCode "HU", and because the serializer builds the object before reading, XML
    ''' without a countryCode element still yields "HU". Assigning Nothing is the only way to drop
    ''' the element.
    ''' </summary>
    Private countryCodeField As String = "HU"

    ''' <summary>
    ''' The remaining address parts are independent optional strings. Each is omitted when Nothing
    ''' and otherwise written as stored, with no format check on postal code, number, floor or door.
    ''' </summary>
    Private regionField As String

    Private postalCodeField As String

    Private cityField As String

    Private streetNameField As String

    Private publicPlaceCategoryField As String

    Private numberField As String

    Private buildingField As String

    Private staircaseField As String

    Private floorField As String

    Private doorField As String

    Private lotNumberField As String

    '''<remarks/>
    Public Property countryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set
            ' The setter accepts any string, so a two-letter code, a longer text or an empty
            ' string all pass through to the output unchanged.
            Me.countryCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property region() As String
        Get
            Return Me.regionField
        End Get
        Set
            Me.regionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property postalCode() As String
        Get
            Return Me.postalCodeField
        End Get
        Set
            Me.postalCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property streetName() As String
        Get
            Return Me.streetNameField
        End Get
        Set
            Me.streetNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property publicPlaceCategory() As String
        Get
            Return Me.publicPlaceCategoryField
        End Get
        Set
            Me.publicPlaceCategoryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property number() As String
        Get
            Return Me.numberField
        End Get
        Set
            Me.numberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property building() As String
        Get
            Return Me.buildingField
        End Get
        Set
            Me.buildingField = value
        End Set
    End Property

    '''<remarks/>
    Public Property staircase() As String
        Get
            Return Me.staircaseField
        End Get
        Set
            Me.staircaseField = value
        End Set
    End Property

    '''<remarks/>
    Public Property floor() As String
        Get
            Return Me.floorField
        End Get
        Set
            Me.floorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property door() As String
        Get
            Return Me.doorField
        End Get
        Set
            Me.doorField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lotNumber() As String
        Get
            Return Me.lotNumberField
        End Get
        Set
            Me.lotNumberField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class TaxpayerAddressItemType

    ''' <summary>
    ''' Pairs an address kind with an address. The kind enum is always written; the address, a
    ''' data-namespace type inside this api-namespace item, is omitted when Nothing.
    ''' </summary>
    Private taxpayerAddressTypeField As TaxpayerAddressTypeType

    Private taxpayerAddressField As DetailedAddressType

    '''<remarks/>
    Public Property taxpayerAddressType() As TaxpayerAddressTypeType
        Get
            Return Me.taxpayerAddressTypeField
        End Get
        Set
            Me.taxpayerAddressTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property taxpayerAddress() As DetailedAddressType
        Get
            Return Me.taxpayerAddressField
        End Get
        Set
            Me.taxpayerAddressField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class TaxNumberType

    ''' <summary>
    ''' The three parts of a tax number, in the data namespace. Being strings, they keep leading
    ''' zeros, and no length or digit check is made here.
    ''' </summary>
    Private taxpayerIdField As String

    Private vatCodeField As String

    Private countyCodeField As String

    '''<remarks/>
    Public Property taxpayerId() As String
        Get
            Return Me.taxpayerIdField
        End Get
        Set
            Me.taxpayerIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property vatCode() As String
        Get
            Return Me.vatCodeField
        End Get
        Set
            Me.vatCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property countyCode() As String
        Get
            Return Me.countyCodeField
        End Get
        Set
            Me.countyCodeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class TaxpayerDataType

    ''' <summary>
    ''' Name fields are plain optional strings, omitted when Nothing.
    ''' </summary>
    Private taxpayerNameField As String

    Private taxpayerShortNameField As String

    ''' <summary>
    ''' Nested TaxNumberType, so the tax number is written as separate part elements rather than as
    ''' one string.
    ''' </summary>
    Private taxNumberDetailField As TaxNumberType

    ''' <summary>
    ''' String, not an enum or Boolean, so whatever text is stored is written as is.
    ''' </summary>
    Private vatGroupMembershipField As String

    ''' <summary>
    ''' Wrapped array: the taxpayerAddressList element holds one taxpayerAddressItem per entry.
    ''' Nothing entries are skipped because IsNullable is false, and an empty array still writes the
    ''' empty wrapper.
    ''' </summary>
    Private taxpayerAddressListField() As TaxpayerAddressItemType

    '''<remarks/>
    Public Property taxpayerName() As String
        Get
            Return Me.taxpayerNameField
        End Get
        Set
            Me.taxpayerNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property taxpayerShortName() As String
        Get
            Return Me.taxpayerShortNameField
        End Get
        Set
            Me.taxpayerShortNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property taxNumberDetail() As TaxNumberType
        Get
            Return Me.taxNumberDetailField
        End Get
        Set
            Me.taxNumberDetailField = value
        End Set
    End Property

    '''<remarks/>
    Public Property vatGroupMembership() As String
        Get
            Return Me.vatGroupMembershipField
        End Get
        Set
            Me.vatGroupMembershipField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("taxpayerAddressItem", IsNullable:=false)>  _
    Public Property taxpayerAddressList() As TaxpayerAddressItemType()
        Get
            Return Me.taxpayerAddressListField
        End Get
        Set
            Me.taxpayerAddressListField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class InvoiceDigestType

    ''' <summary>
    ''' Summary row of one invoice. Most optional value-type members have a ...Specified partner,
    ''' and each is written only while its flag is True; reference-typed members are dropped when
    ''' Nothing.
    ''' </summary>
    Private invoiceNumberField As String

    Private batchIndexField As Integer

    ''' <summary>
    ''' Gates batchIndex exactly as in ProcessingResultType: a value with the flag False is not
    ''' written.
    ''' </summary>
    Private batchIndexFieldSpecified As Boolean

    ''' <summary>
    ''' Enum with no flag, always written.
    ''' </summary>
    Private invoiceOperationField As ManageInvoiceOperationType

    Private invoiceCategoryField As InvoiceCategoryType

    ''' <summary>
    ''' The property's DataType date writes only the day part in yyyy-MM-dd form, so any time of day
    ''' in the value is dropped. Unset, it goes out as 0001-01-01.
    ''' </summary>
    Private invoiceIssueDateField As Date

    ''' <summary>
    ''' Tax numbers here are plain strings, not TaxNumberType, so they are written whole with no
    ''' split into parts.
    ''' </summary>
    Private supplierTaxNumberField As String

    Private supplierGroupTaxNumberField As String

    Private supplierNameField As String

    Private customerTaxNumberField As String

    Private customerGroupTaxNumberField As String

    Private customerNameField As String

    Private paymentMethodField As PaymentMethodType

    ''' <summary>
    ''' Must be set True for paymentMethod to appear; otherwise the enum's value is never written.
    ''' </summary>
    Private paymentMethodFieldSpecified As Boolean

    ''' <summary>
    ''' Date-only on output, like invoiceIssueDate, but optional through paymentDateSpecified.
    ''' </summary>
    Private paymentDateField As Date

    Private paymentDateFieldSpecified As Boolean

    Private invoiceAppearanceField As InvoiceAppearanceType

    ''' <summary>
    ''' Gates invoiceAppearance; without it the enum element is left out.
    ''' </summary>
    Private invoiceAppearanceFieldSpecified As Boolean

    Private sourceField As SourceType

    ''' <summary>
    ''' Gates source here, unlike TransactionType and AuditDataType, where source has no flag and is
    ''' always written.
    ''' </summary>
    Private sourceFieldSpecified As Boolean

    ''' <summary>
    ''' Date-only element, written only while invoiceDeliveryDateSpecified is True.
    ''' </summary>
    Private invoiceDeliveryDateField As Date

    Private invoiceDeliveryDateFieldSpecified As Boolean

    ''' <summary>
    ''' Optional currency code string, written as stored with no check of its form.
    ''' </summary>
    Private currencyField As String

    ''' <summary>
    ''' Decimal amount gated by its flag. For example, invoiceNetAmount 1500.50 with
    ''' invoiceNetAmountSpecified False is dropped; a real zero amount needs the flag True to be
    ''' written as 0.
    ''' </summary>
    Private invoiceNetAmountField As Decimal

    Private invoiceNetAmountFieldSpecified As Boolean

    ''' <summary>
    ''' A separate amount with its own flag. Nothing here derives it from invoiceNetAmount, so each
    ''' must be filled and flagged on its own.
    ''' </summary>
    Private invoiceNetAmountHUFField As Decimal

    Private invoiceNetAmountHUFFieldSpecified As Boolean

    ''' <summary>
    ''' Same flag rule as the net amount; the VAT amount and its HUF counterpart are likewise
    ''' independent of each other.
    ''' </summary>
    Private invoiceVatAmountField As Decimal

    Private invoiceVatAmountFieldSpecified As Boolean

    Private invoiceVatAmountHUFField As Decimal

    Private invoiceVatAmountHUFFieldSpecified As Boolean

    ''' <summary>
    ''' Optional string, omitted when Nothing.
    ''' </summary>
    Private transactionIdField As String

    Private indexField As Integer

    ''' <summary>
    ''' Gates index; unlike ProcessingResultType.index, this index is optional.
    ''' </summary>
    Private indexFieldSpecified As Boolean

    ''' <summary>
    ''' Plain optional string; nothing here links it to modificationIndex.
    ''' </summary>
    Private originalInvoiceNumberField As String

    Private modificationIndexField As Integer

    ''' <summary>
    ''' Gates modificationIndex; with the flag False the index is not written even if non-zero.
    ''' </summary>
    Private modificationIndexFieldSpecified As Boolean

    ''' <summary>
    ''' No DataType and no flag, so it is always written as a full dateTime, and as Date.MinValue
    ''' when unset, unlike the date-only invoice dates above.
    ''' </summary>
    Private insDateField As Date

    '''<remarks/>
    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set
            Me.invoiceNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property batchIndex() As Integer
        Get
            Return Me.batchIndexField
        End Get
        Set
            Me.batchIndexField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property batchIndexSpecified() As Boolean
        Get
            Return Me.batchIndexFieldSpecified
        End Get
        Set
            Me.batchIndexFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceOperation() As ManageInvoiceOperationType
        Get
            Return Me.invoiceOperationField
        End Get
        Set
            Me.invoiceOperationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceCategory() As InvoiceCategoryType
        Get
            Return Me.invoiceCategoryField
        End Get
        Set
            Me.invoiceCategoryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceIssueDate() As Date
        Get
            Return Me.invoiceIssueDateField
        End Get
        Set
            Me.invoiceIssueDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property supplierTaxNumber() As String
        Get
            Return Me.supplierTaxNumberField
        End Get
        Set
            Me.supplierTaxNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property supplierGroupTaxNumber() As String
        Get
            Return Me.supplierGroupTaxNumberField
        End Get
        Set
            Me.supplierGroupTaxNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property supplierName() As String
        Get
            Return Me.supplierNameField
        End Get
        Set
            Me.supplierNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property customerTaxNumber() As String
        Get
            Return Me.customerTaxNumberField
        End Get
        Set
            Me.customerTaxNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property customerGroupTaxNumber() As String
        Get
            Return Me.customerGroupTaxNumberField
        End Get
        Set
            Me.customerGroupTaxNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property customerName() As String
        Get
            Return Me.customerNameField
        End Get
        Set
            Me.customerNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property paymentMethod() As PaymentMethodType
        Get
            Return Me.paymentMethodField
        End Get
        Set
            Me.paymentMethodField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paymentMethodSpecified() As Boolean
        Get
            Return Me.paymentMethodFieldSpecified
        End Get
        Set
            Me.paymentMethodFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property paymentDate() As Date
        Get
            Return Me.paymentDateField
        End Get
        Set
            Me.paymentDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paymentDateSpecified() As Boolean
        Get
            Return Me.paymentDateFieldSpecified
        End Get
        Set
            Me.paymentDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceAppearance() As InvoiceAppearanceType
        Get
            Return Me.invoiceAppearanceField
        End Get
        Set
            Me.invoiceAppearanceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceAppearanceSpecified() As Boolean
        Get
            Return Me.invoiceAppearanceFieldSpecified
        End Get
        Set
            Me.invoiceAppearanceFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set
            Me.sourceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sourceSpecified() As Boolean
        Get
            Return Me.sourceFieldSpecified
        End Get
        Set
            Me.sourceFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDeliveryDate() As Date
        Get
            Return Me.invoiceDeliveryDateField
        End Get
        Set
            Me.invoiceDeliveryDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceDeliveryDateSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryDateFieldSpecified
        End Get
        Set
            Me.invoiceDeliveryDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceNetAmount() As Decimal
        Get
            Return Me.invoiceNetAmountField
        End Get
        Set
            Me.invoiceNetAmountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceNetAmountSpecified() As Boolean
        Get
            Return Me.invoiceNetAmountFieldSpecified
        End Get
        Set
            Me.invoiceNetAmountFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceNetAmountHUF() As Decimal
        Get
            Return Me.invoiceNetAmountHUFField
        End Get
        Set
            Me.invoiceNetAmountHUFField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceNetAmountHUFSpecified() As Boolean
        Get
            Return Me.invoiceNetAmountHUFFieldSpecified
        End Get
        Set
            Me.invoiceNetAmountHUFFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceVatAmount() As Decimal
        Get
            Return Me.invoiceVatAmountField
        End Get
        Set
            Me.invoiceVatAmountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceVatAmountSpecified() As Boolean
        Get
            Return Me.invoiceVatAmountFieldSpecified
        End Get
        Set
            Me.invoiceVatAmountFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property invoiceVatAmountHUF() As Decimal
        Get
            Return Me.invoiceVatAmountHUFField
        End Get
        Set
            Me.invoiceVatAmountHUFField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceVatAmountHUFSpecified() As Boolean
        Get
            Return Me.invoiceVatAmountHUFFieldSpecified
        End Get
        Set
            Me.invoiceVatAmountHUFFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indexSpecified() As Boolean
        Get
            Return Me.indexFieldSpecified
        End Get
        Set
            Me.indexFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property originalInvoiceNumber() As String
        Get
            Return Me.originalInvoiceNumberField
        End Get
        Set
            Me.originalInvoiceNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property modificationIndex() As Integer
        Get
            Return Me.modificationIndexField
        End Get
        Set
            Me.modificationIndexField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property modificationIndexSpecified() As Boolean
        Get
            Return Me.modificationIndexFieldSpecified
        End Get
        Set
            Me.modificationIndexFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property insDate() As Date
        Get
            Return Me.insDateField
        End Get
        Set
            Me.insDateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class InvoiceDigestResultType

    ''' <summary>
    ''' Paging counters are always serialized, with no consistency check between them.
    ''' </summary>
    Private currentPageField As Integer

    Private availablePageField As Integer

    ''' <summary>
    ''' Digests appear as repeated invoiceDigest elements with no wrapper.
    ''' </summary>
    Private invoiceDigestField() As InvoiceDigestType

    '''<remarks/>
    Public Property currentPage() As Integer
        Get
            Return Me.currentPageField
        End Get
        Set
            Me.currentPageField = value
        End Set
    End Property

    '''<remarks/>
    Public Property availablePage() As Integer
        Get
            Return Me.availablePageField
        End Get
        Set
            Me.availablePageField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("invoiceDigest")>  _
    Public Property invoiceDigest() As InvoiceDigestType()
        Get
            Return Me.invoiceDigestField
        End Get
        Set
            Me.invoiceDigestField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Class AuditDataType

    ''' <summary>
    ''' The element name follows the property name, so this class writes insdate with a lowercase d
    ''' while TransactionType and InvoiceDigestType write insDate. Renaming any of these properties
    ''' changes the XML element name.
    ''' </summary>
    Private insdateField As Date

    Private insCusUserField As String

    Private sourceField As SourceType

    ''' <summary>
    ''' Optional string, omitted when Nothing.
    ''' </summary>
    Private transactionIdField As String

    Private indexField As Integer

    ''' <summary>
    ''' Gates index, as in InvoiceDigestType.
    ''' </summary>
    Private indexFieldSpecified As Boolean

    Private batchIndexField As Integer

    ''' <summary>
    ''' Gates batchIndex; both indexes here are optional and independent.
    ''' </summary>
    Private batchIndexFieldSpecified As Boolean

    ''' <summary>
    ''' Enum with no flag, always written.
    ''' </summary>
    Private originalRequestVersionField As OriginalRequestVersionType

    '''<remarks/>
    Public Property insdate() As Date
        Get
            Return Me.insdateField
        End Get
        Set
            Me.insdateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property insCusUser() As String
        Get
            Return Me.insCusUserField
        End Get
        Set
            Me.insCusUserField = value
        End Set
    End Property

    '''<remarks/>
    Public Property source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set
            Me.sourceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
        End Set
    End Property

    '''<remarks/>
    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indexSpecified() As Boolean
        Get
            Return Me.indexFieldSpecified
        End Get
        Set
            Me.indexFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property batchIndex() As Integer
        Get
            Return Me.batchIndexField
        End Get
        Set
            Me.batchIndexField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property batchIndexSpecified() As Boolean
        Get
            Return Me.batchIndexFieldSpecified
        End Get
        Set
            Me.batchIndexFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property originalRequestVersion() As OriginalRequestVersionType
        Get
            Return Me.originalRequestVersionField
        End Get
        Set
            Me.originalRequestVersionField = value
        End Set
    End Property
End Class
