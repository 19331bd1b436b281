''' <summary>
''' Defines XML-serializable data classes for the request and response messages of an
''' invoice-reporting web API, all bound to one schema namespace and read and written through
''' System.Xml.Serialization.XmlSerializer. Requests derive from BasicRequestType, which carries a
''' header, user credentials and software identification. Responses derive from BasicResponseType,
''' which carries header, result and software. Query types compose: InvoiceQueryParamsType nests
''' mandatory, additional, relational and transaction parameter objects. Optional value-type
''' elements are gated by companion "...Specified" flags that callers must set. GeneralErrorResponse
''' is the only class here marked XmlRoot, so it can be deserialized directly as a document's root
''' element named after the class.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlRoot(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440")>
Public Class GeneralErrorResponse
    Inherits GeneralErrorResponseType
End Class

''' <summary>
''' Error payload: inherits header, result and software from BasicResponseType and adds a list of
''' technical validation messages, so error handling can read the common result block before looking
''' at per-item messages.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.ComponentModel.DesignerCategory("code"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class GeneralErrorResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Stays Nothing when the response has no technicalValidationMessages elements; the serializer
    ''' does not substitute an empty array, so callers must check for Nothing before iterating.
    ''' </summary>
    Private technicalValidationMessagesField() As TechnicalValidationResultType

    ''' <summary>
    ''' XmlElement on an array property makes each entry a sibling technicalValidationMessages
    ''' element with no wrapper element; for example, three messages come out as three consecutive
    ''' elements in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("technicalValidationMessages")>
    Public Property technicalValidationMessages() As TechnicalValidationResultType()
        Get
            Return Me.technicalValidationMessagesField
        End Get
        Set(value As TechnicalValidationResultType())
            Me.technicalValidationMessagesField = value
        End Set
    End Property
End Class

''' <summary>
''' Base of all response types. The XmlInclude list tells XmlSerializer which derived classes may
''' appear where this base type is expected, so they are written with an xsi:type attribute and read
''' back as the derived class. A new response subclass that is serialized through this base type
''' needs its own XmlInclude entry here, or XmlSerializer throws InvalidOperationException for the
''' unknown type.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceDataResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceChainDigestResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceDigestResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryTaxpayerResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryTransactionListResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(TransactionResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryTransactionStatusResponseType)),
 System.Xml.Serialization.XmlInclude(GetType(TokenExchangeResponseType)),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceCheckResponseType)),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlInclude(GetType(GeneralErrorResponseType))>
