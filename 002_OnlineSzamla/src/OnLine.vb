' These classes map the request and response structures of an invoice service onto XML through the
' attributes that XmlSerializer reads, and they raise PropertyChanged on every assignment so that
' bound views stay current. The types nest into trees. InvoiceQueryResultListType holds repeated
' InvoiceQueryResultType items, and each item holds an InvoiceResultType plus a list of digests.
' InvoiceQueryParamsType carries filter values and a nested InvoiceQueryTransactionType.
' InvoiceOperationListType holds repeated InvoiceOperationType entries. BasicRequestType combines
' a header, a user section and a software section. The classes do no validation, so every rule
' about which elements are written comes from the serializer attributes and from the Specified
' flags.
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceResultType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Holds the raw invoice bytes exactly as they were assigned. Nothing in this class compresses
    ''' or decompresses them, and compressedContentIndicator is stored independently of these bytes.
    ''' </summary>
    Private invoiceField() As Byte

    Private auditDataField As AuditDataType

    Private invoiceReferenceField As InvoiceReferenceType

    Private compressedContentIndicatorField As Boolean

    ''' <summary>
    ''' The constructor sets the flag to False explicitly. Because the flag has no DefaultValue
    ''' attribute, XmlSerializer writes it on every instance, so a freshly built object emits false
    ''' rather than leaving the element out.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.compressedContentIndicatorField = False
    End Sub

    ''' <summary>
    ''' With DataType base64Binary, XmlSerializer writes the byte array as base64 text and decodes
    ''' that text back into bytes when reading. A Nothing array leaves the element out. The getter
    ''' hands back the stored array itself, so changing its elements in place raises no
    ''' PropertyChanged.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property invoice() As Byte()
        Get
            Return Me.invoiceField
        End Get
        Set
            Me.invoiceField = value
            ' The event fires on every assignment, even when the new value equals the old one, so
            ' listeners must tolerate repeated notifications.
            Me.RaisePropertyChanged("invoice")
        End Set
    End Property

    Public Property auditData() As AuditDataType
        Get
            Return Me.auditDataField
        End Get
        Set
            Me.auditDataField = value
            Me.RaisePropertyChanged("auditData")
        End Set
    End Property

    ''' <summary>
    ''' Holds a nested reference object. When it is Nothing, its element is not written, and the
    ''' object is not created when the XML lacks that element.
    ''' </summary>
    Public Property invoiceReference() As InvoiceReferenceType
        Get
            Return Me.invoiceReferenceField
        End Get
        Set
            Me.invoiceReferenceField = value
            Me.RaisePropertyChanged("invoiceReference")
        End Set
    End Property

    ''' <summary>
    ''' The flag is always serialized because it has no Specified partner, so a reader of the XML
    ''' always sees an explicit true or false.
    ''' </summary>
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
    ''' When no handler is attached, RaiseEvent does nothing, so the setters work whether or not
    ''' anyone is listening.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Setters pass the property name as a string literal, so renaming a property means updating
    ''' its literal as well, or listeners will see the old name. The method is Protected, which lets
    ''' other code in the class hierarchy raise the event.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceQueryResultType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single nested result. When it is Nothing, no invoiceResult element is written.
    ''' </summary>
    Private invoiceResultField As InvoiceResultType

    ''' <summary>
    ''' Holds the digest entries. The attribute on the property, not this field, decides how they
    ''' appear in XML.
    ''' </summary>
    Private invoiceDigestListField() As InvoiceDigestType

    Public Property invoiceResult() As InvoiceResultType
        Get
            Return Me.invoiceResultField
        End Get
        Set
            Me.invoiceResultField = value
            Me.RaisePropertyChanged("invoiceResult")
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem wraps the array: it is written as one invoiceDigestList element with one
    ''' invoiceDigest child per entry. IsNullable False stops Nothing entries from being written as
    ''' explicit nil elements. A Nothing array leaves the wrapper out entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("invoiceDigest", IsNullable:=false)>  _
    Public Property invoiceDigestList() As InvoiceDigestType()
        Get
            Return Me.invoiceDigestListField
        End Get
        Set
            Me.invoiceDigestListField = value
            Me.RaisePropertyChanged("invoiceDigestList")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceQueryResultListType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Both page counters are plain integers with no range check and no Specified flag, so they are
    ''' always serialized. An instance whose counters were never set emits 0 for each.
    ''' </summary>
    Private currentPageField As Integer

    Private availablePageField As Integer

    ''' <summary>
    ''' Each element of this array becomes its own queryResult element in the XML.
    ''' </summary>
    Private queryResultField() As InvoiceQueryResultType

    Public Property currentPage() As Integer
        Get
            Return Me.currentPageField
        End Get
        Set
            Me.currentPageField = value
            Me.RaisePropertyChanged("currentPage")
        End Set
    End Property

    Public Property availablePage() As Integer
        Get
            Return Me.availablePageField
        End Get
        Set
            Me.availablePageField = value
            Me.RaisePropertyChanged("availablePage")
        End Set
    End Property

    ''' <summary>
    ''' XmlElement on an array gives an unwrapped list: each item is written as a sibling
    ''' queryResult element directly inside the list element. When reading, repeated elements are
    ''' gathered back into the array. For example, three queryResult elements yield an array of
    ''' length 3, and none yields Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("queryResult")>  _
    Public Property queryResult() As InvoiceQueryResultType()
        Get
            Return Me.queryResultField
        End Get
        Set
            Me.queryResultField = value
            Me.RaisePropertyChanged("queryResult")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceQueryTransactionType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The transaction id is free text with no format check, and it is left out of the XML when it
    ''' is Nothing.
    ''' </summary>
    Private transactionIdField As String

    Private indexField As Integer

    ''' <summary>
    ''' This is the XmlSerializer Specified pattern. index is written only while this flag is True,
    ''' and reading sets the flag True when the element is present. For example, index = 5 with the
    ''' flag False produces no index element at all.
    ''' </summary>
    Private indexFieldSpecified As Boolean

    Private operationField As OperationType

    ''' <summary>
    ''' Gates operation the same way that indexFieldSpecified gates index.
    ''' </summary>
    Private operationFieldSpecified As Boolean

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

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. Assigning index does not set this flag, so
    ''' callers must set both properties for the value to be sent.
    ''' </summary>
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

    Public Property operation() As OperationType
        Get
            Return Me.operationField
        End Get
        Set
            Me.operationField = value
            Me.RaisePropertyChanged("operation")
        End Set
    End Property

    ''' <summary>
    ''' Setting operation alone does not make it serialize. This flag must also be True, and after
    ''' reading it shows whether the element was present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property operationSpecified() As Boolean
        Get
            Return Me.operationFieldSpecified
        End Get
        Set
            Me.operationFieldSpecified = value
            Me.RaisePropertyChanged("operationSpecified")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceQueryParamsType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Neither issue-date bound has a Specified partner, so both are always written. A bound that
    ''' was never assigned serializes as the default Date value, the first day of year one.
    ''' </summary>
    Private invoiceIssueDateFromField As Date

    Private invoiceIssueDateToField As Date

    ''' <summary>
    ''' Strings need no Specified flag, because XmlSerializer leaves out Nothing strings. This and
    ''' currency therefore act as optional filters simply by being left unset.
    ''' </summary>
    Private customerTaxNumberField As String

    Private invoiceCategoryField As InvoiceCategoryType

    ''' <summary>
    ''' Each enum filter is paired with its own Specified flag, because an enum value is never
    ''' Nothing. The enum value counts only when its flag is True.
    ''' </summary>
    Private invoiceCategoryFieldSpecified As Boolean

    Private paymentMethodField As PaymentMethodType

    Private paymentMethodFieldSpecified As Boolean

    Private invoiceAppearanceField As InvoiceAppearanceType

    Private invoiceAppearanceFieldSpecified As Boolean

    Private sourceField As SourceType

    Private sourceFieldSpecified As Boolean

    ''' <summary>
    ''' The delivery-date bounds are optional one at a time. Each needs its flag set to True, and
    ''' each is written as a date only, without a time of day.
    ''' </summary>
    Private invoiceDeliveryGreaterThanField As Date

    Private invoiceDeliveryGreaterThanFieldSpecified As Boolean

    Private invoiceDeliveryLessThanField As Date

    Private invoiceDeliveryLessThanFieldSpecified As Boolean

    Private currencyField As String

    ''' <summary>
    ''' Each amount bound is gated separately by its flag, and the class does not check that the
    ''' lower bound is below the upper one. For example, GreaterThan = 1000 with its flag True and
    ''' LessThan never flagged writes only the lower bound.
    ''' </summary>
    Private invoiceNetAmountGreaterThanField As Decimal

    Private invoiceNetAmountGreaterThanFieldSpecified As Boolean

    Private invoiceNetAmountLessThanField As Decimal

    Private invoiceNetAmountLessThanFieldSpecified As Boolean

    Private invoiceVatAmountHUFGreaterThanField As Decimal

    Private invoiceVatAmountHUFGreaterThanFieldSpecified As Boolean

    Private invoiceVatAmountHUFLessThanField As Decimal

    Private invoiceVatAmountHUFLessThanFieldSpecified As Boolean

    ''' <summary>
    ''' Nests the transaction-level filters. They are left out when this is Nothing, and their own
    ''' index and operation still depend on their Specified flags.
    ''' </summary>
    Private transactionParamsField As InvoiceQueryTransactionType

    ''' <summary>
    ''' DataType date writes only the calendar date, so any time of day on the assigned value is
    ''' dropped on output. The value read back has a midnight time.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceIssueDateFrom() As Date
        Get
            Return Me.invoiceIssueDateFromField
        End Get
        Set
            Me.invoiceIssueDateFromField = value
            Me.RaisePropertyChanged("invoiceIssueDateFrom")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceIssueDateTo() As Date
        Get
            Return Me.invoiceIssueDateToField
        End Get
        Set
            Me.invoiceIssueDateToField = value
            Me.RaisePropertyChanged("invoiceIssueDateTo")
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

    Public Property invoiceCategory() As InvoiceCategoryType
        Get
            Return Me.invoiceCategoryField
        End Get
        Set
            Me.invoiceCategoryField = value
            Me.RaisePropertyChanged("invoiceCategory")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceCategorySpecified() As Boolean
        Get
            Return Me.invoiceCategoryFieldSpecified
        End Get
        Set
            Me.invoiceCategoryFieldSpecified = value
            Me.RaisePropertyChanged("invoiceCategorySpecified")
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
    ''' Without this flag, paymentMethod is never serialized, however it was assigned.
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

    ''' <summary>
    ''' The same gating applies to source. Reading a document that lacks the source element leaves
    ''' this flag False and source at the enum's zero value.
    ''' </summary>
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

    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDeliveryGreaterThan() As Date
        Get
            Return Me.invoiceDeliveryGreaterThanField
        End Get
        Set
            Me.invoiceDeliveryGreaterThanField = value
            Me.RaisePropertyChanged("invoiceDeliveryGreaterThan")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceDeliveryGreaterThanSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryGreaterThanFieldSpecified
        End Get
        Set
            Me.invoiceDeliveryGreaterThanFieldSpecified = value
            Me.RaisePropertyChanged("invoiceDeliveryGreaterThanSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDeliveryLessThan() As Date
        Get
            Return Me.invoiceDeliveryLessThanField
        End Get
        Set
            Me.invoiceDeliveryLessThanField = value
            Me.RaisePropertyChanged("invoiceDeliveryLessThan")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceDeliveryLessThanSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryLessThanFieldSpecified
        End Get
        Set
            Me.invoiceDeliveryLessThanFieldSpecified = value
            Me.RaisePropertyChanged("invoiceDeliveryLessThanSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Currency is stored as given, with no check on length or code.
    ''' </summary>
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
            Me.RaisePropertyChanged("currency")
        End Set
    End Property

    Public Property invoiceNetAmountGreaterThan() As Decimal
        Get
            Return Me.invoiceNetAmountGreaterThanField
        End Get
        Set
            Me.invoiceNetAmountGreaterThanField = value
            Me.RaisePropertyChanged("invoiceNetAmountGreaterThan")
        End Set
    End Property

    ''' <summary>
    ''' Set this to True together with invoiceNetAmountGreaterThan. Assigning the amount alone
    ''' leaves the filter out of the request.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceNetAmountGreaterThanSpecified() As Boolean
        Get
            Return Me.invoiceNetAmountGreaterThanFieldSpecified
        End Get
        Set
            Me.invoiceNetAmountGreaterThanFieldSpecified = value
            Me.RaisePropertyChanged("invoiceNetAmountGreaterThanSpecified")
        End Set
    End Property

    Public Property invoiceNetAmountLessThan() As Decimal
        Get
            Return Me.invoiceNetAmountLessThanField
        End Get
        Set
            Me.invoiceNetAmountLessThanField = value
            Me.RaisePropertyChanged("invoiceNetAmountLessThan")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceNetAmountLessThanSpecified() As Boolean
        Get
            Return Me.invoiceNetAmountLessThanFieldSpecified
        End Get
        Set
            Me.invoiceNetAmountLessThanFieldSpecified = value
            Me.RaisePropertyChanged("invoiceNetAmountLessThanSpecified")
        End Set
    End Property

    Public Property invoiceVatAmountHUFGreaterThan() As Decimal
        Get
            Return Me.invoiceVatAmountHUFGreaterThanField
        End Get
        Set
            Me.invoiceVatAmountHUFGreaterThanField = value
            Me.RaisePropertyChanged("invoiceVatAmountHUFGreaterThan")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceVatAmountHUFGreaterThanSpecified() As Boolean
        Get
            Return Me.invoiceVatAmountHUFGreaterThanFieldSpecified
        End Get
        Set
            Me.invoiceVatAmountHUFGreaterThanFieldSpecified = value
            Me.RaisePropertyChanged("invoiceVatAmountHUFGreaterThanSpecified")
        End Set
    End Property

    Public Property invoiceVatAmountHUFLessThan() As Decimal
        Get
            Return Me.invoiceVatAmountHUFLessThanField
        End Get
        Set
            Me.invoiceVatAmountHUFLessThanField = value
            Me.RaisePropertyChanged("invoiceVatAmountHUFLessThan")
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the paired flags. Every optional value-type filter in this class follows
    ''' the same two-property rule.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceVatAmountHUFLessThanSpecified() As Boolean
        Get
            Return Me.invoiceVatAmountHUFLessThanFieldSpecified
        End Get
        Set
            Me.invoiceVatAmountHUFLessThanFieldSpecified = value
            Me.RaisePropertyChanged("invoiceVatAmountHUFLessThanSpecified")
        End Set
    End Property

    Public Property transactionParams() As InvoiceQueryTransactionType
        Get
            Return Me.transactionParamsField
        End Get
        Set
            Me.transactionParamsField = value
            Me.RaisePropertyChanged("transactionParams")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceQueryType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The invoice number is optional text and is left out of the XML when it is Nothing.
    ''' </summary>
    Private invoiceNumberField As String

    Private requestAllModificationField As Boolean

    ''' <summary>
    ''' The False assigned here matches the DefaultValue on requestAllModification, so a fresh
    ''' instance writes no element for it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.requestAllModificationField = False
    End Sub

    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set
            Me.invoiceNumberField = value
            Me.RaisePropertyChanged("invoiceNumber")
        End Set
    End Property

    ''' <summary>
    ''' Because of DefaultValue(false), XmlSerializer skips the element whenever the value is False.
    ''' A missing element on reading leaves the constructor's False in place, so "absent" and
    ''' "false" mean the same thing here.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property requestAllModification() As Boolean
        Get
            Return Me.requestAllModificationField
        End Get
        Set
            Me.requestAllModificationField = value
            Me.RaisePropertyChanged("requestAllModification")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceOperationType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' index and operation have no Specified partners, so both are always written. Unset values
    ''' appear as 0 and as the enum's zero value.
    ''' </summary>
    Private indexField As Integer

    Private operationField As OperationType

    ''' <summary>
    ''' The invoice content bytes are kept exactly as assigned, and no compression is applied here,
    ''' whatever the compressedContent flag on the list says.
    ''' </summary>
    Private invoiceField() As Byte

    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set
            Me.indexField = value
            Me.RaisePropertyChanged("index")
        End Set
    End Property

    Public Property operation() As OperationType
        Get
            Return Me.operationField
        End Get
        Set
            Me.operationField = value
            Me.RaisePropertyChanged("operation")
        End Set
    End Property

    ''' <summary>
    ''' The bytes are written as base64 text. A Nothing array leaves the element out, and the getter
    ''' returns the stored array itself.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property invoice() As Byte()
        Get
            Return Me.invoiceField
        End Get
        Set
            Me.invoiceField = value
            Me.RaisePropertyChanged("invoice")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class InvoiceOperationListType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' These two list-level flags apply to the whole operation list rather than to individual
    ''' entries.
    ''' </summary>
    Private technicalAnnulmentField As Boolean

    Private compressedContentField As Boolean

    Private invoiceOperationField() As InvoiceOperationType

    ''' <summary>
    ''' Both flags start False. Because they have no DefaultValue attribute, they are still written
    ''' explicitly on every serialization.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.technicalAnnulmentField = False
        Me.compressedContentField = False
    End Sub

    Public Property technicalAnnulment() As Boolean
        Get
            Return Me.technicalAnnulmentField
        End Get
        Set
            Me.technicalAnnulmentField = value
            Me.RaisePropertyChanged("technicalAnnulment")
        End Set
    End Property

    Public Property compressedContent() As Boolean
        Get
            Return Me.compressedContentField
        End Get
        Set
            Me.compressedContentField = value
            Me.RaisePropertyChanged("compressedContent")
        End Set
    End Property

    ''' <summary>
    ''' The entries are written unwrapped: each entry becomes a sibling invoiceOperation element
    ''' inside the list element, and reading gathers them back in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("invoiceOperation")>  _
    Public Property invoiceOperation() As InvoiceOperationType()
        Get
            Return Me.invoiceOperationField
        End Get
        Set
            Me.invoiceOperationField = value
            Me.RaisePropertyChanged("invoiceOperation")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class UserHeaderType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' All four header values are plain strings that are stored as given. This class performs no
    ''' hashing, signing or tax-number checking, and any value left as Nothing is left out of the
    ''' XML.
    ''' </summary>
    Private loginField As String

    Private passwordHashField As String

    Private taxNumberField As String

    Private requestSignatureField As String

    Public Property login() As String
        Get
            Return Me.loginField
        End Get
        Set
            Me.loginField = value
            Me.RaisePropertyChanged("login")
        End Set
    End Property

    ''' <summary>
    ''' The value assigned here is exactly the text that is serialized. Any hashing must happen
    ''' before it is assigned.
    ''' </summary>
    Public Property passwordHash() As String
        Get
            Return Me.passwordHashField
        End Get
        Set
            Me.passwordHashField = value
            Me.RaisePropertyChanged("passwordHash")
        End Set
    End Property

    Public Property taxNumber() As String
        Get
            Return Me.taxNumberField
        End Get
        Set
            Me.taxNumberField = value
            Me.RaisePropertyChanged("taxNumber")
        End Set
    End Property

    ''' <summary>
    ''' Like passwordHash, the signature is stored verbatim, and it raises PropertyChanged with only
    ''' its name, not its value.
    ''' </summary>
    Public Property requestSignature() As String
        Get
            Return Me.requestSignatureField
        End Get
        Set
            Me.requestSignatureField = value
            Me.RaisePropertyChanged("requestSignature")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Partial Public Class BasicRequestType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The request combines three independent sections. Each one is written only when it is not
    ''' Nothing, and the class does not enforce that any of them is present.
    ''' </summary>
    Private headerField As BasicHeaderType

    Private userField As UserHeaderType

    Private softwareField As SoftwareType

    Public Property header() As BasicHeaderType
        Get
            Return Me.headerField
        End Get
        Set
            Me.headerField = value
            Me.RaisePropertyChanged("header")
        End Set
    End Property

    ''' <summary>
    ''' Holds a UserHeaderType reference. Changes made inside that object raise its own event, not
    ''' this class's event for user.
    ''' </summary>
    Public Property user() As UserHeaderType
        Get
            Return Me.userField
        End Get
        Set
            Me.userField = value
            Me.RaisePropertyChanged("user")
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

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Notifies only about replacement of the header, user or software references. Edits inside
    ''' those nested objects do not reach this class's listeners.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
