' Defines the invoice data classes that XmlSerializer writes to and reads from XML, all in one
' shared namespace: a summary with normal or simplified totals, supplier, customer and fiscal
' representative details, invoice lines, and a product fee summary. Each class keeps its values in
' private fields behind properties. Each setter stores the value and then calls that class's own
' RaisePropertyChanged, so any bound listener sees every assignment, even one that repeats the
' current value. Optional value-type members come with an XmlIgnore'd Specified flag that decides
' whether the element is written at all. Setters never validate, so range and format rules have to
' be enforced by the caller.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.ComponentModel


''' <summary>
''' Invoice totals: a choice array of summary blocks plus an optional gross amount. The serializer
''' sees only the public properties, so each field below is reached through its property.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class SummaryType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Holds the entries behind Items, each expected to be a SummaryNormalType or
	''' SummarySimplifiedType instance; the array itself stays Nothing until assigned.
	''' </summary>
	Private itemsField() As Object
	
	Private invoiceGrossAmountField As Decimal
	
	Private invoiceGrossAmountFieldSpecified As Boolean
	
	''' <summary>
	''' The runtime type of each entry picks its element name. A SummarySimplifiedType entry is
	''' written as summarySimplified, for example. An entry of any other type makes XmlSerializer
	''' throw when serializing. Entries are written in array order with no wrapper element, and a
	''' Nothing array writes nothing.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("summaryNormal", GetType(SummaryNormalType)),  _
	 System.Xml.Serialization.XmlElementAttribute("summarySimplified", GetType(SummarySimplifiedType))>  _
	Public Property Items() As Object()
		Get
			Return Me.itemsField
		End Get
		Set
			Me.itemsField = value
			Me.RaisePropertyChanged("Items")
		End Set
	End Property
	
	''' <summary>
	''' A Decimal cannot be Nothing, so assigning this alone does not make the element appear;
	''' invoiceGrossAmountSpecified must also be True.
	''' </summary>
	Public Property invoiceGrossAmount() As Decimal
		Get
			Return Me.invoiceGrossAmountField
		End Get
		Set
			Me.invoiceGrossAmountField = value
			Me.RaisePropertyChanged("invoiceGrossAmount")
		End Set
	End Property
	
	''' <summary>
	''' XmlSerializer writes invoiceGrossAmount only while this is True and sets it to True when the
	''' element is read. If the amount is set to 1270 but this flag stays False, the output has no
	''' invoiceGrossAmount element. XmlIgnore keeps the flag itself out of the XML.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property invoiceGrossAmountSpecified() As Boolean
		Get
			Return Me.invoiceGrossAmountFieldSpecified
		End Get
		Set
			Me.invoiceGrossAmountFieldSpecified = value
			Me.RaisePropertyChanged("invoiceGrossAmountSpecified")
		End Set
	End Property
	
	''' <summary>
	''' Listeners attach here; Visual Basic backs the event with the hidden PropertyChangedEvent
	''' field read by RaisePropertyChanged.
	''' </summary>
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Shared path for every setter in this class: the name passed must match the property's own
	''' name, or bound listeners will refresh the wrong member.
	''' </summary>
	Protected Sub RaisePropertyChanged(ByVal propertyName As String)
		' Copying the delegate to a local first means a handler removed between the null test and
		' the call cannot cause a null reference on the invoke.
		Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
		If (Not (propertyChanged) Is Nothing) Then
			propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Seller details: tax numbers, names, address, bank account and flags. Every reference-typed