Public Class BasicResponseType

    ''' <summary>
    ''' With no XmlElement attribute the element name is the property name, and XmlSerializer emits
    ''' elements in declaration order, so header, result and software appear in that sequence;
    ''' moving these properties changes the XML order.
    ''' </summary>
    Private headerField As BasicHeaderType

    ''' <summary>
    ''' Reference-type members left Nothing are omitted from the output rather than written as empty
    ''' elements.
    ''' </summary>
    Private resultField As BasicResultType

    Private softwareField As SoftwareType

    ''' <summary>
    ''' Plain pass-through accessors; DebuggerStepThrough on the class makes the debugger step over
    ''' them instead of into them.
    ''' </summary>
    Public Property header() As BasicHeaderType
        Get
            Return Me.headerField
        End Get
        Set(value As BasicHeaderType)
            Me.headerField = value
        End Set
    End Property

    Public Property result() As BasicResultType
        Get
            Return Me.resultField
        End Get
        Set(value As BasicResultType)
            Me.resultField = value
        End Set
    End Property

    Public Property software() As SoftwareType
        Get
            Return Me.softwareField
        End Get
        Set(value As SoftwareType)
            Me.softwareField = value
        End Set
    End Property
End Class

''' <summary>
''' One technical validation message: a result code, an error code string and free text, in that
''' element order.
''' </summary>
<System.Serializable(),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class TechnicalValidationResultType

    ''' <summary>
    ''' Enum field with no companion Specified flag, so the element is always written; if never set
    ''' it serializes as the enum's member with value zero.
    ''' </summary>
    Private validationResultCodeField As TechnicalResultCodeType

    ''' <summary>
    ''' Strings are written verbatim with no length or format check; a Nothing value leaves the
    ''' element out.
    ''' </summary>
    Private validationErrorCodeField As String

    Private messageField As String

    Public Property validationResultCode() As TechnicalResultCodeType
        Get
            Return Me.validationResultCodeField
        End Get
        Set(value As TechnicalResultCodeType)
            Me.validationResultCodeField = value
        End Set
    End Property

    Public Property validationErrorCode() As String
        Get
            Return Me.validationErrorCodeField
        End Get
        Set(value As String)
            Me.validationErrorCodeField = value
        End Set
    End Property

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(value As String)
            Me.messageField = value
        End Set
    End Property
End Class

''' <summary>
''' Filters by transaction: a transaction identifier plus an optional index and an optional
''' operation, each optional value paired with a Specified flag.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class TransactionQueryParamsType

    Private transactionIdField As String

    ''' <summary>
    ''' Integer default is 0, but that 0 is written only if indexSpecified is True, so an unset
    ''' index and index 0 are distinguishable.
    ''' </summary>
    Private indexField As Integer

    ''' <summary>
    ''' Gates the index element. Example: index = 3 with indexFieldSpecified False writes no index
    ''' element; setting it True writes index with value 3. On deserialization XmlSerializer sets
    ''' the flag True when the element is present and leaves it False otherwise.
    ''' </summary>
    Private indexFieldSpecified As Boolean

    Private invoiceOperationField As ManageInvoiceOperationType

    ''' <summary>
    ''' Same gating as indexFieldSpecified, for the invoiceOperation enum; setting invoiceOperation
    ''' alone does not emit it.
    ''' </summary>
    Private invoiceOperationFieldSpecified As Boolean

    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set(value As String)
            Me.transactionIdField = value
        End Set
    End Property

    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set(value As Integer)
            Me.indexField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag from being serialized as its own element; XmlSerializer still finds
    ''' it by the "Specified" naming convention and uses it to decide whether index is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property indexSpecified() As Boolean
        Get
            Return Me.indexFieldSpecified
        End Get
        Set(value As Boolean)
            Me.indexFieldSpecified = value
        End Set
    End Property

    Public Property invoiceOperation() As ManageInvoiceOperationType
        Get
            Return Me.invoiceOperationField
        End Get
        Set(value As ManageInvoiceOperationType)
            Me.invoiceOperationField = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set True together with invoiceOperation; otherwise the operation filter is silently
    ''' dropped from the request.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property invoiceOperationSpecified() As Boolean
        Get
            Return Me.invoiceOperationFieldSpecified
        End Get
        Set(value As Boolean)
            Me.invoiceOperationFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A single comparison condition on a monetary amount: an operator and a decimal operand.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.ComponentModel.DesignerCategory("code")>
Public Class RelationQueryMonetaryType

    Private queryOperatorField As QueryOperatorType

    ''' <summary>
    ''' Decimal with no Specified flag, so it is always written and an unset value goes out as 0.
    ''' </summary>
    Private queryValueField As Decimal

    Public Property queryOperator() As QueryOperatorType
        Get
            Return Me.queryOperatorField
        End Get
        Set(value As QueryOperatorType)
            Me.queryOperatorField = value
        End Set
    End Property

    Public Property queryValue() As Decimal
        Get
            Return Me.queryValueField
        End Get
        Set(value As Decimal)
            Me.queryValueField = value
        End Set
    End Property
End Class

