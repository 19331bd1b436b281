' Defines the data classes that XmlSerializer maps to and from XML for error responses, technical
' and business validation results, taxpayer names and addresses, processing results, invoice
' digests, invoice references and audit records. The classes only carry data. Each property setter
' stores its value and then raises PropertyChanged with the property's own name, so listeners see
' updates in the order callers assign them. Objects nest by reference: an error response inherits
' header, result and software from the basic response and adds technical messages, and a
' processing result holds arrays of technical and business results, each business result holding a
' pointer. Optional value members are paired with XmlIgnore'd Specified flags, and callers must
' set a flag together with its value before serializing.
Imports System.Xml.Serialization


''' <summary>
''' XmlRoot lets this class be serialized as a top-level document element. AnonymousType:=True means
''' its XML type has no name of its own, and IsNullable:=False means a Nothing root is not written
''' as an xsi:nil element. The class adds no members, so everything it reads and writes (header,
''' result, software and the technical messages) comes from its two base classes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false),  _
 System.Serializable()>  _
Public Class GeneralErrorResponse
    Inherits GeneralErrorResponseType
    
End Class

''' <summary>
''' Extends the basic response with a list of technical validation messages. Its setter calls the
''' base class's Protected RaisePropertyChanged, so its change fires the same PropertyChanged event
''' that header, result and software changes fire.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class GeneralErrorResponseType
    Inherits BasicResponseType
    
    ''' <summary>
    ''' Stays Nothing until assigned. The serializer then writes no technicalValidationMessages
    ''' elements, which is the same output as an empty array.
    ''' </summary>
    Private technicalValidationMessagesField() As TechnicalValidationResultType
    
    ''' <summary>
    ''' With XmlElement and no XmlArray wrapper, each array item becomes a repeated sibling element
    ''' named technicalValidationMessages directly inside the response. For example, a two-item
    ''' array yields two such elements and no container element. Changing this name changes what is
    ''' read and written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("technicalValidationMessages")>  _
    Public Property technicalValidationMessages() As TechnicalValidationResultType()
        Get
            Return Me.technicalValidationMessagesField
        End Get
        Set
            Me.technicalValidationMessagesField = value
            ' The event is raised after the field is written, so a handler that reads the property
            ' back sees the new array. It fires even when the same reference is assigned again.
            Me.RaisePropertyChanged("technicalValidationMessages")
        End Set
    End Property
End Class

''' <summary>
''' XmlInclude registers GeneralErrorResponseType as a known subtype. A member declared as
''' BasicResponseType can then hold the derived class, and the serializer writes it with an xsi:type
''' marker instead of rejecting an unexpected type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(GeneralErrorResponseType))>  _
Public Class BasicResponseType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' When a reference member such as this is Nothing, its element is omitted on write. A missing
    ''' element leaves the field Nothing after reading.
    ''' </summary>
    Private headerField As BasicHeaderType
    
    Private resultField As BasicResultType
    
    Private softwareField As SoftwareType
    
    ''' <summary>
    ''' No ElementName is given, so each property name is used as the XML element name. Renaming a
    ''' property changes the element the serializer reads and writes, and breaks documents that use
    ''' the old name.
    ''' </summary>
    Public Property header() As BasicHeaderType
        Get
            Return Me.headerField
        End Get
        Set
            Me.headerField = value
            Me.RaisePropertyChanged("header")
        End Set
    End Property
    
    Public Property result() As BasicResultType
        Get
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
            Me.RaisePropertyChanged("result")
        End Set
    End Property
    
    Public Property software() As SoftwareType
        Get
            Return Me.softwareField
        End Get
        Set
            Me.softwareField = value
            Me.RaisePropertyChanged("software")
        End Set
    End Property
    
    ''' <summary>
    ''' There is one event per instance. Listeners here hear the header, result or software
    ''' reference being replaced, but not edits made inside those nested objects.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' This is Protected so derived response types can raise the same event. Every setter passes a
    ''' literal string, so renaming a property also needs its string updated, or listeners will
    ''' watch a name that no longer exists.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' One entry of a technical validation list. Both GeneralErrorResponseType and ProcessingResultType
