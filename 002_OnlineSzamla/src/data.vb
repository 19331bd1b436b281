' Holds the data classes that XmlSerializer maps to and from XML in a single schema namespace: an
' invoice header, tax numbers, addresses, name/value extras, line references, product codes,
' discounts and per-line aggregate data. None of the classes validates anything. A caller builds
' an object graph, sets values together with their Specified flags, and hands the root to
' XmlSerializer; or it reads back a graph the serializer filled. InvoiceDataType reaches
' AdditionalDataType through an array, and AddressType carries either a DetailedAddressType or a
' SimpleAddressType in one Object slot. All ten classes implement INotifyPropertyChanged the same
' way, so listeners hear about each property assignment.
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' Invoice header. Optional value-type elements come as a pair: the value and a Boolean
''' XxxSpecified flag. XmlSerializer writes the element only while the flag is True, so assigning
''' the value alone writes nothing. When reading, the serializer sets the flag True if the element
''' is present.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class InvoiceDataType
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Reference-type fields stay Nothing until assigned, and XmlSerializer writes no element for a
    ''' Nothing string.
    ''' </summary>
    Private invoiceNumberField As String

    ''' <summary>
    ''' Has no Specified partner, so this enum is written on every serialization. If it is never
    ''' assigned, it holds the enum's zero value.
    ''' </summary>
    Private invoiceCategoryField As InvoiceCategoryType

    ''' <summary>
    ''' A Date that is never set holds #1/1/0001#. It stays out of the XML only because
    ''' invoiceIssueDateFieldSpecified defaults to False.
    ''' </summary>
    Private invoiceIssueDateField As Date

    ''' <summary>
    ''' While this is False, no invoiceIssueDate element is written, whatever invoiceIssueDateField
    ''' holds.
    ''' </summary>
    Private invoiceIssueDateFieldSpecified As Boolean

    Private invoiceDeliveryDateField As Date

    Private invoiceDeliveryDateFieldSpecified As Boolean

    ''' <summary>
    ''' The period start and end have separate flags. Nothing here requires both to be set together
    ''' or checks that start is not after end.
    ''' </summary>
    Private invoiceDeliveryPeriodStartField As Date

    Private invoiceDeliveryPeriodStartFieldSpecified As Boolean

    Private invoiceDeliveryPeriodEndField As Date

    Private invoiceDeliveryPeriodEndFieldSpecified As Boolean

    Private invoiceAccountingDeliveryDateField As Date

    Private invoiceAccountingDeliveryDateFieldSpecified As Boolean

    Private currencyCodeField As String

    ''' <summary>
    ''' Defaults to 0. With exchangeRateFieldSpecified False, no element is written. With the flag
    ''' True, a 0 is written as a real value.
    ''' </summary>
    Private exchangeRateField As Decimal

    Private exchangeRateFieldSpecified As Boolean

    ''' <summary>
    ''' The initial False matches the DefaultValue(False) on selfBillingIndicator. XmlSerializer
    ''' leaves out the element while the value equals that default. Reading XML without the element
    ''' therefore also yields False.
    ''' </summary>
    Private selfBillingIndicatorField As Boolean = False

    Private paymentMethodField As PaymentMethodType

    Private paymentMethodFieldSpecified As Boolean

    Private paymentDateField As Date

    Private paymentDateFieldSpecified As Boolean

    ''' <summary>
    ''' Uses the same default pairing as selfBillingIndicatorField, with DefaultValue(False) on
    ''' cashAccountingIndicator.
    ''' </summary>
    Private cashAccountingIndicatorField As Boolean = False

    Private invoiceAppearanceField As InvoiceAppearanceType

    Private electronicInvoiceHashField As String

    ''' <summary>
    ''' When this is Nothing or an empty array, no additionalInvoiceData elements are written.
    ''' </summary>
    Private additionalInvoiceDataField() As AdditionalDataType

    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set(ByVal value As String)
            Me.invoiceNumberField = value
            ' The event is raised on every set, even when the new value equals the old one. The
            ' string must match the property name exactly, or binding listeners will not connect
            ' the change to this property.
            RaisePropertyChanged("invoiceNumber")
        End Set
    End Property

    Public Property invoiceCategory() As InvoiceCategoryType
        Get
            Return Me.invoiceCategoryField
        End Get
        Set(ByVal value As InvoiceCategoryType)
            Me.invoiceCategoryField = value
            RaisePropertyChanged("invoiceCategory")
        End Set
    End Property

    ''' <summary>
    ''' The "date" data type writes only the calendar date, as yyyy-MM-dd, and reading yields
    ''' midnight. For example, 2018-07-01 14:30 is written as "2018-07-01" and comes back as
    ''' 2018-07-01 00:00.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property invoiceIssueDate() As Date
        Get
            Return Me.invoiceIssueDateField
        End Get
        Set(ByVal value As Date)
            Me.invoiceIssueDateField = value
            RaisePropertyChanged("invoiceIssueDate")
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. The serializer still finds it by name, because it
    ''' is the property name plus "Specified".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property invoiceIssueDateSpecified() As Boolean
        Get
            Return Me.invoiceIssueDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.invoiceIssueDateFieldSpecified = value
            RaisePropertyChanged("invoiceIssueDateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Follows the same date/flag pattern as invoiceIssueDate. Setting invoiceDeliveryDateSpecified
    ''' is the only way to get the element written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property invoiceDeliveryDate() As Date
        Get
            Return Me.invoiceDeliveryDateField
        End Get
        Set(ByVal value As Date)
            Me.invoiceDeliveryDateField = value
            RaisePropertyChanged("invoiceDeliveryDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property invoiceDeliveryDateSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.invoiceDeliveryDateFieldSpecified = value
            RaisePropertyChanged("invoiceDeliveryDateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' The start of the delivery period. It is written only with
    ''' invoiceDeliveryPeriodStartSpecified True, independently of the end.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property invoiceDeliveryPeriodStart() As Date
        Get
            Return Me.invoiceDeliveryPeriodStartField
        End Get
        Set(ByVal value As Date)
            Me.invoiceDeliveryPeriodStartField = value
            RaisePropertyChanged("invoiceDeliveryPeriodStart")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property invoiceDeliveryPeriodStartSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryPeriodStartFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.invoiceDeliveryPeriodStartFieldSpecified = value
            RaisePropertyChanged("invoiceDeliveryPeriodStartSpecified")
        End Set
    End Property

    ''' <summary>
    ''' The end of the delivery period. It has its own flag, so writing it alone, without a start,
    ''' is possible.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property invoiceDeliveryPeriodEnd() As Date
        Get
            Return Me.invoiceDeliveryPeriodEndField
        End Get
        Set(ByVal value As Date)
            Me.invoiceDeliveryPeriodEndField = value
            RaisePropertyChanged("invoiceDeliveryPeriodEnd")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property invoiceDeliveryPeriodEndSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryPeriodEndFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.invoiceDeliveryPeriodEndFieldSpecified = value
            RaisePropertyChanged("invoiceDeliveryPeriodEndSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Needs invoiceAccountingDeliveryDateSpecified True to appear in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property invoiceAccountingDeliveryDate() As Date
        Get
            Return Me.invoiceAccountingDeliveryDateField
        End Get
        Set(ByVal value As Date)
            Me.invoiceAccountingDeliveryDateField = value
            RaisePropertyChanged("invoiceAccountingDeliveryDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property invoiceAccountingDeliveryDateSpecified() As Boolean
        Get
            Return Me.invoiceAccountingDeliveryDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.invoiceAccountingDeliveryDateFieldSpecified = value
            RaisePropertyChanged("invoiceAccountingDeliveryDateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, with no length or code-list check.
    ''' </summary>
    Public Property currencyCode() As String
        Get
            Return Me.currencyCodeField
        End Get
        Set(ByVal value As String)
            Me.currencyCodeField = value
            RaisePropertyChanged("currencyCode")
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer writes Decimal in culture-invariant form. For example, 309.5 is written as
    ''' "309.5" whatever the machine's regional settings are.
    ''' </summary>
    Public Property exchangeRate() As Decimal
        Get
            Return Me.exchangeRateField
        End Get
        Set(ByVal value As Decimal)
            Me.exchangeRateField = value
            RaisePropertyChanged("exchangeRate")
        End Set
    End Property

    ''' <summary>
    ''' Reading sets this True when exchangeRate is present. Code that copies an invoice must copy
    ''' the flag as well, or the rate is lost on the next write.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property exchangeRateSpecified() As Boolean
        Get
            Return Me.exchangeRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.exchangeRateFieldSpecified = value
            RaisePropertyChanged("exchangeRateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' A True value is written, and False is left out because it equals this default.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(False)>
    Public Property selfBillingIndicator() As Boolean
        Get
            Return Me.selfBillingIndicatorField
        End Get
        Set(ByVal value As Boolean)
            Me.selfBillingIndicatorField = value
            RaisePropertyChanged("selfBillingIndicator")
        End Set
    End Property

    ''' <summary>
    ''' Unlike invoiceCategory, this enum is optional. It is written only while
    ''' paymentMethodSpecified is True.
    ''' </summary>
    Public Property paymentMethod() As PaymentMethodType
        Get
            Return Me.paymentMethodField
        End Get
        Set(ByVal value As PaymentMethodType)
            Me.paymentMethodField = value
            RaisePropertyChanged("paymentMethod")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property paymentMethodSpecified() As Boolean
        Get
            Return Me.paymentMethodFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paymentMethodFieldSpecified = value
            RaisePropertyChanged("paymentMethodSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Date-only element. The time of day is dropped on write, as with invoiceIssueDate.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property paymentDate() As Date
        Get
            Return Me.paymentDateField
        End Get
        Set(ByVal value As Date)
            Me.paymentDateField = value
            RaisePropertyChanged("paymentDate")
        End Set
    End Property

    ''' <summary>
    ''' Must be set True together with paymentDate for the payment date to reach the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property paymentDateSpecified() As Boolean
        Get
            Return Me.paymentDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paymentDateFieldSpecified = value
            RaisePropertyChanged("paymentDateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Omitted from the XML while False, because of the default declared here.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(False)>
    Public Property cashAccountingIndicator() As Boolean
        Get
            Return Me.cashAccountingIndicatorField
        End Get
        Set(ByVal value As Boolean)
            Me.cashAccountingIndicatorField = value
            RaisePropertyChanged("cashAccountingIndicator")
        End Set
    End Property

    ''' <summary>
    ''' Has no Specified flag, so it is written on every serialization, with the zero value if it
    ''' was never assigned.
    ''' </summary>
    Public Property invoiceAppearance() As InvoiceAppearanceType
        Get
            Return Me.invoiceAppearanceField
        End Get
        Set(ByVal value As InvoiceAppearanceType)
            Me.invoiceAppearanceField = value
            RaisePropertyChanged("invoiceAppearance")
        End Set
    End Property

    ''' <summary>
    ''' The string is carried through unchanged. Nothing in this class computes or checks the hash.
    ''' </summary>
    Public Property electronicInvoiceHash() As String
        Get
            Return Me.electronicInvoiceHashField
        End Get
        Set(ByVal value As String)
            Me.electronicInvoiceHashField = value
            RaisePropertyChanged("electronicInvoiceHash")
        End Set
    End Property

    ''' <summary>
    ''' Naming the element on an array property makes the serializer write each item as a sibling
    ''' element called additionalInvoiceData, with no wrapper element. The setter stores the array
    ''' reference, so later changes to its items raise no event here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("additionalInvoiceData")>
    Public Property additionalInvoiceData() As AdditionalDataType()
        Get
            Return Me.additionalInvoiceDataField
        End Get
        Set(ByVal value As AdditionalDataType())
            Me.additionalInvoiceDataField = value
            RaisePropertyChanged("additionalInvoiceData")
        End Set
    End Property

    ''' <summary>
    ''' The handler list starts empty and fills as listeners subscribe.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Protected, so a derived class can announce changes to its own properties through the same
    ''' event.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' VB's RaiseEvent does nothing when no handler is attached, so setters are harmless before
        ' anyone subscribes. Handlers run synchronously, inside the setter.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' A tax number split into three string parts. Each part is optional by being Nothing, and no digit
''' or length rule is enforced here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class TaxNumberType
    Implements System.ComponentModel.INotifyPropertyChanged

    Private taxpayerIdField As String

    Private vatCodeField As String

    Private countyCodeField As String

    ''' <summary>
    ''' Written as its own element when not Nothing.
    ''' </summary>
    Public Property taxpayerId() As String
        Get
            Return Me.taxpayerIdField
        End Get
        Set(ByVal value As String)
            Me.taxpayerIdField = value
            RaisePropertyChanged("taxpayerId")
        End Set
    End Property

    Public Property vatCode() As String
        Get
            Return Me.vatCodeField
        End Get
        Set(ByVal value As String)
            Me.vatCodeField = value
            RaisePropertyChanged("vatCode")
        End Set
    End Property

    Public Property countyCode() As String
        Get
            Return Me.countyCodeField
        End Get
        Set(ByVal value As String)
            Me.countyCodeField = value
            RaisePropertyChanged("countyCode")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' An address that holds exactly one of two shapes, chosen by the runtime type of Item.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class AddressType
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Typed Object, so under Option Strict On, code reading Item must test its type and cast
    ''' explicitly.
    ''' </summary>
    Private itemField As Object

    ''' <summary>
    ''' The two attributes map a runtime type to an element name: DetailedAddressType is written as
    ''' detailedAddress and SimpleAddressType as simpleAddress. Assigning any other type compiles
    ''' but makes serialization throw. Nothing writes neither element. On read, the element name
    ''' decides which type is created.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("detailedAddress", GetType(DetailedAddressType))>
    <System.Xml.Serialization.XmlElementAttribute("simpleAddress", GetType(SimpleAddressType))>
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Object)
            Me.itemField = value
            RaisePropertyChanged("Item")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' A structured address with separate parts for street, house number, building, staircase, floor,
