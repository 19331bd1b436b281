' Plain data classes that XmlSerializer maps to and from invoice-line and invoice-summary XML
' elements in one shared namespace; they hold no logic beyond field-backed properties. Larger
' types nest smaller ones. A per-line amount group holds net, VAT rate, VAT and gross parts, a
' summary holds a repeated per-rate breakdown, and a transport-mean record holds one of three
' vehicle shapes. Optional numbers pair a value with a Boolean ...Specified flag that the caller
' must set before serializing. Choice elements pick their element name from either the runtime
' type of Item or a matching ItemElementName selector. The serializer writes elements in property
' declaration order, so reordering properties changes the XML produced.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


''' <summary>
''' Holds one named extra value as three text elements. The shared attribute stack allows binary
''' serialization, makes the debugger skip the accessors and places the XML type in the data
''' namespace. A property left Nothing is omitted on write, and an absent element stays Nothing on
''' read.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class AdditionalDataType
    
    Private dataNameField As String
    
    Private dataDescriptionField As String
    
    Private dataValueField As String
    
    ''' <summary>
    ''' Declared first, so the serializer writes dataName ahead of dataDescription and dataValue;
    ''' keep this order when adding members.
    ''' </summary>
    Public Property dataName() As String
        Get
            Return Me.dataNameField
        End Get
        Set
            Me.dataNameField = value
        End Set
    End Property
    
    Public Property dataDescription() As String
        Get
            Return Me.dataDescriptionField
        End Get
        Set
            Me.dataDescriptionField = value
        End Set
    End Property
    
    Public Property dataValue() As String
        Get
            Return Me.dataValueField
        End Get
        Set
            Me.dataValueField = value
        End Set
    End Property
End Class

''' <summary>
''' Points a modification at an existing line by number and names the operation. The operation is a
''' value with no Specified flag, so it is written even when never set, at its zero value. A Nothing
''' reference is left out.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineModificationReferenceType
    
    ''' <summary>
    ''' Kept as text, so the digits are not bound to any .NET integer range.
    ''' </summary>
    Private lineNumberReferenceField As String
    
    Private lineOperationField As LineOperationType
    
    ''' <summary>
    ''' The DataType ties the element to the XML Schema nonNegativeInteger type, while the property
    ''' remains a String.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property lineNumberReference() As String
        Get
            Return Me.lineNumberReferenceField
        End Get
        Set
            Me.lineNumberReferenceField = value
        End Set
    End Property
    
    Public Property lineOperation() As LineOperationType
        Get
            Return Me.lineOperationField
        End Get
        Set
            Me.lineOperationField = value
        End Set
    End Property
End Class

''' <summary>
''' Carries a product code under a category. The code text goes out as either productCodeOwnValue or
''' productCodeValue.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class ProductCodeType
    
    Private productCodeCategoryField As ProductCodeCategoryType
    
    ''' <summary>
    ''' Both allowed element names map to String, so the stored text alone cannot say which element
    ''' it came from; itemElementNameField carries that.
    ''' </summary>
    Private itemField As String
    
    Private itemElementNameField As ItemChoiceType
    
    Public Property productCodeCategory() As ProductCodeCategoryType
        Get
            Return Me.productCodeCategoryField
        End Get
        Set
            Me.productCodeCategoryField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set ItemElementName whenever Item is set: the selector, not the text, decides which of the
    ''' two names is written. On reading, the serializer fills both from whichever element it finds.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("productCodeOwnValue", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("productCodeValue", GetType(String)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
    Public Property Item() As String
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Ignored as an XML element itself; it only steers Item's element name. If it is left at its
    ''' zero value, the name that value maps to is written even when the other was meant.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementName() As ItemChoiceType
        Get
            Return Me.itemElementNameField
        End Get
        Set
            Me.itemElementNameField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes a discount by text, an amount and a rate. The amount and the rate are each optional,