''' use it, so changing its members alters the XML of both.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class TechnicalValidationResultType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private validationResultCodeField As TechnicalResultCodeType
    
    ''' <summary>
    ''' The error code and message are plain strings with no format or length check here. A Nothing
    ''' value leaves its element out of the output.
    ''' </summary>
    Private validationErrorCodeField As String
    
    Private messageField As String
    
    Public Property validationResultCode() As TechnicalResultCodeType
        Get
            Return Me.validationResultCodeField
        End Get
        Set
            Me.validationResultCodeField = value
            Me.RaisePropertyChanged("validationResultCode")
        End Set
    End Property
    
    Public Property validationErrorCode() As String
        Get
            Return Me.validationErrorCodeField
        End Get
        Set
            Me.validationErrorCodeField = value
            Me.RaisePropertyChanged("validationErrorCode")
        End Set
    End Property
    
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
            Me.RaisePropertyChanged("message")
        End Set
    End Property
    
    ''' <summary>
    ''' Every class here that has no base class declares its own event and raiser. Only
    ''' GeneralErrorResponseType, and through it GeneralErrorResponse, inherit these from
    ''' BasicResponseType.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Every address part, including postalCode, number and floor, is a String. Values keep leading
''' zeros and mixed text exactly as assigned, and nothing here checks their format. Unset parts stay
''' Nothing and are left out of the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class TaxpayerAddressType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private countryCodeField As String
    
    Private postalCodeField As String
    
    Private cityField As String
    
    Private streetNameField As String
    
    Private publicPlaceCategoryField As String
    
    Private numberField As String
    
    Private buildingField As String
    
    Private staircaseField As String
    
    Private floorField As String
    
    Private doorField As String
    
    Public Property countryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set
            Me.countryCodeField = value
            Me.RaisePropertyChanged("countryCode")
        End Set
    End Property
    
    Public Property postalCode() As String
        Get
            Return Me.postalCodeField
        End Get
        Set
            Me.postalCodeField = value
            Me.RaisePropertyChanged("postalCode")
        End Set
    End Property
    
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
            Me.RaisePropertyChanged("city")
        End Set
    End Property
    
    Public Property streetName() As String
        Get
            Return Me.streetNameField
        End Get
        Set
            Me.streetNameField = value
            Me.RaisePropertyChanged("streetName")
        End Set
    End Property
    
    Public Property publicPlaceCategory() As String
        Get
            Return Me.publicPlaceCategoryField
        End Get
        Set
            Me.publicPlaceCategoryField = value
            Me.RaisePropertyChanged("publicPlaceCategory")
        End Set
    End Property
    
    Public Property number() As String
        Get
            Return Me.numberField
        End Get
        Set
            Me.numberField = value
            Me.RaisePropertyChanged("number")
        End Set
    End Property
    
    Public Property building() As String
        Get
            Return Me.buildingField
        End Get
        Set
            Me.buildingField = value
            Me.RaisePropertyChanged("building")
        End Set
    End Property
    
    Public Property staircase() As String
        Get
            Return Me.staircaseField
        End Get
        Set
            Me.staircaseField = value
            Me.RaisePropertyChanged("staircase")
        End Set
    End Property
    
    Public Property floor() As String
        Get
            Return Me.floorField
        End Get
        Set
            Me.floorField = value
            Me.RaisePropertyChanged("floor")
        End Set
    End Property
    
    Public Property door() As String
        Get
            Return Me.doorField
        End Get
        Set
            Me.doorField = value
            Me.RaisePropertyChanged("door")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Pairs a name with an address object held by reference. Editing fields of that
''' TaxpayerAddressType raises the address's own PropertyChanged, not this object's, while assigning
''' a new address raises it here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class TaxpayerDataType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private taxpayerNameField As String
    
    Private taxpayerAddressField As TaxpayerAddressType
    
    Public Property taxpayerName() As String
        Get
            Return Me.taxpayerNameField
        End Get
        Set
            Me.taxpayerNameField = value
            Me.RaisePropertyChanged("taxpayerName")
        End Set
    End Property
    
    Public Property taxpayerAddress() As TaxpayerAddressType
        Get
            Return Me.taxpayerAddressField
        End Get
        Set
            Me.taxpayerAddressField = value
            Me.RaisePropertyChanged("taxpayerAddress")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Carried in BusinessValidationResultType.pointer. It holds three text parts, tag, value and line,
''' and none of them is parsed or checked here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class PointerType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private tagField As String
    
    Private valueField As String
    
    Private lineField As String
    
    Public Property tag() As String
        Get
            Return Me.tagField
        End Get
        Set
            Me.tagField = value
            Me.RaisePropertyChanged("tag")
        End Set
    End Property
    
    ''' <summary>
    ''' Inside Set, the name value refers to the implicit setter argument, which shadows this
    ''' property of the same name. The assignment therefore stores the incoming value and does not
    ''' read the property back.
    ''' </summary>
    Public Property value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
            Me.RaisePropertyChanged("value")
        End Set
    End Property
    
    ''' <summary>
    ''' The line travels as xs:nonNegativeInteger but is stored as a String. Text such as "42" is
    ''' kept as written and never converted to a number here, so callers that need a number must
    ''' parse it themselves.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property line() As String
        Get
            Return Me.lineField
        End Get
        Set
            Me.lineField = value
            Me.RaisePropertyChanged("line")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Differs from the technical result by its code type and the extra pointer. The pointer is Nothing
''' whenever the element was absent, so code reading pointer.line must check pointer first.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class BusinessValidationResultType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private validationResultCodeField As BusinessResultCodeType
    
    Private validationErrorCodeField As String
    
    Private messageField As String
    
    Private pointerField As PointerType
    
    Public Property validationResultCode() As BusinessResultCodeType
        Get
            Return Me.validationResultCodeField
        End Get
        Set
            Me.validationResultCodeField = value
            Me.RaisePropertyChanged("validationResultCode")
        End Set
    End Property
    
    Public Property validationErrorCode() As String
        Get
            Return Me.validationErrorCodeField
        End Get
        Set
            Me.validationErrorCodeField = value
            Me.RaisePropertyChanged("validationErrorCode")
        End Set
    End Property
    
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
            Me.RaisePropertyChanged("message")
        End Set
    End Property
    
    Public Property pointer() As PointerType
        Get
            Return Me.pointerField
        End Get
        Set
            Me.pointerField = value
            Me.RaisePropertyChanged("pointer")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Combines an index, a status, both kinds of validation list, a compression indicator and the