''' door and lot number.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class DetailedAddressType
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A new instance starts with "HU". There is no DefaultValue attribute, so the value is written
    ''' unless it is set to Nothing. On read, the value stays "HU" when the countryCode element is
    ''' absent.
    ''' </summary>
    Private countryCodeField As String = "HU"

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

    Public Property countryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set(ByVal value As String)
            Me.countryCodeField = value
            RaisePropertyChanged("countryCode")
        End Set
    End Property

    Public Property region() As String
        Get
            Return Me.regionField
        End Get
        Set(ByVal value As String)
            Me.regionField = value
            RaisePropertyChanged("region")
        End Set
    End Property

    Public Property postalCode() As String
        Get
            Return Me.postalCodeField
        End Get
        Set(ByVal value As String)
            Me.postalCodeField = value
            RaisePropertyChanged("postalCode")
        End Set
    End Property

    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = value
            RaisePropertyChanged("city")
        End Set
    End Property

    Public Property streetName() As String
        Get
            Return Me.streetNameField
        End Get
        Set(ByVal value As String)
            Me.streetNameField = value
            RaisePropertyChanged("streetName")
        End Set
    End Property

    Public Property publicPlaceCategory() As String
        Get
            Return Me.publicPlaceCategoryField
        End Get
        Set(ByVal value As String)
            Me.publicPlaceCategoryField = value
            RaisePropertyChanged("publicPlaceCategory")
        End Set
    End Property

    ''' <summary>
    ''' Held as a String, so values with letters or separators pass through exactly as typed.
    ''' </summary>
    Public Property number() As String
        Get
            Return Me.numberField
        End Get
        Set(ByVal value As String)
            Me.numberField = value
            RaisePropertyChanged("number")
        End Set
    End Property

    Public Property building() As String
        Get
            Return Me.buildingField
        End Get
        Set(ByVal value As String)
            Me.buildingField = value
            RaisePropertyChanged("building")
        End Set
    End Property

    Public Property staircase() As String
        Get
            Return Me.staircaseField
        End Get
        Set(ByVal value As String)
            Me.staircaseField = value
            RaisePropertyChanged("staircase")
        End Set
    End Property

    Public Property floor() As String
        Get
            Return Me.floorField
        End Get
        Set(ByVal value As String)
            Me.floorField = value
            RaisePropertyChanged("floor")
        End Set
    End Property

    Public Property door() As String
        Get
            Return Me.doorField
        End Get
        Set(ByVal value As String)
            Me.doorField = value
            RaisePropertyChanged("door")
        End Set
    End Property

    ''' <summary>
    ''' Optional like the other parts: it is left out of the XML while Nothing.
    ''' </summary>
    Public Property lotNumber() As String
        Get
            Return Me.lotNumberField
        End Get
        Set(ByVal value As String)
            Me.lotNumberField = value
            RaisePropertyChanged("lotNumber")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' A short address form: country, region, postal code and city, with the rest of the address in
