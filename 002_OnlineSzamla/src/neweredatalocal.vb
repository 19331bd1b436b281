' Defines the data classes for invoice line details. They cover new vehicles, vessels and
' aircraft, diesel oil purchases, product fees and their clauses, normal and simplified line
' amounts, and the VAT rate choice. XmlSerializer reads and writes them as elements of the type
' namespace. Each property stores its value in a private backing field, and each setter then calls
' its class's own RaisePropertyChanged, so listeners hear about every assignment, including ones
' that do not change the value. Optional numeric elements are paired with an XmlIgnore'd Specified
' flag that the caller sets separately. Object-typed Item properties hold one of several element
' types, picked by runtime type or, in VatRateType, by ItemElementName.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization


''' <summary>
''' Groups three identifying values for a new means of transport with one type-specific detail
''' object in Item. The setters accept any value, including Nothing for the strings, without checks.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class NewTransportMeanType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private brandField As String
    
    Private serialNumField As String
    
    Private engineNumField As String
    
    ''' <summary>
    ''' A Date field starts at Date.MinValue, and it has no Specified flag, so the element is
    ''' written even if the property was never assigned.
    ''' </summary>
    Private firstEntryIntoServiceField As Date
    
    ''' <summary>
    ''' Holds a VehicleType, VesselType or AircraftType instance, or Nothing, as allowed by the
    ''' mappings on Item.
    ''' </summary>
    Private itemField As Object
    
    Public Property brand() As String
        Get
            Return Me.brandField
        End Get
        Set
            Me.brandField = value
            Me.RaisePropertyChanged("brand")
        End Set
    End Property
    
    Public Property serialNum() As String
        Get
            Return Me.serialNumField
        End Get
        Set
            Me.serialNumField = value
            Me.RaisePropertyChanged("serialNum")
        End Set
    End Property
    
    Public Property engineNum() As String
        Get
            Return Me.engineNumField
        End Get
        Set
            Me.engineNumField = value
            Me.RaisePropertyChanged("engineNum")
        End Set
    End Property
    
    ''' <summary>
    ''' DataType "date" writes only the calendar day, so any time of day on the value is dropped on
    ''' write, and a read gives a Date at midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property firstEntryIntoService() As Date
        Get
            Return Me.firstEntryIntoServiceField
        End Get
        Set
            Me.firstEntryIntoServiceField = value
            Me.RaisePropertyChanged("firstEntryIntoService")
        End Set
    End Property
    
    ''' <summary>
    ''' The element name comes from Item's runtime type. A VehicleType is written as vehicle, a
    ''' VesselType as vessel and an AircraftType as aircraft. When Item is Nothing, no element is
    ''' written. On read, whichever of the three is present becomes a new instance of the matching
    ''' class, so callers test the type with TypeOf before casting.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("vehicle", GetType(VehicleType)),  _
     System.Xml.Serialization.XmlElementAttribute("vessel", GetType(VesselType)),  _
     System.Xml.Serialization.XmlElementAttribute("aircraft", GetType(AircraftType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
            Me.RaisePropertyChanged("Item")
        End Set
    End Property
    
    ''' <summary>
    ''' Declaring this event gives the class a hidden PropertyChangedEvent delegate field, and
    ''' RaisePropertyChanged reads that field directly.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Notifies subscribers with the name passed in. Every setter above passes its own property
    ''' name as a literal, so renaming a property also means editing that string.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Copying the delegate to a local first means that a handler removed by another thread
        ' between the Nothing test and the call cannot turn the invocation into a null reference.
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        ' With no subscribers the delegate is Nothing, and the call is skipped.
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Records one diesel oil purchase: where and when it happened, which vehicle it was for, and an
''' optional quantity.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class DieselOilPurchaseType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' A reference-typed element. While it is Nothing, XmlSerializer writes no purchaseLocation
    ''' element.
    ''' </summary>
    Private purchaseLocationField As SimpleAddressType
    
    Private purchaseDateField As Date
    
    Private vehicleRegistrationNumberField As String
    
    ''' <summary>
    ''' Because the quantity is a Decimal, it cannot be Nothing. It is written only when
    ''' dieselOilQuantityFieldSpecified is True, whatever the stored number is.
    ''' </summary>
    Private dieselOilQuantityField As Decimal
    
    Private dieselOilQuantityFieldSpecified As Boolean
    
    Public Property purchaseLocation() As SimpleAddressType
        Get
            Return Me.purchaseLocationField
        End Get
        Set
            Me.purchaseLocationField = value
            Me.RaisePropertyChanged("purchaseLocation")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property purchaseDate() As Date
        Get
            Return Me.purchaseDateField
        End Get
        Set
            Me.purchaseDateField = value
            Me.RaisePropertyChanged("purchaseDate")
        End Set
    End Property
    
    Public Property vehicleRegistrationNumber() As String
        Get
            Return Me.vehicleRegistrationNumberField
        End Get
        Set
            Me.vehicleRegistrationNumberField = value
            Me.RaisePropertyChanged("vehicleRegistrationNumber")
        End Set
    End Property
    
    ''' <summary>
    ''' The setter stores the number but leaves the Specified flag alone. For example, assigning
    ''' 40.5 while dieselOilQuantitySpecified stays False writes no quantity element at all.
    ''' </summary>
    Public Property dieselOilQuantity() As Decimal
        Get
            Return Me.dieselOilQuantityField
        End Get
        Set
            Me.dieselOilQuantityField = value
            Me.RaisePropertyChanged("dieselOilQuantity")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer checks it before writing
    ''' dieselOilQuantity and sets it to True when that element is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dieselOilQuantitySpecified() As Boolean
        Get
            Return Me.dieselOilQuantityFieldSpecified
        End Get
        Set
            Me.dieselOilQuantityFieldSpecified = value
            Me.RaisePropertyChanged("dieselOilQuantitySpecified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises PropertyChanged the same way as the transport class: a local copy, a Nothing test,
    ''' then the call.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Wraps exactly one of two alternatives in Item: a customer declaration or product fee takeover