''' <summary>
''' A single comparison condition on a calendar date: an operator and a date operand.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code"),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440")>
Public Class RelationQueryDateType

    Private queryOperatorField As QueryOperatorType

    ''' <summary>
    ''' A Date structure defaults to Date.MinValue, which serializes as the first day of year 1 if
    ''' the caller never sets it.
    ''' </summary>
    Private queryValueField As Date

    Public Property queryOperator() As QueryOperatorType
        Get
            Return Me.queryOperatorField
        End Get
        Set(value As QueryOperatorType)
            Me.queryOperatorField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" writes only the date part; any time of day is dropped on output, and on
    ''' input the value comes back at midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="date")>
    Public Property queryValue() As Date
        Get
            Return Me.queryValueField
        End Get
        Set(value As Date)
            Me.queryValueField = value
        End Set
    End Property
End Class

''' <summary>
''' Relational filters, one array per criterion. An array may hold several conditions, such as a
''' lower and an upper bound on the same field, and each condition becomes a repeated element.
''' </summary>
<System.Serializable(),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code")>
Public Class RelationalQueryParamsType

    ''' <summary>
    ''' Nothing or an empty array writes no invoiceDelivery element; the same holds for every array
    ''' field in this class.
    ''' </summary>
    Private invoiceDeliveryField() As RelationQueryDateType

    Private paymentDateField() As RelationQueryDateType

    ''' <summary>
    ''' Example: two entries, the first with operator and value 1000 and the second with operator
    ''' and value 5000, serialize as two invoiceNetAmount elements in that order, which together
    ''' describe a range.
    ''' </summary>
    Private invoiceNetAmountField() As RelationQueryMonetaryType

    ''' <summary>
    ''' HUF variants sit beside the plain amounts as separate criteria; the class does not convert
    ''' between them or keep them consistent.
    ''' </summary>
    Private invoiceNetAmountHUFField() As RelationQueryMonetaryType

    Private invoiceVatAmountField() As RelationQueryMonetaryType

    Private invoiceVatAmountHUFField() As RelationQueryMonetaryType

    ''' <summary>
    ''' Each XmlElement name here matches its property name, so renaming a property does not change
    ''' the emitted element name, but changing this string does.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("invoiceDelivery")>
    Public Property invoiceDelivery() As RelationQueryDateType()
        Get
            Return Me.invoiceDeliveryField
        End Get
        Set(value As RelationQueryDateType())
            Me.invoiceDeliveryField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("paymentDate")>
    Public Property paymentDate() As RelationQueryDateType()
        Get
            Return Me.paymentDateField
        End Get
        Set(value As RelationQueryDateType())
            Me.paymentDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("invoiceNetAmount")>
    Public Property invoiceNetAmount() As RelationQueryMonetaryType()
        Get
            Return Me.invoiceNetAmountField
        End Get
        Set(value As RelationQueryMonetaryType())
            Me.invoiceNetAmountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("invoiceNetAmountHUF")>
    Public Property invoiceNetAmountHUF() As RelationQueryMonetaryType()
        Get
            Return Me.invoiceNetAmountHUFField
        End Get
        Set(value As RelationQueryMonetaryType())
            Me.invoiceNetAmountHUFField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("invoiceVatAmount")>
    Public Property invoiceVatAmount() As RelationQueryMonetaryType()
        Get
            Return Me.invoiceVatAmountField
        End Get
        Set(value As RelationQueryMonetaryType())
            Me.invoiceVatAmountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("invoiceVatAmountHUF")>
    Public Property invoiceVatAmountHUF() As RelationQueryMonetaryType()
        Get
            Return Me.invoiceVatAmountHUFField
        End Get
        Set(value As RelationQueryMonetaryType())
            Me.invoiceVatAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' Optional equality filters. String filters are omitted when Nothing; enum filters are emitted
''' only when their Specified flags are True, because enums always hold some value.
''' </summary>
<System.Serializable(),
 System.Diagnostics.DebuggerStepThrough(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.ComponentModel.DesignerCategory("code")>
Public Class AdditionalQueryParamsType

    Private taxNumberField As String

    Private groupMemberTaxNumberField As String

    Private nameField As String

    ''' <summary>
    ''' Written only when invoiceCategoryFieldSpecified is True; the enum default alone never
    ''' reaches the XML.
    ''' </summary>
    Private invoiceCategoryField As InvoiceCategoryType

    Private invoiceCategoryFieldSpecified As Boolean

    ''' <summary>
    ''' Paired with paymentMethodFieldSpecified under the same rule as invoiceCategory.
    ''' </summary>
    Private paymentMethodField As PaymentMethodType

    Private paymentMethodFieldSpecified As Boolean

    ''' <summary>
    ''' Paired with invoiceAppearanceFieldSpecified under the same rule.
    ''' </summary>
    Private invoiceAppearanceField As InvoiceAppearanceType

    Private invoiceAppearanceFieldSpecified As Boolean

    ''' <summary>
    ''' Paired with sourceFieldSpecified under the same rule.
    ''' </summary>
    Private sourceField As SourceType

    Private sourceFieldSpecified As Boolean

    ''' <summary>
    ''' A free string; no currency-code validation happens here.
    ''' </summary>
    Private currencyField As String

    Public Property taxNumber() As String
        Get
            Return Me.taxNumberField
        End Get
        Set(value As String)
            Me.taxNumberField = value
        End Set
    End Property

    Public Property groupMemberTaxNumber() As String
        Get
            Return Me.groupMemberTaxNumberField
        End Get
        Set(value As String)
            Me.groupMemberTaxNumberField = value
        End Set
    End Property

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property invoiceCategory() As InvoiceCategoryType
        Get
            Return Me.invoiceCategoryField
        End Get
        Set(value As InvoiceCategoryType)
            Me.invoiceCategoryField = value
        End Set
    End Property

    ''' <summary>
    ''' Flags are XmlIgnore so they never appear in the XML themselves; they only switch their
    ''' sibling enum element on or off.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property invoiceCategorySpecified() As Boolean
        Get
            Return Me.invoiceCategoryFieldSpecified
        End Get
        Set(value As Boolean)
            Me.invoiceCategoryFieldSpecified = value
        End Set
    End Property

    Public Property paymentMethod() As PaymentMethodType
        Get
            Return Me.paymentMethodField
        End Get
        Set(value As PaymentMethodType)
            Me.paymentMethodField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property paymentMethodSpecified() As Boolean
        Get
            Return Me.paymentMethodFieldSpecified
        End Get
        Set(value As Boolean)
            Me.paymentMethodFieldSpecified = value
        End Set
    End Property

    Public Property invoiceAppearance() As InvoiceAppearanceType
        Get
            Return Me.invoiceAppearanceField
        End Get
        Set(value As InvoiceAppearanceType)
            Me.invoiceAppearanceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property invoiceAppearanceSpecified() As Boolean
        Get
            Return Me.invoiceAppearanceFieldSpecified
        End Get
        Set(value As Boolean)
            Me.invoiceAppearanceFieldSpecified = value
        End Set
    End Property

    Public Property source() As SourceType
        Get
            Return Me.sourceField
        End Get
        Set(value As SourceType)
            Me.sourceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property sourceSpecified() As Boolean
        Get
            Return Me.sourceFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sourceFieldSpecified = value
        End Set
    End Property

    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set(value As String)
            Me.currencyField = value
        End Set
    End Property