''' additionalAddressDetail as one string.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class SimpleAddressType
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Same "HU" starting value as in DetailedAddressType, with the same effect on write and read.
    ''' </summary>
    Private countryCodeField As String = "HU"

    Private regionField As String

    Private postalCodeField As String

    Private cityField As String

    Private additionalAddressDetailField As String

    Public Property countryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set(ByVal value As String)
            Me.countryCodeField = value
            RaisePropertyChanged("countryCode")
        End Set
    End Property

    Public Property region() As String
        Get
            Return Me.regionField
        End Get
        Set(ByVal value As String)
            Me.regionField = value
            RaisePropertyChanged("region")
        End Set
    End Property

    Public Property postalCode() As String
        Get
            Return Me.postalCodeField
        End Get
        Set(ByVal value As String)
            Me.postalCodeField = value
            RaisePropertyChanged("postalCode")
        End Set
    End Property

    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = value
            RaisePropertyChanged("city")
        End Set
    End Property

    ''' <summary>
    ''' Free text, stored and written unchanged.
    ''' </summary>
    Public Property additionalAddressDetail() As String
        Get
            Return Me.additionalAddressDetailField
        End Get
        Set(ByVal value As String)
            Me.additionalAddressDetailField = value
            RaisePropertyChanged("additionalAddressDetail")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' One name, description and value triple of strings, used as an item of
''' InvoiceDataType.additionalInvoiceData. Nothing checks for duplicate names across the array.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class AdditionalDataType
    Implements System.ComponentModel.INotifyPropertyChanged

    Private dataNameField As String

    Private dataDescriptionField As String

    Private dataValueField As String

    Public Property dataName() As String
        Get
            Return Me.dataNameField
        End Get
        Set(ByVal value As String)
            Me.dataNameField = value
            RaisePropertyChanged("dataName")
        End Set
    End Property

    Public Property dataDescription() As String
        Get
            Return Me.dataDescriptionField
        End Get
        Set(ByVal value As String)
            Me.dataDescriptionField = value
            RaisePropertyChanged("dataDescription")
        End Set
    End Property

    Public Property dataValue() As String
        Get
            Return Me.dataValueField
        End Get
        Set(ByVal value As String)
            Me.dataValueField = value
            RaisePropertyChanged("dataValue")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class