''' request bytes in one object. Each member is written independently, and nothing here checks how
''' they relate to each other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class ProcessingResultType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' The index has no Specified flag, so it is always written. An unset result appears as index
    ''' 0.
    ''' </summary>
    Private indexField As Integer
    
    Private invoiceStatusField As InvoiceStatusType
    
    Private technicalValidationMessagesField() As TechnicalValidationResultType
    
    Private businessValidationMessagesField() As BusinessValidationResultType
    
    ''' <summary>
    ''' The False initializer sets the default for new objects. Without a DefaultValue attribute the
    ''' serializer still writes the element every time, so False appears in the output. On reading,
    ''' a missing element leaves it False.
    ''' </summary>
    Private compressedContentIndicatorField As Boolean = False
    
    Private originalRequestField() As Byte
    
    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
            Me.RaisePropertyChanged("index")
        End Set
    End Property
    
    Public Property invoiceStatus() As InvoiceStatusType
        Get
            Return Me.invoiceStatusField
        End Get
        Set
            Me.invoiceStatusField = value
            Me.RaisePropertyChanged("invoiceStatus")
        End Set
    End Property
    
    ''' <summary>
    ''' Both validation lists are written as unwrapped repeated elements, and either may be Nothing.
    ''' A result can carry entries in one list, both, or neither.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("technicalValidationMessages")>  _
    Public Property technicalValidationMessages() As TechnicalValidationResultType()
        Get
            Return Me.technicalValidationMessagesField
        End Get
        Set
            Me.technicalValidationMessagesField = value
            Me.RaisePropertyChanged("technicalValidationMessages")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("businessValidationMessages")>  _
    Public Property businessValidationMessages() As BusinessValidationResultType()
        Get
            Return Me.businessValidationMessagesField
        End Get
        Set
            Me.businessValidationMessagesField = value
            Me.RaisePropertyChanged("businessValidationMessages")
        End Set
    End Property
    
    Public Property compressedContentIndicator() As Boolean
        Get
            Return Me.compressedContentIndicatorField
        End Get
        Set
            Me.compressedContentIndicatorField = value
            Me.RaisePropertyChanged("compressedContentIndicator")
        End Set
    End Property
    
    ''' <summary>
    ''' The byte array is written as Base64 text and decoded back into bytes on reading. For
    ''' example, the bytes 1, 2, 3 become "AQID". Nothing means no originalRequest element is
    ''' written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property originalRequest() As Byte()
        Get
            Return Me.originalRequestField
        End Get
        Set
            Me.originalRequestField = value
            Me.RaisePropertyChanged("originalRequest")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Optional members take two forms. Strings are left out when Nothing. Members with a Specified