End Class

''' <summary>
''' Interval bounds held as strings, so XmlSerializer writes them exactly as the caller formatted
''' them. Nothing here parses them or checks that the start precedes the end.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api")>
Public Class DateTimeIntervalParamType

    ''' <summary>
    ''' A Nothing value omits the bound from the output.
    ''' </summary>
    Private dateTimeFromField As String

    Private dateTimeToField As String

    Public Property dateTimeFrom() As String
        Get
            Return Me.dateTimeFromField
        End Get
        Set(value As String)
            Me.dateTimeFromField = value
        End Set
    End Property

    Public Property dateTimeTo() As String
        Get
            Return Me.dateTimeToField
        End Get
        Set(value As String)
            Me.dateTimeToField = value
        End Set
    End Property
End Class

''' <summary>
''' Date-only interval. Unlike DateTimeIntervalParamType it uses Date values, so both bounds are
''' always written and an unset bound becomes Date.MinValue.
''' </summary>
<System.Serializable(),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440")>
Public Class DateIntervalParamType

    Private dateFromField As Date

    Private dateToField As Date

    ''' <summary>
    ''' DataType "date" drops the time part, so a bound such as a date at 23:59 is sent as just that
    ''' date.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="date")>
    Public Property dateFrom() As Date
        Get
            Return Me.dateFromField
        End Get
        Set(value As Date)
            Me.dateFromField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement(DataType:="date")>
    Public Property dateTo() As Date
        Get
            Return Me.dateToField
        End Get
        Set(value As Date)
            Me.dateToField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds exactly one of three mutually exclusive query modes in a single Object-typed member,
''' modelling a schema choice.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class MandatoryQueryParamsType

    ''' <summary>
    ''' The runtime type of this object selects which element is written; any other type cannot be
    ''' serialized.
    ''' </summary>
    Private itemField As Object

    ''' <summary>
    ''' Choice mapping: a DateIntervalParamType is written as invoiceIssueDate, a String as
    ''' originalInvoiceNumber, and a DateTimeIntervalParamType as insDate. When reading, the element
    ''' name decides which type is created. Nothing writes no element, and a value of any other type
    ''' makes XmlSerializer throw InvalidOperationException when serializing.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("invoiceIssueDate", GetType(DateIntervalParamType)),
     System.Xml.Serialization.XmlElement("originalInvoiceNumber", GetType(String)),
     System.Xml.Serialization.XmlElement("insDate", GetType(DateTimeIntervalParamType))>
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set(value As Object)
            Me.itemField = value
        End Set
    End Property
End Class

''' <summary>
''' Top-level invoice query. It aggregates the four parameter groups, each a nested element; a group
''' left Nothing is omitted, and the group elements appear in declaration order.
''' </summary>
<System.Serializable(),
 System.ComponentModel.DesignerCategory("code"),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api")>
Public Class InvoiceQueryParamsType

    Private mandatoryQueryParamsField As MandatoryQueryParamsType

    Private additionalQueryParamsField As AdditionalQueryParamsType

    Private relationalQueryParamsField As RelationalQueryParamsType

    Private transactionQueryParamsField As TransactionQueryParamsType

    Public Property mandatoryQueryParams() As MandatoryQueryParamsType
        Get
            Return Me.mandatoryQueryParamsField
        End Get
        Set(value As MandatoryQueryParamsType)
            Me.mandatoryQueryParamsField = value
        End Set
    End Property

    Public Property additionalQueryParams() As AdditionalQueryParamsType
        Get
            Return Me.additionalQueryParamsField
        End Get
        Set(value As AdditionalQueryParamsType)
            Me.additionalQueryParamsField = value
        End Set
    End Property

    Public Property relationalQueryParams() As RelationalQueryParamsType
        Get
            Return Me.relationalQueryParamsField
        End Get
        Set(value As RelationalQueryParamsType)
            Me.relationalQueryParamsField = value
        End Set
    End Property

    Public Property transactionQueryParams() As TransactionQueryParamsType
        Get
            Return Me.transactionQueryParamsField
        End Get
        Set(value As TransactionQueryParamsType)
            Me.transactionQueryParamsField = value
        End Set
    End Property
End Class

''' <summary>
''' Looks up one invoice by number and direction, with an optional batch index and an optional
''' supplier tax number.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440")>
Public Class InvoiceNumberQueryType

    Private invoiceNumberField As String

    ''' <summary>
    ''' Enum without a Specified flag, so a direction element is always sent, defaulting to the
    ''' zero-valued member.
    ''' </summary>
    Private invoiceDirectionField As InvoiceDirectionType

    ''' <summary>
    ''' Written only when batchIndexFieldSpecified is True; otherwise no batchIndex element appears,
    ''' even if the value is nonzero.
    ''' </summary>
    Private batchIndexField As Integer

    Private batchIndexFieldSpecified As Boolean

    Private supplierTaxNumberField As String

    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set(value As String)
            Me.invoiceNumberField = value
        End Set
    End Property

    Public Property invoiceDirection() As InvoiceDirectionType
        Get
            Return Me.invoiceDirectionField
        End Get
        Set(value As InvoiceDirectionType)
            Me.invoiceDirectionField = value
        End Set
    End Property

    Public Property batchIndex() As Integer
        Get
            Return Me.batchIndexField
        End Get
        Set(value As Integer)
            Me.batchIndexField = value
        End Set
    End Property

    ''' <summary>
    ''' Set together with batchIndex whenever a batch index must be sent; the serializer sets it on
    ''' read when the element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property batchIndexSpecified() As Boolean
        Get
            Return Me.batchIndexFieldSpecified
        End Get
        Set(value As Boolean)
            Me.batchIndexFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Omitted from the XML when Nothing.
    ''' </summary>
    Public Property supplierTaxNumber() As String
        Get
            Return Me.supplierTaxNumberField
        End Get
        Set(value As String)
            Me.supplierTaxNumberField = value
        End Set
    End Property