''' <summary>
''' Points at an invoice line by its number and states the operation applied to that line.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class LineModificationReferenceType
    Implements System.ComponentModel.INotifyPropertyChanged

    Private lineNumberReferenceField As String

    Private lineOperationField As LineOperationType

    ''' <summary>
    ''' The XML type is nonNegativeInteger, but the value is held as a String. Large numbers
    ''' therefore fit without overflow, and this class does no parsing or range check.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>
    Public Property lineNumberReference() As String
        Get
            Return Me.lineNumberReferenceField
        End Get
        Set(ByVal value As String)
            Me.lineNumberReferenceField = value
            RaisePropertyChanged("lineNumberReference")
        End Set
    End Property

    ''' <summary>
    ''' This enum has no Specified flag, so it is always written.
    ''' </summary>
    Public Property lineOperation() As LineOperationType
        Get
            Return Me.lineOperationField
        End Get
        Set(ByVal value As LineOperationType)
            Me.lineOperationField = value
            RaisePropertyChanged("lineOperation")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' A product code: a category plus one value that goes into one of two elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class ProductCodeType
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Written on every serialization, since there is no Specified flag.
    ''' </summary>
    Private productCodeCategoryField As ProductCodeCategoryType

    Private itemField As String

    Private itemElementNameField As ItemChoiceType

    Public Property productCodeCategory() As ProductCodeCategoryType
        Get
            Return Me.productCodeCategoryField
        End Get
        Set(ByVal value As ProductCodeCategoryType)
            Me.productCodeCategoryField = value
            RaisePropertyChanged("productCodeCategory")
        End Set
    End Property

    ''' <summary>
    ''' Both choices are strings, so the value's type cannot pick the element name. The serializer
    ''' reads ItemElementName to decide whether Item is written as productCodeOwnValue or
    ''' productCodeValue. On read, it sets ItemElementName from the element it found.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("productCodeOwnValue", GetType(String))>
    <System.Xml.Serialization.XmlElementAttribute("productCodeValue", GetType(String))>
    <System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>
    Public Property Item() As String
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As String)
            Me.itemField = value
            RaisePropertyChanged("Item")
        End Set
    End Property

    ''' <summary>
    ''' Ignored as an element of its own, because it only steers the name used for Item. Set it
    ''' together with Item, since a stale value writes Item under the wrong name.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ItemElementName() As ItemChoiceType
        Get
            Return Me.itemElementNameField
        End Get
        Set(ByVal value As ItemChoiceType)
            Me.itemElementNameField = value
            RaisePropertyChanged("ItemElementName")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' A discount with a description and an optional amount and rate. Each optional part is controlled