''' data.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class ProductFeeClauseType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private itemField As Object
    
    ''' <summary>
    ''' The two allowed types are distinct classes, so the runtime type alone decides whether
    ''' customerDeclaration or productFeeTakeoverData is written. Nothing writes neither.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("customerDeclaration", GetType(CustomerDeclarationType)),  _
     System.Xml.Serialization.XmlElementAttribute("productFeeTakeoverData", GetType(ProductFeeTakeoverDataType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
            Me.RaisePropertyChanged("Item")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Holds a product fee code, quantity, unit, rate and amount as five independent values. No field
''' is derived from the others, so quantity 2 and rate 10 leave productFeeAmount at whatever the
''' caller last set, 0 if never set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class ProductFeeDataType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private productFeeCodeField As ProductCodeType
    
    ''' <summary>
    ''' None of the three Decimal values here has a Specified flag, so each is written even when it
    ''' is still 0.
    ''' </summary>
    Private productFeeQuantityField As Decimal
    
    Private productFeeMeasuringUnitField As ProductFeeMeasuringUnitType
    
    Private productFeeRateField As Decimal
    
    Private productFeeAmountField As Decimal
    
    ''' <summary>
    ''' Setting this to Nothing removes the productFeeCode element from the output. It does not
    ''' reset the other values.
    ''' </summary>
    Public Property productFeeCode() As ProductCodeType
        Get
            Return Me.productFeeCodeField
        End Get
        Set
            Me.productFeeCodeField = value
            Me.RaisePropertyChanged("productFeeCode")
        End Set
    End Property
    
    Public Property productFeeQuantity() As Decimal
        Get
            Return Me.productFeeQuantityField
        End Get
        Set
            Me.productFeeQuantityField = value
            Me.RaisePropertyChanged("productFeeQuantity")
        End Set
    End Property
    
    Public Property productFeeMeasuringUnit() As ProductFeeMeasuringUnitType
        Get
            Return Me.productFeeMeasuringUnitField
        End Get
        Set
            Me.productFeeMeasuringUnitField = value
            Me.RaisePropertyChanged("productFeeMeasuringUnit")
        End Set
    End Property
    
    Public Property productFeeRate() As Decimal
        Get
            Return Me.productFeeRateField
        End Get
        Set
            Me.productFeeRateField = value
            Me.RaisePropertyChanged("productFeeRate")
        End Set
    End Property
    
    Public Property productFeeAmount() As Decimal
        Get
            Return Me.productFeeAmountField
        End Get
        Set
            Me.productFeeAmountField = value
            Me.RaisePropertyChanged("productFeeAmount")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Same delegate-copy pattern as above. Each setter of this class routes through here, so one
    ''' assignment raises exactly one notification.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Carries the amounts for a line on a normal invoice. The net amount and the rate are always
''' present. The VAT amount, its HUF counterpart and the gross amount are optional, and each has its
''' own Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class LineAmountsNormalType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Written unconditionally, so an unset line still shows a net amount of 0.
    ''' </summary>
    Private lineNetAmountField As Decimal
    
    ''' <summary>
    ''' References a VatRateType. While it is Nothing, the lineVatRate element is omitted.
    ''' </summary>
    Private lineVatRateField As VatRateType
    
    ''' <summary>
    ''' This value and its flag travel together: lineVatAmount reaches the XML only while
    ''' lineVatAmountFieldSpecified is True.
    ''' </summary>
    Private lineVatAmountField As Decimal
    
    Private lineVatAmountFieldSpecified As Boolean
    
    ''' <summary>
    ''' Kept apart from lineVatAmountField, with its own flag, so one amount can be written without
    ''' the other.
    ''' </summary>
    Private lineVatAmountHUFField As Decimal
    
    Private lineVatAmountHUFFieldSpecified As Boolean
    
    ''' <summary>
    ''' With net 100 and gross 127 but this flag False, only the net amount and the rate are
    ''' written.
    ''' </summary>
    Private lineGrossAmountNormalField As Decimal
    
    Private lineGrossAmountNormalFieldSpecified As Boolean
    
    ''' <summary>
    ''' The setter performs no arithmetic. Changing the net amount does not update the VAT or gross
    ''' amounts.
    ''' </summary>
    Public Property lineNetAmount() As Decimal
        Get
            Return Me.lineNetAmountField
        End Get
        Set
            Me.lineNetAmountField = value
            Me.RaisePropertyChanged("lineNetAmount")
        End Set
    End Property
    
    Public Property lineVatRate() As VatRateType
        Get
            Return Me.lineVatRateField
        End Get
        Set
            Me.lineVatRateField = value
            Me.RaisePropertyChanged("lineVatRate")
        End Set
    End Property
    
    Public Property lineVatAmount() As Decimal
        Get
            Return Me.lineVatAmountField
        End Get
        Set
            Me.lineVatAmountField = value
            Me.RaisePropertyChanged("lineVatAmount")
        End Set
    End Property
    
    ''' <summary>
    ''' Ignored by XmlSerializer as an element. Set to True when lineVatAmount is read, and
    ''' consulted before it is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineVatAmountSpecified() As Boolean
        Get
            Return Me.lineVatAmountFieldSpecified
        End Get
        Set
            Me.lineVatAmountFieldSpecified = value
            Me.RaisePropertyChanged("lineVatAmountSpecified")
        End Set
    End Property
    
    Public Property lineVatAmountHUF() As Decimal
        Get
            Return Me.lineVatAmountHUFField
        End Get
        Set
            Me.lineVatAmountHUFField = value
            Me.RaisePropertyChanged("lineVatAmountHUF")
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of lineVatAmountSpecified, so either amount may appear alone.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineVatAmountHUFSpecified() As Boolean
        Get
            Return Me.lineVatAmountHUFFieldSpecified
        End Get
        Set
            Me.lineVatAmountHUFFieldSpecified = value
            Me.RaisePropertyChanged("lineVatAmountHUFSpecified")
        End Set
    End Property
    
    Public Property lineGrossAmountNormal() As Decimal
        Get
            Return Me.lineGrossAmountNormalField
        End Get
        Set
            Me.lineGrossAmountNormalField = value
            Me.RaisePropertyChanged("lineGrossAmountNormal")
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set to True by the caller for a lineGrossAmountNormal value to be written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineGrossAmountNormalSpecified() As Boolean
        Get
            Return Me.lineGrossAmountNormalFieldSpecified
        End Get
        Set
            Me.lineGrossAmountNormalFieldSpecified = value
            Me.RaisePropertyChanged("lineGrossAmountNormalSpecified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises the change event for this class's properties, including changes to the Specified
    ''' flags.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Represents one choice among six mutually exclusive rate forms, stored as a value in Item plus
''' the name of the chosen element in ItemElementName.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class VatRateType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Holds a Boolean, Decimal or String value, according to the mappings on Item.
    ''' </summary>
    Private itemField As Object
    
    ''' <summary>
    ''' Tells the serializer which element name Item stands for. It is linked to Item through the
    ''' XmlChoiceIdentifier attribute.
    ''' </summary>
    Private itemElementNameField As ItemChoiceType1
    
    ''' <summary>
    ''' Four of the six element names share the Boolean type, so the runtime type alone cannot pick
    ''' one. XmlSerializer reads ItemElementName to choose the name on write and fills it on read.
    ''' For example, Item True paired with the vatOutOfScope name writes that element, while a
    ''' Decimal in Item is meant for vatPercentage. The setter does not touch ItemElementName, so
    ''' callers keep the two in step.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("marginSchemeNoVat", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("vatDomesticReverseCharge", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("marginSchemeVat", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("vatOutOfScope", GetType(Boolean)),  _
     System.Xml.Serialization.XmlElementAttribute("vatPercentage", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("vatExemption", GetType(String)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
            Me.RaisePropertyChanged("Item")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore stops the identifier from being written as its own element. It exists only to
    ''' steer the choice on Item.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementName() As ItemChoiceType1
        Get
            Return Me.itemElementNameField
        End Get
        Set
            Me.itemElementNameField = value
            Me.RaisePropertyChanged("ItemElementName")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Called separately by each of the two setters, so updating Item and ItemElementName together
    ''' raises two notifications.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Carries the amounts for a line on a simplified invoice: an always-written gross amount and an
''' optional VAT content value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class LineAmountsSimplifiedType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Written only while lineVatContentFieldSpecified is True, so the default 0 does not appear
    ''' unless the flag is set.
    ''' </summary>
    Private lineVatContentField As Decimal
    
    Private lineVatContentFieldSpecified As Boolean
    
    ''' <summary>
    ''' Has no flag, so it is always written, as 0 when unset.
    ''' </summary>
    Private lineGrossAmountSimplifiedField As Decimal
    
    Public Property lineVatContent() As Decimal
        Get
            Return Me.lineVatContentField
        End Get
        Set
            Me.lineVatContentField = value
            Me.RaisePropertyChanged("lineVatContent")
        End Set
    End Property
    
    ''' <summary>
    ''' Set to True by XmlSerializer when lineVatContent is read. The caller sets it before writing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineVatContentSpecified() As Boolean
        Get
            Return Me.lineVatContentFieldSpecified
        End Get
        Set
            Me.lineVatContentFieldSpecified = value
            Me.RaisePropertyChanged("lineVatContentSpecified")
        End Set
    End Property
    
    Public Property lineGrossAmountSimplified() As Decimal
        Get
            Return Me.lineGrossAmountSimplifiedField
        End Get
        Set
            Me.lineGrossAmountSimplifiedField = value
            Me.RaisePropertyChanged("lineGrossAmountSimplified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Same delegate-copy pattern. With no subscribers, the setters simply store values.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Detail values for an aircraft as the Item of NewTransportMeanType. All three values are always
''' written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class AircraftType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private takeOffWeightField As Decimal
    
    ''' <summary>
    ''' Explicitly starts False, which matches the Boolean default, so an untouched instance writes
    ''' airCargo as false.
    ''' </summary>
    Private airCargoField As Boolean = false
    
    Private operationHoursField As Decimal
    
    Public Property takeOffWeight() As Decimal
        Get
            Return Me.takeOffWeightField
        End Get
        Set
            Me.takeOffWeightField = value
            Me.RaisePropertyChanged("takeOffWeight")
        End Set
    End Property
    
    ''' <summary>
    ''' With no Specified flag, False and "not stated" cannot be told apart in the output.
    ''' </summary>
    Public Property airCargo() As Boolean
        Get
            Return Me.airCargoField
        End Get
        Set
            Me.airCargoField = value
            Me.RaisePropertyChanged("airCargo")
        End Set
    End Property
    
    Public Property operationHours() As Decimal
        Get
            Return Me.operationHoursField
        End Get
        Set
            Me.operationHoursField = value
            Me.RaisePropertyChanged("operationHours")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises PropertyChanged for the aircraft detail properties, using a local copy to guard
    ''' against a handler being removed concurrently.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Detail values for a road vehicle as the Item of NewTransportMeanType. All three Decimals are
''' written even when 0.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class VehicleType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private engineCapacityField As Decimal
    
    Private enginePowerField As Decimal
    
    Private kmsField As Decimal
    
    Public Property engineCapacity() As Decimal
        Get
            Return Me.engineCapacityField
        End Get
        Set
            Me.engineCapacityField = value
            Me.RaisePropertyChanged("engineCapacity")
        End Set
    End Property
    
    Public Property enginePower() As Decimal
        Get
            Return Me.enginePowerField
        End Get
        Set
            Me.enginePowerField = value
            Me.RaisePropertyChanged("enginePower")
        End Set
    End Property
    
    ''' <summary>
    ''' Stored without bounds. Negative or fractional values pass through to the XML unchanged.
    ''' </summary>
    Public Property kms() As Decimal
        Get
            Return Me.kmsField
        End Get
        Set
            Me.kmsField = value
            Me.RaisePropertyChanged("kms")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Same notification helper as the other classes. Each class has its own copy because the event
    ''' field is private to that class.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Detail values for a vessel as the Item of NewTransportMeanType, with one Boolean and two
''' Decimals, all always written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class VesselType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private lengthField As Decimal
    
    ''' <summary>
    ''' Initialised to False explicitly, so a new instance serializes activityReferred as false
    ''' until it is changed.
    ''' </summary>
    Private activityReferredField As Boolean = false
    
    Private sailedHoursField As Decimal
    
    Public Property length() As Decimal
        Get
            Return Me.lengthField
        End Get
        Set
            Me.lengthField = value
            Me.RaisePropertyChanged("length")
        End Set
    End Property
    
    Public Property activityReferred() As Boolean
        Get
            Return Me.activityReferredField
        End Get
        Set
            Me.activityReferredField = value
            Me.RaisePropertyChanged("activityReferred")
        End Set
    End Property
    
    Public Property sailedHours() As Decimal
        Get
            Return Me.sailedHoursField
        End Get
        Set
            Me.sailedHoursField = value
            Me.RaisePropertyChanged("sailedHours")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises PropertyChanged for the vessel properties. Nothing happens when no handler is
    ''' attached.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' One of the two alternatives for ProductFeeClauseType.Item. It holds a product stream reference
''' and an optional weight.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class CustomerDeclarationType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Omitted from the output while Nothing, because it is a reference type.
    ''' </summary>
    Private productStreamField As ProductStreamType
    
    ''' <summary>
    ''' Written only when productFeeWeightFieldSpecified is True. Setting the weight alone does not
    ''' set that flag.
    ''' </summary>
    Private productFeeWeightField As Decimal
    
    Private productFeeWeightFieldSpecified As Boolean
    
    Public Property productStream() As ProductStreamType
        Get
            Return Me.productStreamField
        End Get
        Set
            Me.productStreamField = value
            Me.RaisePropertyChanged("productStream")
        End Set
    End Property
    
    Public Property productFeeWeight() As Decimal
        Get
            Return Me.productFeeWeightField
        End Get
        Set
            Me.productFeeWeightField = value
            Me.RaisePropertyChanged("productFeeWeight")
        End Set
    End Property
    
    ''' <summary>
    ''' Filled by XmlSerializer on read, and read by it before writing productFeeWeight.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property productFeeWeightSpecified() As Boolean
        Get
            Return Me.productFeeWeightFieldSpecified
        End Get
        Set
            Me.productFeeWeightFieldSpecified = value
            Me.RaisePropertyChanged("productFeeWeightSpecified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Same notification pattern. Each Specified flag change is reported under its own property
    ''' name.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' The other alternative for ProductFeeClauseType.Item. It holds a takeover reason and an optional
''' takeover amount.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class ProductFeeTakeoverDataType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private takeoverReasonField As TakeoverType
    
    ''' <summary>
    ''' Emitted only while takeoverAmountFieldSpecified is True. For example, an amount of 500 with
    ''' the flag False is not written.
    ''' </summary>
    Private takeoverAmountField As Decimal
    
    Private takeoverAmountFieldSpecified As Boolean
    
    ''' <summary>
    ''' The element is omitted when this is Nothing. It is not checked against the amount.
    ''' </summary>
    Public Property takeoverReason() As TakeoverType
        Get
            Return Me.takeoverReasonField
        End Get
        Set
            Me.takeoverReasonField = value
            Me.RaisePropertyChanged("takeoverReason")
        End Set
    End Property
    
    Public Property takeoverAmount() As Decimal
        Get
            Return Me.takeoverAmountField
        End Get
        Set
            Me.takeoverAmountField = value
            Me.RaisePropertyChanged("takeoverAmount")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. It only decides whether takeoverAmount is written,
    ''' and it becomes True when that element is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property takeoverAmountSpecified() As Boolean
        Get
            Return Me.takeoverAmountFieldSpecified
        End Get
        Set
            Me.takeoverAmountFieldSpecified = value
            Me.RaisePropertyChanged("takeoverAmountSpecified")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises PropertyChanged for the takeover properties, copying the delegate first so a
    ''' concurrent unsubscribe cannot leave a null to invoke.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