''' flag (paymentMethod, invoiceAppearance, source, invoiceDelivery, invoiceNetAmount,
''' invoiceVatAmountHUF and index) are written only when their flag is True.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class InvoiceDigestType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private invoiceNumberField As String
    
    Private invoiceOperationField As OperationType
    
    Private invoiceCategoryField As InvoiceCategoryType
    
    Private invoiceIssueDateField As Date
    
    Private customerTaxNumberField As String
    
    Private paymentMethodField As PaymentMethodType
    
    ''' <summary>
    ''' Defaults to False, so a paymentMethod set without also setting this flag is silently left
    ''' out of the XML. After reading, the flag is True only if the element was present.
    ''' </summary>
    Private paymentMethodFieldSpecified As Boolean
    
    Private invoiceAppearanceField As InvoiceAppearanceType
    
    Private invoiceAppearanceFieldSpecified As Boolean
    
    Private sourceField As SourceType
    
    Private sourceFieldSpecified As Boolean
    
    Private invoiceDeliveryField As Date
    
    Private invoiceDeliveryFieldSpecified As Boolean
    
    Private currencyField As String
    
    Private invoiceNetAmountField As Decimal
    
    Private invoiceNetAmountFieldSpecified As Boolean
    
    Private invoiceVatAmountHUFField As Decimal
    
    Private invoiceVatAmountHUFFieldSpecified As Boolean
    
    Private transactionIdField As String
    
    Private indexField As Integer
    
    Private indexFieldSpecified As Boolean
    
    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set
            Me.invoiceNumberField = value
            Me.RaisePropertyChanged("invoiceNumber")
        End Set
    End Property
    
    Public Property invoiceOperation() As OperationType
        Get
            Return Me.invoiceOperationField
        End Get
        Set
            Me.invoiceOperationField = value
            Me.RaisePropertyChanged("invoiceOperation")
        End Set
    End Property
    
    Public Property invoiceCategory() As InvoiceCategoryType
        Get
            Return Me.invoiceCategoryField
        End Get
        Set
            Me.invoiceCategoryField = value
            Me.RaisePropertyChanged("invoiceCategory")
        End Set
    End Property
    
    ''' <summary>
    ''' DataType "date" writes only the calendar date, in yyyy-MM-dd form, and drops any time part.
    ''' This member has no Specified flag, so an unassigned value is still written, as 0001-01-01.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceIssueDate() As Date
        Get
            Return Me.invoiceIssueDateField
        End Get
        Set
            Me.invoiceIssueDateField = value
            Me.RaisePropertyChanged("invoiceIssueDate")
        End Set
    End Property
    
    Public Property customerTaxNumber() As String
        Get
            Return Me.customerTaxNumberField
        End Get
        Set
            Me.customerTaxNumberField = value
            Me.RaisePropertyChanged("customerTaxNumber")
        End Set
    End Property
    
    Public Property paymentMethod() As PaymentMethodType
        Get
            Return Me.paymentMethodField
        End Get
        Set
            Me.paymentMethodField = value
            Me.RaisePropertyChanged("paymentMethod")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer still consults it by name, as
    ''' the member name plus "Specified", so renaming either side breaks the pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paymentMethodSpecified() As Boolean
        Get
            Return Me.paymentMethodFieldSpecified
        End Get
        Set
            Me.paymentMethodFieldSpecified = value
            Me.RaisePropertyChanged("paymentMethodSpecified")
        End Set
    End Property
    
    Public Property invoiceAppearance() As InvoiceAppearanceType
        Get
            Return Me.invoiceAppearanceField
        End Get
        Set
            Me.invoiceAppearanceField = value
            Me.RaisePropertyChanged("invoiceAppearance")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceAppearanceSpecified() As Boolean
        Get
            Return Me.invoiceAppearanceFieldSpecified
        End Get
        Set
            Me.invoiceAppearanceFieldSpecified = value
            Me.RaisePropertyChanged("invoiceAppearanceSpecified")
        End Set
    End Property
    
    Public Property source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set
            Me.sourceField = value
            Me.RaisePropertyChanged("source")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sourceSpecified() As Boolean
        Get
            Return Me.sourceFieldSpecified
        End Get
        Set
            Me.sourceFieldSpecified = value
            Me.RaisePropertyChanged("sourceSpecified")
        End Set
    End Property
    
    ''' <summary>
    ''' Date only, like invoiceIssueDate. Unlike it, this one is written only when
    ''' invoiceDeliverySpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDelivery() As Date
        Get
            Return Me.invoiceDeliveryField
        End Get
        Set
            Me.invoiceDeliveryField = value
            Me.RaisePropertyChanged("invoiceDelivery")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceDeliverySpecified() As Boolean
        Get
            Return Me.invoiceDeliveryFieldSpecified
        End Get
        Set
            Me.invoiceDeliveryFieldSpecified = value
            Me.RaisePropertyChanged("invoiceDeliverySpecified")
        End Set
    End Property
    
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
            Me.RaisePropertyChanged("currency")
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal keeps the amount exact. For example, 1500.50D with invoiceNetAmountSpecified True is
    ''' written as 1500.50. With the flag left False nothing is written, even though the field holds
    ''' the value.
    ''' </summary>
    Public Property invoiceNetAmount() As Decimal
        Get
            Return Me.invoiceNetAmountField
        End Get
        Set
            Me.invoiceNetAmountField = value
            Me.RaisePropertyChanged("invoiceNetAmount")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceNetAmountSpecified() As Boolean
        Get
            Return Me.invoiceNetAmountFieldSpecified
        End Get
        Set
            Me.invoiceNetAmountFieldSpecified = value
            Me.RaisePropertyChanged("invoiceNetAmountSpecified")
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of invoiceNetAmount and currency. No relation between the amounts is computed or
    ''' checked here.
    ''' </summary>
    Public Property invoiceVatAmountHUF() As Decimal
        Get
            Return Me.invoiceVatAmountHUFField
        End Get
        Set
            Me.invoiceVatAmountHUFField = value
            Me.RaisePropertyChanged("invoiceVatAmountHUF")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceVatAmountHUFSpecified() As Boolean
        Get
            Return Me.invoiceVatAmountHUFFieldSpecified
        End Get
        Set
            Me.invoiceVatAmountHUFFieldSpecified = value
            Me.RaisePropertyChanged("invoiceVatAmountHUFSpecified")
        End Set
    End Property
    
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
            Me.RaisePropertyChanged("transactionId")
        End Set
    End Property
    
    ''' <summary>
    ''' Optional through indexSpecified, unlike ProcessingResultType.index, which is always written
    ''' and shows 0 when unset.
    ''' </summary>
    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
            Me.RaisePropertyChanged("index")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indexSpecified() As Boolean
        Get
            Return Me.indexFieldSpecified
        End Get
        Set
            Me.indexFieldSpecified = value
            Me.RaisePropertyChanged("indexSpecified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Its XmlType names a different namespace from every other class here. Its elements are read and
''' written under that namespace, so documents must use it for this type to bind.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class InvoiceReferenceType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private originalInvoiceNumberField As String
    
    Private modificationIssueDateField As Date
    
    ''' <summary>
    ''' Held as a String rather than a Date. Whatever text is assigned is written verbatim, with no
    ''' format check or time-zone conversion.
    ''' </summary>
    Private modificationTimestampField As String
    
    Private lastModificationReferenceField As String
    
    ''' <summary>
    ''' Defaults to False and has no Specified flag, so it is always written, and reads back False
    ''' when the element is missing.
    ''' </summary>
    Private modifyWithoutMasterField As Boolean = False
    
    Public Property originalInvoiceNumber() As String
        Get
            Return Me.originalInvoiceNumberField
        End Get
        Set
            Me.originalInvoiceNumberField = value
            Me.RaisePropertyChanged("originalInvoiceNumber")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property modificationIssueDate() As Date
        Get
            Return Me.modificationIssueDateField
        End Get
        Set
            Me.modificationIssueDateField = value
            Me.RaisePropertyChanged("modificationIssueDate")
        End Set
    End Property
    
    Public Property modificationTimestamp() As String
        Get
            Return Me.modificationTimestampField
        End Get
        Set
            Me.modificationTimestampField = value
            Me.RaisePropertyChanged("modificationTimestamp")
        End Set
    End Property
    
    Public Property lastModificationReference() As String
        Get
            Return Me.lastModificationReferenceField
        End Get
        Set
            Me.lastModificationReferenceField = value
            Me.RaisePropertyChanged("lastModificationReference")
        End Set
    End Property
    
    Public Property modifyWithoutMaster() As Boolean
        Get
            Return Me.modifyWithoutMasterField
        End Get
        Set
            Me.modifyWithoutMasterField = value
            Me.RaisePropertyChanged("modifyWithoutMaster")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' insdate has no DataType, so it is written as a full xs:dateTime including the time of day,
''' unlike the date-only fields elsewhere. The Kind of the assigned Date affects whether an offset
''' or "Z" is appended.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class AuditDataType
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private insdateField As Date
    
    Private insCusUserField As String
    
    ''' <summary>
    ''' This source has no Specified flag, unlike InvoiceDigestType.source, so it is always written.
    ''' The optional index still needs indexSpecified set to True.
    ''' </summary>
    Private sourceField As SourceType
    
    Private transactionIdField As String
    
    Private indexField As Integer
    
    Private indexFieldSpecified As Boolean
    
    Public Property insdate() As Date
        Get
            Return Me.insdateField
        End Get
        Set
            Me.insdateField = value
            Me.RaisePropertyChanged("insdate")
        End Set
    End Property
    
    Public Property insCusUser() As String
        Get
            Return Me.insCusUserField
        End Get
        Set
            Me.insCusUserField = value
            Me.RaisePropertyChanged("insCusUser")
        End Set
    End Property
    
    Public Property source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set
            Me.sourceField = value
            Me.RaisePropertyChanged("source")
        End Set
    End Property
    
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
            Me.RaisePropertyChanged("transactionId")
        End Set
    End Property
    
    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
            Me.RaisePropertyChanged("index")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indexSpecified() As Boolean
        Get
            Return Me.indexFieldSpecified
        End Get
        Set
            Me.indexFieldSpecified = value
            Me.RaisePropertyChanged("indexSpecified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