End Class

''' <summary>
''' Identifies an invoice chain by invoice number, direction and tax number; all three are always
''' written apart from Nothing strings.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class InvoiceChainQueryType

    Private invoiceNumberField As String

    Private invoiceDirectionField As InvoiceDirectionType

    Private taxNumberField As String

    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set(value As String)
            Me.invoiceNumberField = value
        End Set
    End Property

    Public Property invoiceDirection() As InvoiceDirectionType
        Get
            Return Me.invoiceDirectionField
        End Get
        Set(value As InvoiceDirectionType)
            Me.invoiceDirectionField = value
        End Set
    End Property

    Public Property taxNumber() As String
        Get
            Return Me.taxNumberField
        End Get
        Set(value As String)
            Me.taxNumberField = value
        End Set
    End Property
End Class

''' <summary>
''' One invoice operation in a batch: a sequence index, the operation kind and the invoice payload
''' as raw bytes.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class InvoiceOperationType

    ''' <summary>
    ''' Integer without a Specified flag, so it is always written; if never set it goes out as 0.
    ''' </summary>
    Private indexField As Integer

    Private invoiceOperationField As ManageInvoiceOperationType

    Private invoiceDataField() As Byte

    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set(value As Integer)
            Me.indexField = value
        End Set
    End Property

    Public Property invoiceOperation() As ManageInvoiceOperationType
        Get
            Return Me.invoiceOperationField
        End Get
        Set(value As ManageInvoiceOperationType)
            Me.invoiceOperationField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "base64Binary" means the caller supplies raw bytes and XmlSerializer performs the
    ''' Base64 encoding and decoding; callers must not pre-encode. Nothing omits the element.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="base64Binary")>
    Public Property invoiceData() As Byte()
        Get
            Return Me.invoiceDataField
        End Get
        Set(value As Byte())
            Me.invoiceDataField = value
        End Set
    End Property