''' by its own flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class DiscountDataType
    Implements System.ComponentModel.INotifyPropertyChanged

    Private discountDescriptionField As String

    ''' <summary>
    ''' Written only while discountValueSpecified is True.
    ''' </summary>
    Private discountValueField As Decimal

    Private discountValueFieldSpecified As Boolean

    ''' <summary>
    ''' Independent of discountValue. For example, a value of 500 and a rate of 0.1 can both be
    ''' flagged and written, because nothing here checks that they agree.
    ''' </summary>
    Private discountRateField As Decimal

    Private discountRateFieldSpecified As Boolean

    Public Property discountDescription() As String
        Get
            Return Me.discountDescriptionField
        End Get
        Set(ByVal value As String)
            Me.discountDescriptionField = value
            RaisePropertyChanged("discountDescription")
        End Set
    End Property

    Public Property discountValue() As Decimal
        Get
            Return Me.discountValueField
        End Get
        Set(ByVal value As Decimal)
            Me.discountValueField = value
            RaisePropertyChanged("discountValue")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property discountValueSpecified() As Boolean
        Get
            Return Me.discountValueFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.discountValueFieldSpecified = value
            RaisePropertyChanged("discountValueSpecified")
        End Set
    End Property

    Public Property discountRate() As Decimal
        Get
            Return Me.discountRateField
        End Get
        Set(ByVal value As Decimal)
            Me.discountRateField = value
            RaisePropertyChanged("discountRate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property discountRateSpecified() As Boolean
        Get
            Return Me.discountRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.discountRateFieldSpecified = value
            RaisePropertyChanged("discountRateSpecified")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' Line-level data for aggregate invoices: an optional exchange rate and a delivery date.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")> _
<System.SerializableAttribute()>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>
Public Class AggregateInvoiceLineDataType
    Implements System.ComponentModel.INotifyPropertyChanged

    Private lineExchangeRateField As Decimal

    ''' <summary>
    ''' Has the same role as exchangeRateFieldSpecified on the invoice header, but for a single
    ''' line.
    ''' </summary>
    Private lineExchangeRateFieldSpecified As Boolean

    ''' <summary>
    ''' Has no Specified partner, so the element is written on every serialization. If it is never
    ''' assigned, it is written as "0001-01-01".
    ''' </summary>
    Private lineDeliveryDateField As Date

    Public Property lineExchangeRate() As Decimal
        Get
            Return Me.lineExchangeRateField
        End Get
        Set(ByVal value As Decimal)
            Me.lineExchangeRateField = value
            RaisePropertyChanged("lineExchangeRate")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property lineExchangeRateSpecified() As Boolean
        Get
            Return Me.lineExchangeRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lineExchangeRateFieldSpecified = value
            RaisePropertyChanged("lineExchangeRateSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Date-only. The time of day is dropped when the element is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property lineDeliveryDate() As Date
        Get
            Return Me.lineDeliveryDateField
        End Get
        Set(ByVal value As Date)
            Me.lineDeliveryDateField = value
            RaisePropertyChanged("lineDeliveryDate")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