''' member that is left as Nothing is omitted from the XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class SupplierInfoType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private supplierTaxNumberField As TaxNumberType
	
	Private groupMemberTaxNumberField As TaxNumberType
	
	Private communityVatNumberField As String
	
	Private supplierNameField As String
	
	Private supplierAddressField As AddressType
	
	Private supplierBankAccountNumberField As String
	
	''' <summary>
	''' The initializer matches DefaultValue(false) on the property, so an object read from XML
	''' without this element still reports False.
	''' </summary>
	Private individualExemptionField As Boolean = false
	
	Private exciseLicenceNumField As String
	
	Public Property supplierTaxNumber() As TaxNumberType
		Get
			Return Me.supplierTaxNumberField
		End Get
		Set
			Me.supplierTaxNumberField = value
			Me.RaisePropertyChanged("supplierTaxNumber")
		End Set
	End Property
	
	Public Property groupMemberTaxNumber() As TaxNumberType
		Get
			Return Me.groupMemberTaxNumberField
		End Get
		Set
			Me.groupMemberTaxNumberField = value
			Me.RaisePropertyChanged("groupMemberTaxNumber")
		End Set
	End Property
	
	Public Property communityVatNumber() As String
		Get
			Return Me.communityVatNumberField
		End Get
		Set
			Me.communityVatNumberField = value
			Me.RaisePropertyChanged("communityVatNumber")
		End Set
	End Property
	
	Public Property supplierName() As String
		Get
			Return Me.supplierNameField
		End Get
		Set
			Me.supplierNameField = value
			Me.RaisePropertyChanged("supplierName")
		End Set
	End Property
	
	Public Property supplierAddress() As AddressType
		Get
			Return Me.supplierAddressField
		End Get
		Set
			Me.supplierAddressField = value
			Me.RaisePropertyChanged("supplierAddress")
		End Set
	End Property
	
	Public Property supplierBankAccountNumber() As String
		Get
			Return Me.supplierBankAccountNumberField
		End Get
		Set
			Me.supplierBankAccountNumberField = value
			Me.RaisePropertyChanged("supplierBankAccountNumber")
		End Set
	End Property
	
	''' <summary>
	''' With DefaultValue(false), XmlSerializer omits the element while the value is False and
	''' writes it only when True; no Specified flag is needed for this Boolean.
	''' </summary>
	<System.ComponentModel.DefaultValueAttribute(false)>  _
	Public Property individualExemption() As Boolean
		Get
			Return Me.individualExemptionField
		End Get
		Set
			Me.individualExemptionField = value
			Me.RaisePropertyChanged("individualExemption")
		End Set
	End Property
	
	Public Property exciseLicenceNum() As String
		Get
			Return Me.exciseLicenceNumField
		End Get
		Set
			Me.exciseLicenceNumField = value
			Me.RaisePropertyChanged("exciseLicenceNum")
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
''' Buyer details, built like SupplierInfoType, with an extra thirdStateTaxId string and no flag
''' members.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CustomerInfoType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private customerTaxNumberField As TaxNumberType
	
	Private groupMemberTaxNumberField As TaxNumberType
	
	Private communityVatNumberField As String
	
	''' <summary>
	''' Kept as plain text, with no check of its content or length.
	''' </summary>
	Private thirdStateTaxIdField As String
	
	Private customerNameField As String
	
	Private customerAddressField As AddressType
	
	Private customerBankAccountNumberField As String
	
	Public Property customerTaxNumber() As TaxNumberType
		Get
			Return Me.customerTaxNumberField
		End Get
		Set
			Me.customerTaxNumberField = value
			Me.RaisePropertyChanged("customerTaxNumber")
		End Set
	End Property
	
	Public Property groupMemberTaxNumber() As TaxNumberType
		Get
			Return Me.groupMemberTaxNumberField
		End Get
		Set
			Me.groupMemberTaxNumberField = value
			Me.RaisePropertyChanged("groupMemberTaxNumber")
		End Set
	End Property
	
	Public Property communityVatNumber() As String
		Get
			Return Me.communityVatNumberField
		End Get
		Set
			Me.communityVatNumberField = value
			Me.RaisePropertyChanged("communityVatNumber")
		End Set
	End Property
	
	Public Property thirdStateTaxId() As String
		Get
			Return Me.thirdStateTaxIdField
		End Get
		Set
			Me.thirdStateTaxIdField = value
			Me.RaisePropertyChanged("thirdStateTaxId")
		End Set
	End Property
	
	Public Property customerName() As String
		Get
			Return Me.customerNameField
		End Get
		Set
			Me.customerNameField = value
			Me.RaisePropertyChanged("customerName")
		End Set
	End Property
	
	Public Property customerAddress() As AddressType
		Get
			Return Me.customerAddressField
		End Get
		Set
			Me.customerAddressField = value
			Me.RaisePropertyChanged("customerAddress")
		End Set
	End Property
	
	Public Property customerBankAccountNumber() As String
		Get
			Return Me.customerBankAccountNumberField
		End Get
		Set
			Me.customerBankAccountNumberField = value
			Me.RaisePropertyChanged("customerBankAccountNumber")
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
''' Fiscal representative details: the same tax number, name, address and bank account shape as the
''' supplier, without the group member or flag fields.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class FiscalRepresentativeType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private fiscalRepresentativeTaxNumberField As TaxNumberType
	
	Private fiscalRepresentativeNameField As String
	
	Private fiscalRepresentativeAddressField As AddressType
	
	Private fiscalRepresentativeBankAccountNumberField As String
	
	Public Property fiscalRepresentativeTaxNumber() As TaxNumberType
		Get
			Return Me.fiscalRepresentativeTaxNumberField
		End Get
		Set
			Me.fiscalRepresentativeTaxNumberField = value
			Me.RaisePropertyChanged("fiscalRepresentativeTaxNumber")
		End Set
	End Property
	
	Public Property fiscalRepresentativeName() As String
		Get
			Return Me.fiscalRepresentativeNameField
		End Get
		Set
			Me.fiscalRepresentativeNameField = value
			Me.RaisePropertyChanged("fiscalRepresentativeName")
		End Set
	End Property
	
	Public Property fiscalRepresentativeAddress() As AddressType
		Get
			Return Me.fiscalRepresentativeAddressField
		End Get
		Set
			Me.fiscalRepresentativeAddressField = value
			Me.RaisePropertyChanged("fiscalRepresentativeAddress")
		End Set
	End Property
	
	Public Property fiscalRepresentativeBankAccountNumber() As String
		Get
			Return Me.fiscalRepresentativeBankAccountNumberField
		End Get
		Set
			Me.fiscalRepresentativeBankAccountNumberField = value
			Me.RaisePropertyChanged("fiscalRepresentativeBankAccountNumber")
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
''' One invoice line with its numbering, references, product codes, quantities and prices, a choice
''' of amount block, and many optional flags and sub-records. It mixes three optional patterns:
''' Nothing for object members, Specified flags for Decimals and the enum, and DefaultValue(false)
''' for Booleans.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class LineType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Stored as a String because the property is mapped to the nonNegativeInteger XML type; no
	''' numeric range is checked in this class.
	''' </summary>
	Private lineNumberField As String
	
	Private lineModificationReferenceField As LineModificationReferenceType
	
	''' <summary>
	''' Items of this array are also stored as strings mapped to nonNegativeInteger, each holding
	''' another line's number.
	''' </summary>
	Private referencesToOtherLinesField() As String
	
	Private advanceIndicatorField As Boolean = false
	
	Private productCodesField() As ProductCodeType
	
	Private lineDescriptionField As String
	
	Private quantityField As Decimal
	
	Private quantityFieldSpecified As Boolean
	
	Private unitOfMeasureField As String
	
	Private unitPriceField As Decimal
	
	Private unitPriceFieldSpecified As Boolean
	
	Private lineDiscountDataField As DiscountDataType
	
	Private itemField As Object
	
	Private intermediatedServiceField As Boolean = false
	
	Private aggregateInvoiceLineDataField As AggregateInvoiceLineDataType
	
	Private newTransportMeanField As NewTransportMeanType
	
	Private depositIndicatorField As Boolean = false
	
	Private marginSchemeIndicatorField As MarginSchemeType
	
	Private marginSchemeIndicatorFieldSpecified As Boolean
	
	Private ekaerIdsField() As String
	
	Private obligatedForProductFeeField As Boolean = false
	
	Private gPCExciseField As Decimal
	
	Private gPCExciseFieldSpecified As Boolean
	
	Private dieselOilPurchaseField As DieselOilPurchaseType
	
	Private netaDeclarationField As Boolean = false
	
	Private productFeeClauseField As ProductFeeClauseType
	
	Private lineProductFeeContentField() As ProductFeeDataType
	
	Private additionalLineDataField() As AdditionalDataType
	
	''' <summary>
	''' The DataType setting controls how the string is tagged for the schema type; the value itself
	''' is written as given.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
	Public Property lineNumber() As String
		Get
			Return Me.lineNumberField
		End Get
		Set
			Me.lineNumberField = value
			Me.RaisePropertyChanged("lineNumber")
		End Set
	End Property
	
	Public Property lineModificationReference() As LineModificationReferenceType
		Get
			Return Me.lineModificationReferenceField
		End Get
		Set
			Me.lineModificationReferenceField = value
			Me.RaisePropertyChanged("lineModificationReference")
		End Set
	End Property
	
	''' <summary>
	''' Written inside a referencesToOtherLines wrapper, with one referenceToOtherLine child per
	''' entry; IsNullable:=false means no xsi:nil entries are produced.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute("referenceToOtherLine", DataType:="nonNegativeInteger", IsNullable:=false)>  _
	Public Property referencesToOtherLines() As String()
		Get
			Return Me.referencesToOtherLinesField
		End Get
		Set
			Me.referencesToOtherLinesField = value
			Me.RaisePropertyChanged("referencesToOtherLines")
		End Set
	End Property
	
	<System.ComponentModel.DefaultValueAttribute(false)>  _
	Public Property advanceIndicator() As Boolean
		Get
			Return Me.advanceIndicatorField
		End Get
		Set
			Me.advanceIndicatorField = value
			Me.RaisePropertyChanged("advanceIndicator")
		End Set
	End Property
	
	''' <summary>
	''' Same wrapper pattern as referencesToOtherLines: a productCodes element containing one
	''' productCode child per array entry.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute("productCode", IsNullable:=false)>  _
	Public Property productCodes() As ProductCodeType()
		Get
			Return Me.productCodesField
		End Get
		Set
			Me.productCodesField = value
			Me.RaisePropertyChanged("productCodes")
		End Set
	End Property
	
	Public Property lineDescription() As String
		Get
			Return Me.lineDescriptionField
		End Get
		Set
			Me.lineDescriptionField = value
			Me.RaisePropertyChanged("lineDescription")
		End Set
	End Property
	
	''' <summary>
	''' Pair this with quantitySpecified; without it a quantity of 0 and an unset quantity look the
	''' same and neither is written.
	''' </summary>
	Public Property quantity() As Decimal
		Get
			Return Me.quantityField
		End Get
		Set
			Me.quantityField = value
			Me.RaisePropertyChanged("quantity")
		End Set
	End Property
	
	''' <summary>
	''' Set True together with quantity, or the quantity element is skipped on output.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property quantitySpecified() As Boolean
		Get
			Return Me.quantityFieldSpecified
		End Get
		Set
			Me.quantityFieldSpecified = value
			Me.RaisePropertyChanged("quantitySpecified")
		End Set
	End Property
	
	Public Property unitOfMeasure() As String
		Get
			Return Me.unitOfMeasureField
		End Get
		Set
			Me.unitOfMeasureField = value
			Me.RaisePropertyChanged("unitOfMeasure")
		End Set
	End Property
	
	''' <summary>
	''' Needs unitPriceSpecified set to True to be written, in the same way as quantity.
	''' </summary>
	Public Property unitPrice() As Decimal
		Get
			Return Me.unitPriceField
		End Get
		Set
			Me.unitPriceField = value
			Me.RaisePropertyChanged("unitPrice")
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property unitPriceSpecified() As Boolean
		Get
			Return Me.unitPriceFieldSpecified
		End Get
		Set
			Me.unitPriceFieldSpecified = value
			Me.RaisePropertyChanged("unitPriceSpecified")
		End Set
	End Property
	
	Public Property lineDiscountData() As DiscountDataType
		Get
			Return Me.lineDiscountDataField
		End Get
		Set
			Me.lineDiscountDataField = value
			Me.RaisePropertyChanged("lineDiscountData")
		End Set
	End Property
	
	''' <summary>
	''' Holds one amount block whose runtime type selects lineAmountsNormal or
	''' lineAmountsSimplified. Any other type makes serialization throw, and Nothing writes neither
	''' element.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("lineAmountsNormal", GetType(LineAmountsNormalType)),  _
	 System.Xml.Serialization.XmlElementAttribute("lineAmountsSimplified", GetType(LineAmountsSimplifiedType))>  _
	Public Property Item() As Object
		Get
			Return Me.itemField
		End Get
		Set
			Me.itemField = value
			Me.RaisePropertyChanged("Item")
		End Set
	End Property
	
	<System.ComponentModel.DefaultValueAttribute(false)>  _
	Public Property intermediatedService() As Boolean
		Get
			Return Me.intermediatedServiceField
		End Get
		Set
			Me.intermediatedServiceField = value
			Me.RaisePropertyChanged("intermediatedService")
		End Set
	End Property
	
	Public Property aggregateInvoiceLineData() As AggregateInvoiceLineDataType
		Get
			Return Me.aggregateInvoiceLineDataField
		End Get
		Set
			Me.aggregateInvoiceLineDataField = value
			Me.RaisePropertyChanged("aggregateInvoiceLineData")
		End Set
	End Property
	
	Public Property newTransportMean() As NewTransportMeanType
		Get
			Return Me.newTransportMeanField
		End Get
		Set
			Me.newTransportMeanField = value
			Me.RaisePropertyChanged("newTransportMean")
		End Set
	End Property
	
	<System.ComponentModel.DefaultValueAttribute(false)>  _
	Public Property depositIndicator() As Boolean
		Get
			Return Me.depositIndicatorField
		End Get
		Set
			Me.depositIndicatorField = value
			Me.RaisePropertyChanged("depositIndicator")
		End Set
	End Property
	
	''' <summary>
	''' An enum value always has a value, so it is written only while marginSchemeIndicatorSpecified
	''' is True.
	''' </summary>
	Public Property marginSchemeIndicator() As MarginSchemeType
		Get
			Return Me.marginSchemeIndicatorField
		End Get
		Set
			Me.marginSchemeIndicatorField = value
			Me.RaisePropertyChanged("marginSchemeIndicator")
		End Set
	End Property
	
	''' <summary>
	''' Without this flag set, even a chosen marginSchemeIndicator is left out of the XML.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property marginSchemeIndicatorSpecified() As Boolean
		Get
			Return Me.marginSchemeIndicatorFieldSpecified
		End Get
		Set
			Me.marginSchemeIndicatorFieldSpecified = value
			Me.RaisePropertyChanged("marginSchemeIndicatorSpecified")
		End Set
	End Property
	
	''' <summary>
	''' Written as an ekaerIds wrapper holding one ekaerId child per string.
	''' </summary>
	<System.Xml.Serialization.XmlArrayItemAttribute("ekaerId", IsNullable:=false)>  _
	Public Property ekaerIds() As String()
		Get
			Return Me.ekaerIdsField
		End Get
		Set
			Me.ekaerIdsField = value
			Me.RaisePropertyChanged("ekaerIds")
		End Set
	End Property
	
	<System.ComponentModel.DefaultValueAttribute(false)>  _
	Public Property obligatedForProductFee() As Boolean
		Get
			Return Me.obligatedForProductFeeField
		End Get
		Set
			Me.obligatedForProductFeeField = value
			Me.RaisePropertyChanged("obligatedForProductFee")
		End Set
	End Property
	
	''' <summary>
	''' The event name uses the property's casing, GPCExcise, not the field's gPCExcise casing; a
	''' listener matching on the name must use the same form.
	''' </summary>
	Public Property GPCExcise() As Decimal
		Get
			Return Me.gPCExciseField
		End Get
		Set
			Me.gPCExciseField = value
			Me.RaisePropertyChanged("GPCExcise")
		End Set
	End Property
	
	''' <summary>
	''' Controls whether GPCExcise is written, in the same way as the other Specified flags.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property GPCExciseSpecified() As Boolean
		Get
			Return Me.gPCExciseFieldSpecified
		End Get
		Set
			Me.gPCExciseFieldSpecified = value
			Me.RaisePropertyChanged("GPCExciseSpecified")
		End Set
	End Property
	
	Public Property dieselOilPurchase() As DieselOilPurchaseType
		Get
			Return Me.dieselOilPurchaseField
		End Get
		Set
			Me.dieselOilPurchaseField = value
			Me.RaisePropertyChanged("dieselOilPurchase")
		End Set
	End Property
	
	<System.ComponentModel.DefaultValueAttribute(false)>  _
	Public Property netaDeclaration() As Boolean
		Get
			Return Me.netaDeclarationField
		End Get
		Set
			Me.netaDeclarationField = value
			Me.RaisePropertyChanged("netaDeclaration")
		End Set
	End Property
	
	Public Property productFeeClause() As ProductFeeClauseType
		Get
			Return Me.productFeeClauseField
		End Get
		Set
			Me.productFeeClauseField = value
			Me.RaisePropertyChanged("productFeeClause")
		End Set
	End Property
	
	''' <summary>
	''' XmlElement on an array, with no XmlArrayItem, repeats lineProductFeeContent elements
	''' directly under the line with no wrapper. Three entries give three sibling elements.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("lineProductFeeContent")>  _
	Public Property lineProductFeeContent() As ProductFeeDataType()
		Get
			Return Me.lineProductFeeContentField
		End Get
		Set
			Me.lineProductFeeContentField = value
			Me.RaisePropertyChanged("lineProductFeeContent")
		End Set
	End Property
	
	''' <summary>
	''' Flattened like lineProductFeeContent: each AdditionalDataType becomes its own
	''' additionalLineData element in array order.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("additionalLineData")>  _
	Public Property additionalLineData() As AdditionalDataType()
		Get
			Return Me.additionalLineDataField
		End Get
		Set
			Me.additionalLineDataField = value
			Me.RaisePropertyChanged("additionalLineData")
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
''' Product fee totals: an operation value, any number of fee records, a charge sum and optional
''' payment evidence.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ProductFeeSummaryType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanged
	
	Private productFeeOperationField As ProductFeeOperationType
	
	Private productFeeDataField() As ProductFeeDataType
	
	''' <summary>
	''' Unlike the optional Decimals elsewhere, this one has no Specified flag, so it is always
	''' written, as 0 if never assigned.
	''' </summary>
	Private productChargeSumField As Decimal
	
	Private paymentEvidenceDocumentDataField As PaymentEvidenceDocumentDataType
	
	Public Property productFeeOperation() As ProductFeeOperationType
		Get
			Return Me.productFeeOperationField
		End Get
		Set
			Me.productFeeOperationField = value
			Me.RaisePropertyChanged("productFeeOperation")
		End Set
	End Property
	
	''' <summary>
	''' Repeated productFeeData elements with no wrapper; a Nothing array writes none of them.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute("productFeeData")>  _
	Public Property productFeeData() As ProductFeeDataType()
		Get
			Return Me.productFeeDataField
		End Get
		Set
			Me.productFeeDataField = value
			Me.RaisePropertyChanged("productFeeData")
		End Set
	End Property
	
	Public Property productChargeSum() As Decimal
		Get
			Return Me.productChargeSumField
		End Get
		Set
			Me.productChargeSumField = value
			Me.RaisePropertyChanged("productChargeSum")
		End Set
	End Property
	
	''' <summary>
	''' Left out of the XML while Nothing; assigning an object causes it to be written.
	''' </summary>
	Public Property paymentEvidenceDocumentData() As PaymentEvidenceDocumentDataType
		Get
			Return Me.paymentEvidenceDocumentDataField
		End Get
		Set
			Me.paymentEvidenceDocumentDataField = value
			Me.RaisePropertyChanged("paymentEvidenceDocumentData")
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