End Class

''' <summary>
''' Batch container: a compression flag followed by the repeated invoiceOperation entries.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440")>
Public Class InvoiceOperationListType

    Private compressedContentField As Boolean

    Private invoiceOperationField() As InvoiceOperationType

    ''' <summary>
    ''' XmlSerializer calls this parameterless constructor before reading, so a document without
    ''' compressedContent leaves the flag False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.compressedContentField = False
    End Sub

    ''' <summary>
    ''' There is no DefaultValue attribute, so the element is always written, as false as well as
    ''' true.
    ''' </summary>
    Public Property compressedContent() As Boolean
        Get
            Return Me.compressedContentField
        End Get
        Set(value As Boolean)
            Me.compressedContentField = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry becomes its own invoiceOperation element in array order; the index values inside
    ''' the entries are not checked against array positions here.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("invoiceOperation")>
    Public Property invoiceOperation() As InvoiceOperationType()
        Get
            Return Me.invoiceOperationField
        End Get
        Set(value As InvoiceOperationType())
            Me.invoiceOperationField = value
        End Set
    End Property
End Class

''' <summary>
''' One annulment operation: a sequence index, the operation kind and the annulment payload bytes.
''' </summary>
<System.Serializable(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class AnnulmentOperationType

    Private indexField As Integer

    Private annulmentOperationField As ManageAnnulmentOperationType

    Private invoiceAnnulmentField() As Byte

    Public Property index() As Integer
        Get
            Return Me.indexField
        End Get
        Set(value As Integer)
            Me.indexField = value
        End Set
    End Property

    Public Property annulmentOperation() As ManageAnnulmentOperationType
        Get
            Return Me.annulmentOperationField
        End Get
        Set(value As ManageAnnulmentOperationType)
            Me.annulmentOperationField = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized as Base64 text from raw bytes, under the same rule as invoiceData.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="base64Binary")>
    Public Property invoiceAnnulment() As Byte()
        Get
            Return Me.invoiceAnnulmentField
        End Get
        Set(value As Byte())
            Me.invoiceAnnulmentField = value
        End Set
    End Property
End Class

''' <summary>
''' Credentials block sent with every request. All four values are plain strings stored as given;
''' this class computes neither the password hash nor the request signature.
''' </summary>
<System.Serializable(),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api")>
Public Class UserHeaderType

    Private loginField As String

    ''' <summary>
    ''' Written verbatim; whatever hashing the receiver expects must already have been applied by
    ''' the caller.
    ''' </summary>
    Private passwordHashField As String

    Private taxNumberField As String

    ''' <summary>
    ''' Carried as an opaque string; its value is only as current as the header and payload the
    ''' caller derived it from.
    ''' </summary>
    Private requestSignatureField As String

    Public Property login() As String
        Get
            Return Me.loginField
        End Get
        Set(value As String)
            Me.loginField = value
        End Set
    End Property

    Public Property passwordHash() As String
        Get
            Return Me.passwordHashField
        End Get
        Set(value As String)
            Me.passwordHashField = value
        End Set
    End Property

    Public Property taxNumber() As String
        Get
            Return Me.taxNumberField
        End Get
        Set(value As String)
            Me.taxNumberField = value
        End Set
    End Property

    Public Property requestSignature() As String
        Get
            Return Me.requestSignatureField
        End Get
        Set(value As String)
            Me.requestSignatureField = value
        End Set
    End Property
End Class

''' <summary>
''' Base of all request types, with XmlInclude entries for each derived request. A new request
''' subclass serialized through this base type needs an XmlInclude here, or XmlSerializer rejects it
''' at run time.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlInclude(GetType(ManageInvoiceRequestType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceDigestRequestType)),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlInclude(GetType(ManageAnnulmentRequestType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceDataRequestType)),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlInclude(GetType(QueryTaxpayerRequestType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryTransactionStatusRequestType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryTransactionListRequestType)),
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceChainDigestRequestType)),
 System.Diagnostics.DebuggerStepThrough(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api")>
Public Class BasicRequestType

    ''' <summary>
    ''' Element order follows declaration order: header, then user, then software, and derived
    ''' classes append their own elements after these three.
    ''' </summary>
    Private headerField As BasicHeaderType

    Private userField As UserHeaderType

    Private softwareField As SoftwareType

    Public Property header() As BasicHeaderType
        Get
            Return Me.headerField
        End Get
        Set(value As BasicHeaderType)
            Me.headerField = value
        End Set
    End Property

    Public Property user() As UserHeaderType
        Get
            Return Me.userField
        End Get
        Set(value As UserHeaderType)
            Me.userField = value
        End Set
    End Property

    Public Property software() As SoftwareType
        Get
            Return Me.softwareField
        End Get
        Set(value As SoftwareType)
            Me.softwareField = value
        End Set
    End Property
End Class

''' <summary>
''' Common header: request identifier, timestamp, request version and an optional header version.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440")>
Public Class BasicHeaderType

    Private requestIdField As String

    ''' <summary>
    ''' Kept as a string, so no date formatting or time-zone conversion is applied; the caller's
    ''' text is sent unchanged.
    ''' </summary>
    Private timestampField As String

    ''' <summary>
    ''' Always written, because it has no Specified flag.
    ''' </summary>
    Private requestVersionField As RequestVersionType

    Private headerVersionField As HeaderVersionType

    ''' <summary>
    ''' Unlike requestVersion, headerVersion is written only when this flag is True.
    ''' </summary>
    Private headerVersionFieldSpecified As Boolean

    Public Property requestId() As String
        Get
            Return Me.requestIdField
        End Get
        Set(value As String)
            Me.requestIdField = value
        End Set
    End Property

    Public Property timestamp() As String
        Get
            Return Me.timestampField
        End Get
        Set(value As String)
            Me.timestampField = value
        End Set
    End Property

    Public Property requestVersion() As RequestVersionType
        Get
            Return Me.requestVersionField
        End Get
        Set(value As RequestVersionType)
            Me.requestVersionField = value
        End Set
    End Property

    Public Property headerVersion() As HeaderVersionType
        Get
            Return Me.headerVersionField
        End Get
        Set(value As HeaderVersionType)
            Me.headerVersionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property headerVersionSpecified() As Boolean
        Get
            Return Me.headerVersionFieldSpecified
        End Get
        Set(value As Boolean)
            Me.headerVersionFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Identifies the client software. The operation field is an enum that is always written; the other
''' seven fields are strings omitted when Nothing.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class SoftwareType

    Private softwareIdField As String

    Private softwareNameField As String

    ''' <summary>
    ''' With no Specified flag, this enum element is always emitted, defaulting to the zero-valued
    ''' member.
    ''' </summary>
    Private softwareOperationField As SoftwareOperationType

    Private softwareMainVersionField As String

    Private softwareDevNameField As String

    Private softwareDevContactField As String

    ''' <summary>
    ''' Free string; no country-code format is enforced here.
    ''' </summary>
    Private softwareDevCountryCodeField As String

    Private softwareDevTaxNumberField As String

    Public Property softwareId() As String
        Get
            Return Me.softwareIdField
        End Get
        Set(value As String)
            Me.softwareIdField = value
        End Set
    End Property

    Public Property softwareName() As String
        Get
            Return Me.softwareNameField
        End Get
        Set(value As String)
            Me.softwareNameField = value
        End Set
    End Property

    Public Property softwareOperation() As SoftwareOperationType
        Get
            Return Me.softwareOperationField
        End Get
        Set(value As SoftwareOperationType)
            Me.softwareOperationField = value
        End Set
    End Property

    Public Property softwareMainVersion() As String
        Get
            Return Me.softwareMainVersionField
        End Get
        Set(value As String)
            Me.softwareMainVersionField = value
        End Set
    End Property

    Public Property softwareDevName() As String
        Get
            Return Me.softwareDevNameField
        End Get
        Set(value As String)
            Me.softwareDevNameField = value
        End Set
    End Property

    Public Property softwareDevContact() As String
        Get
            Return Me.softwareDevContactField
        End Get
        Set(value As String)
            Me.softwareDevContactField = value
        End Set
    End Property

    Public Property softwareDevCountryCode() As String
        Get
            Return Me.softwareDevCountryCodeField
        End Get
        Set(value As String)
            Me.softwareDevCountryCodeField = value
        End Set
    End Property

    Public Property softwareDevTaxNumber() As String
        Get
            Return Me.softwareDevTaxNumberField
        End Get
        Set(value As String)
            Me.softwareDevTaxNumberField = value
        End Set
    End Property
End Class

''' <summary>
''' Asks for the status of a transaction by identifier, optionally echoing the original request.
''' </summary>
<System.Serializable(),
 System.ComponentModel.DesignerCategory("code"),
 System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api")>