''' each has its own Specified flag, and either, both or neither may appear.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class DiscountDataType
    
    Private discountDescriptionField As String
    
    ''' <summary>
    ''' A Decimal cannot be Nothing, so without the companion flag below the serializer could not
    ''' tell an amount of 0 from no amount at all.
    ''' </summary>
    Private discountValueField As Decimal
    
    Private discountValueFieldSpecified As Boolean
    
    Private discountRateField As Decimal
    
    Private discountRateFieldSpecified As Boolean
    
    Public Property discountDescription() As String
        Get
            Return Me.discountDescriptionField
        End Get
        Set
            Me.discountDescriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Assigning here does not raise discountValueSpecified. After discountValue = 5 alone, no
    ''' discountValue element is written until discountValueSpecified is also set True.
    ''' </summary>
    Public Property discountValue() As Decimal
        Get
            Return Me.discountValueField
        End Get
        Set
            Me.discountValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' On reading, the serializer sets this True only when the element was present, so check it
    ''' before trusting discountValue; a False flag with discountValue 0 means absent, not zero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property discountValueSpecified() As Boolean
        Get
            Return Me.discountValueFieldSpecified
        End Get
        Set
            Me.discountValueFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of discountValue; only discountRateSpecified decides whether this is written.
    ''' </summary>
    Public Property discountRate() As Decimal
        Get
            Return Me.discountRateField
        End Get
        Set
            Me.discountRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property discountRateSpecified() As Boolean
        Get
            Return Me.discountRateFieldSpecified
        End Get
        Set
            Me.discountRateFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Adds an optional line exchange rate and a delivery date to a line.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class AggregateInvoiceLineDataType
    
    Private lineExchangeRateField As Decimal
    
    Private lineExchangeRateFieldSpecified As Boolean
    
    ''' <summary>
    ''' A Date is never Nothing, so the delivery date is always written. Left unset, it goes out as
    ''' the earliest Date value.
    ''' </summary>
    Private lineDeliveryDateField As Date
    
    Public Property lineExchangeRate() As Decimal
        Get
            Return Me.lineExchangeRateField
        End Get
        Set
            Me.lineExchangeRateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be True for lineExchangeRate to appear. A rate of 1.25 with this False writes nothing
    ''' and reads back as 0 with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineExchangeRateSpecified() As Boolean
        Get
            Return Me.lineExchangeRateFieldSpecified
        End Get
        Set
            Me.lineExchangeRateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The date DataType drops the time of day. A value carrying a clock time writes only its
    ''' calendar date and reads back at midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property lineDeliveryDate() As Date
        Get
            Return Me.lineDeliveryDateField
        End Get
        Set
            Me.lineDeliveryDateField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes a new means of transport by brand, serial number, engine number and first entry into
''' service, plus at most one shape object in Item.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class NewTransportMeanType
    
    Private brandField As String
    
    Private serialNumField As String
    
    Private engineNumField As String
    
    ''' <summary>
    ''' Always written because Date has no Nothing, and, as with lineDeliveryDate, only the date
    ''' part survives.
    ''' </summary>
    Private firstEntryIntoServiceField As Date
    
    ''' <summary>
    ''' Typed Object so one slot can hold any of the three shape classes; a Nothing value writes no
    ''' shape element.
    ''' </summary>
    Private itemField As Object
    
    Public Property brand() As String
        Get
            Return Me.brandField
        End Get
        Set
            Me.brandField = value
        End Set
    End Property
    
    Public Property serialNum() As String
        Get
            Return Me.serialNumField
        End Get
        Set
            Me.serialNumField = value
        End Set
    End Property
    
    Public Property engineNum() As String
        Get
            Return Me.engineNumField
        End Get
        Set
            Me.engineNumField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property firstEntryIntoService() As Date
        Get
            Return Me.firstEntryIntoServiceField
        End Get
        Set
            Me.firstEntryIntoServiceField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each allowed type is distinct, so the serializer takes the element name aircraft, vehicle or
    ''' vessel from the runtime type alone and no selector is needed. An instance of any other type
    ''' makes serialization fail. After reading, a TypeOf test tells which shape arrived.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("aircraft", GetType(AircraftType)),  _
     System.Xml.Serialization.XmlElementAttribute("vehicle", GetType(VehicleType)),  _
     System.Xml.Serialization.XmlElementAttribute("vessel", GetType(VesselType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
End Class

''' <summary>
''' Records one purchase by place, date, vehicle registration and an optional quantity.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class DieselOilPurchaseType
    
    ''' <summary>
    ''' A Nothing address writes no purchaseLocation element, while purchaseDate, a Date, is written
    ''' regardless.
    ''' </summary>
    Private purchaseLocationField As SimpleAddressType
    
    Private purchaseDateField As Date
    
    Private vehicleRegistrationNumberField As String
    
    Private dieselOilQuantityField As Decimal
    
    ''' <summary>
    ''' Must be set True for dieselOilQuantity to be written; reading sets it only when the element
    ''' was present.
    ''' </summary>
    Private dieselOilQuantityFieldSpecified As Boolean
    
    Public Property purchaseLocation() As SimpleAddressType
        Get
            Return Me.purchaseLocationField
        End Get
        Set
            Me.purchaseLocationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property purchaseDate() As Date
        Get
            Return Me.purchaseDateField
        End Get
        Set
            Me.purchaseDateField = value
        End Set
    End Property
    
    Public Property vehicleRegistrationNumber() As String
        Get
            Return Me.vehicleRegistrationNumberField
        End Get
        Set
            Me.vehicleRegistrationNumberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting a quantity, for example 40, has no effect on the output until
    ''' dieselOilQuantitySpecified is True.
    ''' </summary>
    Public Property dieselOilQuantity() As Decimal
        Get
            Return Me.dieselOilQuantityField
        End Get
        Set
            Me.dieselOilQuantityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dieselOilQuantitySpecified() As Boolean
        Get
            Return Me.dieselOilQuantityFieldSpecified
        End Get
        Set
            Me.dieselOilQuantityFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps a choice between a customer declaration and product-fee takeover data, told apart by
''' runtime type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class ProductFeeClauseType
    
    Private itemField As Object
    
    ''' <summary>
    ''' The slot holds one object, so a clause carries either a customerDeclaration or a
    ''' productFeeTakeoverData element, never both. Any other type fails at serialization, and
    ''' Nothing writes neither element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("customerDeclaration", GetType(CustomerDeclarationType)),  _
     System.Xml.Serialization.XmlElementAttribute("productFeeTakeoverData", GetType(ProductFeeTakeoverDataType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds a fee's code, quantity, measuring unit, rate and amount. The three Decimal values have no
''' Specified flag, so each is always written, as 0 when never set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class ProductFeeDataType
    
    ''' <summary>
    ''' Reuses ProductCodeType, so its rule of setting Item and ItemElementName together applies
    ''' here as well.
    ''' </summary>
    Private productFeeCodeField As ProductCodeType
    
    Private productFeeQuantityField As Decimal
    
    Private productFeeMeasuringUnitField As ProductFeeMeasuringUnitType
    
    Private productFeeRateField As Decimal
    
    ''' <summary>
    ''' No code here derives this from quantity and rate. A quantity of 10 and a rate of 3 leave the
    ''' amount at whatever the caller assigns, 0 if nothing.
    ''' </summary>
    Private productFeeAmountField As Decimal
    
    Public Property productFeeCode() As ProductCodeType
        Get
            Return Me.productFeeCodeField
        End Get
        Set
            Me.productFeeCodeField = value
        End Set
    End Property
    
    Public Property productFeeQuantity() As Decimal
        Get
            Return Me.productFeeQuantityField
        End Get
        Set
            Me.productFeeQuantityField = value
        End Set
    End Property
    
    Public Property productFeeMeasuringUnit() As ProductFeeMeasuringUnitType
        Get
            Return Me.productFeeMeasuringUnitField
        End Get
        Set
            Me.productFeeMeasuringUnitField = value
        End Set
    End Property
    
    Public Property productFeeRate() As Decimal
        Get
            Return Me.productFeeRateField
        End Get
        Set
            Me.productFeeRateField = value
        End Set
    End Property
    
    Public Property productFeeAmount() As Decimal
        Get
            Return Me.productFeeAmountField
        End Get
        Set
            Me.productFeeAmountField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups a normal line's amounts as four nested objects: net, VAT rate, VAT and gross. Each is
''' omitted from the XML when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineAmountsNormalType
    
    Private lineNetAmountDataField As LineNetAmountDataType
    
    ''' <summary>
    ''' Shares VatRateType with SummaryByVatRateType, so line rates and summary rates follow the
    ''' same choice rules.
    ''' </summary>
    Private lineVatRateField As VatRateType
    
    ''' <summary>
    ''' Nothing ties this VAT amount to lineNetAmountData and lineVatRate; all three are assigned
    ''' separately.
    ''' </summary>
    Private lineVatDataField As LineVatDataType
    
    Private lineGrossAmountDataField As LineGrossAmountDataType
    
    Public Property lineNetAmountData() As LineNetAmountDataType
        Get
            Return Me.lineNetAmountDataField
        End Get
        Set
            Me.lineNetAmountDataField = value
        End Set
    End Property
    
    Public Property lineVatRate() As VatRateType
        Get
            Return Me.lineVatRateField
        End Get
        Set
            Me.lineVatRateField = value
        End Set
    End Property
    
    Public Property lineVatData() As LineVatDataType
        Get
            Return Me.lineVatDataField
        End Get
        Set
            Me.lineVatDataField = value
        End Set
    End Property
    
    Public Property lineGrossAmountData() As LineGrossAmountDataType
        Get
            Return Me.lineGrossAmountDataField
        End Get
        Set
            Me.lineGrossAmountDataField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs a line's net amount with its HUF counterpart. Both are Decimals written on every
''' serialization, and no code here converts one into the other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineNetAmountDataType
    
    Private lineNetAmountField As Decimal
    
    Private lineNetAmountHUFField As Decimal
    
    Public Property lineNetAmount() As Decimal
        Get
            Return Me.lineNetAmountField
        End Get
        Set
            Me.lineNetAmountField = value
        End Set
    End Property
    
    Public Property lineNetAmountHUF() As Decimal
        Get
            Return Me.lineNetAmountHUFField
        End Get
        Set
            Me.lineNetAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' Expresses a VAT rate as one of six alternatives: a Decimal percentage, an exemption text, or one
''' of four Boolean markers.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class VatRateType
    
    ''' <summary>
    ''' Typed Object because the alternatives carry Boolean, String or Decimal values.
    ''' </summary>
    Private itemField As Object
    
    ''' <summary>
    ''' Records which of the six element names Item belongs to; it is needed because the type of
    ''' Item cannot identify it alone.
    ''' </summary>
    Private itemElementNameField As ItemChoiceType1
    
    ''' <summary>
    ''' Four alternatives share Boolean, so the runtime type cannot pick the element and
    ''' ItemElementName decides. Item = 5D with the selector on vatPercentage writes that element.
    ''' Item = True needs the selector on one of the four Boolean names, and a selector whose type
    ''' does not match Item makes serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("marginSchemeNoVat", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("marginSchemeVat", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("vatDomesticReverseCharge", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("vatExemption", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("vatOutOfScope", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("vatPercentage", GetType(Decimal)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
    
    ''' <summary>
    ''' On reading, the serializer sets this to the element it found. Switch on it rather than on
    ''' the type of Item to learn which alternative arrived, since a True could come from any of
    ''' four elements.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementName() As ItemChoiceType1
        Get
            Return Me.itemElementNameField
        End Get
        Set
            Me.itemElementNameField = value
        End Set
    End Property
End Class

''' <summary>
''' A line's VAT amount with its HUF counterpart. Both are always written, and no code here computes
''' either from the net amount or the rate.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineVatDataType
    
    Private lineVatAmountField As Decimal
    
    Private lineVatAmountHUFField As Decimal
    
    Public Property lineVatAmount() As Decimal
        Get
            Return Me.lineVatAmountField
        End Get
        Set
            Me.lineVatAmountField = value
        End Set
    End Property
    
    Public Property lineVatAmountHUF() As Decimal
        Get
            Return Me.lineVatAmountHUFField
        End Get
        Set
            Me.lineVatAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' A line's gross amount with its HUF counterpart, written every time. No code here checks it
''' against net plus VAT.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineGrossAmountDataType
    
    Private lineGrossAmountNormalField As Decimal
    
    Private lineGrossAmountNormalHUFField As Decimal
    
    Public Property lineGrossAmountNormal() As Decimal
        Get
            Return Me.lineGrossAmountNormalField
        End Get
        Set
            Me.lineGrossAmountNormalField = value
        End Set
    End Property
    
    Public Property lineGrossAmountNormalHUF() As Decimal
        Get
            Return Me.lineGrossAmountNormalHUFField
        End Get
        Set
            Me.lineGrossAmountNormalHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' Amounts for a simplified line: an optional VAT content figure, plus a gross amount and its HUF
''' counterpart that are always written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineAmountsSimplifiedType
    
    Private lineVatContentField As Decimal
    
    ''' <summary>
    ''' Set True to emit lineVatContent; reading sets it only when that element was present, so a 0
    ''' with this False means absent.
    ''' </summary>
    Private lineVatContentFieldSpecified As Boolean
    
    Private lineGrossAmountSimplifiedField As Decimal
    
    Private lineGrossAmountSimplifiedHUFField As Decimal
    
    Public Property lineVatContent() As Decimal
        Get
            Return Me.lineVatContentField
        End Get
        Set
            Me.lineVatContentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineVatContentSpecified() As Boolean
        Get
            Return Me.lineVatContentFieldSpecified
        End Get
        Set
            Me.lineVatContentFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Held apart from lineVatContent; nothing here derives one from the other.
    ''' </summary>
    Public Property lineGrossAmountSimplified() As Decimal
        Get
            Return Me.lineGrossAmountSimplifiedField
        End Get
        Set
            Me.lineGrossAmountSimplifiedField = value
        End Set
    End Property
    
    Public Property lineGrossAmountSimplifiedHUF() As Decimal
        Get
            Return Me.lineGrossAmountSimplifiedHUFField
        End Get
        Set
            Me.lineGrossAmountSimplifiedHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' One of the three shapes NewTransportMeanType.Item accepts, written as the aircraft element.
''' Every member is a value type, so each is written even when unset.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class AircraftType
    
    Private takeOffWeightField As Decimal
    
    ''' <summary>
    ''' The explicit False only restates the Boolean default. Without a DefaultValue attribute the
    ''' serializer still writes airCargo, as false, when it was never changed.
    ''' </summary>
    Private airCargoField As Boolean = false
    
    Private operationHoursField As Decimal
    
    Public Property takeOffWeight() As Decimal
        Get
            Return Me.takeOffWeightField
        End Get
        Set
            Me.takeOffWeightField = value
        End Set
    End Property
    
    Public Property airCargo() As Boolean
        Get
            Return Me.airCargoField
        End Get
        Set
            Me.airCargoField = value
        End Set
    End Property
    
    Public Property operationHours() As Decimal
        Get
            Return Me.operationHoursField
        End Get
        Set
            Me.operationHoursField = value
        End Set
    End Property
End Class

''' <summary>
''' The vehicle shape for NewTransportMeanType.Item. Its three Decimal measures have no Specified
''' flags, so each is written as 0 if never set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class VehicleType
    
    Private engineCapacityField As Decimal
    
    Private enginePowerField As Decimal
    
    Private kmsField As Decimal
    
    Public Property engineCapacity() As Decimal
        Get
            Return Me.engineCapacityField
        End Get
        Set
            Me.engineCapacityField = value
        End Set
    End Property
    
    Public Property enginePower() As Decimal
        Get
            Return Me.enginePowerField
        End Get
        Set
            Me.enginePowerField = value
        End Set
    End Property
    
    Public Property kms() As Decimal
        Get
            Return Me.kmsField
        End Get
        Set
            Me.kmsField = value
        End Set
    End Property
End Class

''' <summary>
''' The vessel shape for NewTransportMeanType.Item, with two Decimal measures and a Boolean flag,
''' all written on every serialization.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class VesselType
    
    Private lengthField As Decimal
    
    ''' <summary>
    ''' Like airCargo, this initializer repeats the default and does not keep a false value out of
    ''' the XML.
    ''' </summary>
    Private activityReferredField As Boolean = false
    
    Private sailedHoursField As Decimal
    
    Public Property length() As Decimal
        Get
            Return Me.lengthField
        End Get
        Set
            Me.lengthField = value
        End Set
    End Property
    
    Public Property activityReferred() As Boolean
        Get
            Return Me.activityReferredField
        End Get
        Set
            Me.activityReferredField = value
        End Set
    End Property
    
    Public Property sailedHours() As Decimal
        Get
            Return Me.sailedHoursField
        End Get
        Set
            Me.sailedHoursField = value
        End Set
    End Property
End Class

''' <summary>
''' One of the two shapes ProductFeeClauseType.Item accepts: a product stream and an optional fee
''' weight.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class CustomerDeclarationType
    
    Private productStreamField As ProductStreamType
    
    Private productFeeWeightField As Decimal
    
    ''' <summary>
    ''' Must be True for productFeeWeight to be written; reading sets it only when that element was
    ''' present.
    ''' </summary>
    Private productFeeWeightFieldSpecified As Boolean
    
    Public Property productStream() As ProductStreamType
        Get
            Return Me.productStreamField
        End Get
        Set
            Me.productStreamField = value
        End Set
    End Property
    
    Public Property productFeeWeight() As Decimal
        Get
            Return Me.productFeeWeightField
        End Get
        Set
            Me.productFeeWeightField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property productFeeWeightSpecified() As Boolean
        Get
            Return Me.productFeeWeightFieldSpecified
        End Get
        Set
            Me.productFeeWeightFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The other shape for ProductFeeClauseType.Item: a takeover reason and an optional takeover
''' amount.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class ProductFeeTakeoverDataType
    
    Private takeoverReasonField As TakeoverType
    
    Private takeoverAmountField As Decimal
    
    ''' <summary>
    ''' Controls whether takeoverAmount is written; leaving it False drops the amount even if a
    ''' nonzero value was assigned.
    ''' </summary>
    Private takeoverAmountFieldSpecified As Boolean
    
    Public Property takeoverReason() As TakeoverType
        Get
            Return Me.takeoverReasonField
        End Get
        Set
            Me.takeoverReasonField = value
        End Set
    End Property
    
    Public Property takeoverAmount() As Decimal
        Get
            Return Me.takeoverAmountField
        End Get
        Set
            Me.takeoverAmountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property takeoverAmountSpecified() As Boolean
        Get
            Return Me.takeoverAmountFieldSpecified
        End Get
        Set
            Me.takeoverAmountFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Identifies an evidence document by number and date, and the obligated party by name, address and
''' tax number. The reference-typed members are left out when Nothing, while the Date is always
''' written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class PaymentEvidenceDocumentDataType
    
    Private evidenceDocumentNoField As String
    
    Private evidenceDocumentDateField As Date
    
    Private obligatedNameField As String
    
    Private obligatedAddressField As AddressType
    
    Private obligatedTaxNumberField As TaxNumberType
    
    Public Property evidenceDocumentNo() As String
        Get
            Return Me.evidenceDocumentNoField
        End Get
        Set
            Me.evidenceDocumentNoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Only the calendar date is written; any time of day on the assigned value is dropped.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property evidenceDocumentDate() As Date
        Get
            Return Me.evidenceDocumentDateField
        End Get
        Set
            Me.evidenceDocumentDateField = value
        End Set
    End Property
    
    Public Property obligatedName() As String
        Get
            Return Me.obligatedNameField
        End Get
        Set
            Me.obligatedNameField = value
        End Set
    End Property
    
    Public Property obligatedAddress() As AddressType
        Get
            Return Me.obligatedAddressField
        End Get
        Set
            Me.obligatedAddressField = value
        End Set
    End Property
    
    Public Property obligatedTaxNumber() As TaxNumberType
        Get
            Return Me.obligatedTaxNumberField
        End Get
        Set
            Me.obligatedTaxNumberField = value
        End Set
    End Property
End Class

''' <summary>
''' The invoice-level gross total with its HUF counterpart. Both are written on every serialization
''' and set by the caller, not computed here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SummaryGrossDataType
    
    Private invoiceGrossAmountField As Decimal
    
    Private invoiceGrossAmountHUFField As Decimal
    
    Public Property invoiceGrossAmount() As Decimal
        Get
            Return Me.invoiceGrossAmountField
        End Get
        Set
            Me.invoiceGrossAmountField = value
        End Set
    End Property
    
    Public Property invoiceGrossAmountHUF() As Decimal
        Get
            Return Me.invoiceGrossAmountHUFField
        End Get
        Set
            Me.invoiceGrossAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' Invoice-level totals for a normal invoice: a per-rate breakdown array plus net and VAT totals,
''' each with a HUF counterpart.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SummaryNormalType
    
    ''' <summary>
    ''' A plain array, so adding a rate row means building a larger array and assigning it back
    ''' through the property.
    ''' </summary>
    Private summaryByVatRateField() As SummaryByVatRateType
    
    Private invoiceNetAmountField As Decimal
    
    Private invoiceNetAmountHUFField As Decimal
    
    Private invoiceVatAmountField As Decimal
    
    Private invoiceVatAmountHUFField As Decimal
    
    ''' <summary>
    ''' XmlElementAttribute on an array writes each entry as its own summaryByVatRate element
    ''' directly inside the summary, with no wrapper. A Nothing or empty array writes none. Reading
    ''' builds an array sized to the entries found.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("summaryByVatRate")>  _
    Public Property summaryByVatRate() As SummaryByVatRateType()
        Get
            Return Me.summaryByVatRateField
        End Get
        Set
            Me.summaryByVatRateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored independently of the rows: breakdown rows with net amounts of 100 and 50 do not make
    ''' this 150 unless the caller sets it.
    ''' </summary>
    Public Property invoiceNetAmount() As Decimal
        Get
            Return Me.invoiceNetAmountField
        End Get
        Set
            Me.invoiceNetAmountField = value
        End Set
    End Property
    
    Public Property invoiceNetAmountHUF() As Decimal
        Get
            Return Me.invoiceNetAmountHUFField
        End Get
        Set
            Me.invoiceNetAmountHUFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like invoiceNetAmount, assigned directly and not summed from the VAT data of the breakdown
    ''' rows.
    ''' </summary>
    Public Property invoiceVatAmount() As Decimal
        Get
            Return Me.invoiceVatAmountField
        End Get
        Set
            Me.invoiceVatAmountField = value
        End Set
    End Property
    
    Public Property invoiceVatAmountHUF() As Decimal
        Get
            Return Me.invoiceVatAmountHUFField
        End Get
        Set
            Me.invoiceVatAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' One row of the per-rate breakdown: a rate plus its net, VAT and gross data. Each nested object
''' is omitted when Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SummaryByVatRateType
    
    ''' <summary>
    ''' The same choice type a line uses, so setting Item and ItemElementName together applies here
    ''' too.
    ''' </summary>
    Private vatRateField As VatRateType
    
    Private vatRateNetDataField As VatRateNetDataType
    
    Private vatRateVatDataField As VatRateVatDataType
    
    Private vatRateGrossDataField As VatRateGrossDataType
    
    Public Property vatRate() As VatRateType
        Get
            Return Me.vatRateField
        End Get
        Set
            Me.vatRateField = value
        End Set
    End Property
    
    Public Property vatRateNetData() As VatRateNetDataType
        Get
            Return Me.vatRateNetDataField
        End Get
        Set
            Me.vatRateNetDataField = value
        End Set
    End Property
    
    Public Property vatRateVatData() As VatRateVatDataType
        Get
            Return Me.vatRateVatDataField
        End Get
        Set
            Me.vatRateVatDataField = value
        End Set
    End Property
    
    Public Property vatRateGrossData() As VatRateGrossDataType
        Get
            Return Me.vatRateGrossDataField
        End Get
        Set
            Me.vatRateGrossDataField = value
        End Set
    End Property
End Class

''' <summary>
''' Net total for one rate row with its HUF counterpart; both are always written as Decimals.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class VatRateNetDataType
    
    Private vatRateNetAmountField As Decimal
    
    Private vatRateNetAmountHUFField As Decimal
    
    Public Property vatRateNetAmount() As Decimal
        Get
            Return Me.vatRateNetAmountField
        End Get
        Set
            Me.vatRateNetAmountField = value
        End Set
    End Property
    
    Public Property vatRateNetAmountHUF() As Decimal
        Get
            Return Me.vatRateNetAmountHUFField
        End Get
        Set
            Me.vatRateNetAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' VAT total for one rate row with its HUF counterpart; nothing here derives it from the net data
''' or the rate.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class VatRateVatDataType
    
    Private vatRateVatAmountField As Decimal
    
    Private vatRateVatAmountHUFField As Decimal
    
    Public Property vatRateVatAmount() As Decimal
        Get
            Return Me.vatRateVatAmountField
        End Get
        Set
            Me.vatRateVatAmountField = value
        End Set
    End Property
    
    Public Property vatRateVatAmountHUF() As Decimal
        Get
            Return Me.vatRateVatAmountHUFField
        End Get
        Set
            Me.vatRateVatAmountHUFField = value
        End Set
    End Property
End Class

''' <summary>
''' Gross total for one rate row with its HUF counterpart, written on every serialization and
''' assigned by the caller.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class VatRateGrossDataType
    
    Private vatRateGrossAmountField As Decimal
    
    Private vatRateGrossAmountHUFField As Decimal
    
    Public Property vatRateGrossAmount() As Decimal
        Get
            Return Me.vatRateGrossAmountField
        End Get
        Set
            Me.vatRateGrossAmountField = value
        End Set
    End Property
    
    Public Property vatRateGrossAmountHUF() As Decimal
        Get
            Return Me.vatRateGrossAmountHUFField
        End Get
        Set
            Me.vatRateGrossAmountHUFField = value
        End Set
    End Property
End Class