Public Class QueryTransactionStatusRequestType
    Inherits BasicRequestType

    Private transactionIdField As String

    Private returnOriginalRequestField As Boolean

    ''' <summary>
    ''' Field initialization that matches the DefaultValue below, so a freshly built or deserialized
    ''' instance that never mentions the element reads as False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.returnOriginalRequestField = False
    End Sub

    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set(value As String)
            Me.transactionIdField = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(False) makes XmlSerializer skip the element when the value is False, so
    ''' returnOriginalRequest appears in the XML only when True.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)>
    Public Property returnOriginalRequest() As Boolean
        Get
            Return Me.returnOriginalRequestField
        End Get
        Set(value As Boolean)
            Me.returnOriginalRequestField = value
        End Set
    End Property
End Class

''' <summary>
''' Lists transactions page by page within an insertion-date interval.
''' </summary>
<System.Serializable(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class QueryTransactionListRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' Integer with no Specified flag, so page is always written and goes out as 0 if the caller
    ''' never sets it.
    ''' </summary>
    Private pageField As Integer

    ''' <summary>
    ''' Nothing omits the interval element; when set, its bounds go out as the preformatted strings
    ''' of DateTimeIntervalParamType.
    ''' </summary>
    Private insDateField As DateTimeIntervalParamType

    Public Property page() As Integer
        Get
            Return Me.pageField
        End Get
        Set(value As Integer)
            Me.pageField = value
        End Set
    End Property

    Public Property insDate() As DateTimeIntervalParamType
        Get
            Return Me.insDateField
        End Get
        Set(value As DateTimeIntervalParamType)
            Me.insDateField = value
        End Set
    End Property
End Class

''' <summary>
''' Looks up a taxpayer by tax number, appended after the common request elements.
''' </summary>
<System.Serializable(),
 System.Xml.Serialization.XmlType(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.ComponentModel.DesignerCategory("code"),
 System.Diagnostics.DebuggerStepThrough()>
Public Class QueryTaxpayerRequestType
    Inherits BasicRequestType

    ''' <summary>
    ''' Written verbatim when set and omitted when Nothing; no format check happens here.
    ''' </summary>
    Private taxNumberField As String

    Public Property taxNumber() As String
        Get
            Return Me.taxNumberField
        End Get
        Set(value As String)
            Me.taxNumberField = value
        End Set
    End Property
End Class
