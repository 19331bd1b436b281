' Maps an XML invoice data document onto plain classes that XmlSerializer can read and write, all
' in the XML namespace given on each class. InvoiceDataType is the root: it carries the invoice
' number, the issue date and an InvoiceMainType, whose list holds either bare InvoiceType entries
' or BatchInvoiceType entries that pair an index with an InvoiceType. Each InvoiceType then splits
' into a reference block, a head (supplier, customer, fiscal representative, detail), line items,
' product fee summaries and a totals summary. Every property only reads or writes its backing
' field, with no checks and no state shared between objects. The serialization attributes decide
' element names, which concrete type fills a polymorphic slot, and whether an optional value-type
' element is written, so callers must set the matching Specified flag along with such a value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

''' <summary>
''' Root of the object graph. The same set of attributes appears on every class here: XmlType places
''' the type in the document namespace, Serializable also allows binary serialization, and
''' DebuggerStepThrough makes the debugger step over these one-line accessors.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class InvoiceDataType
    
    ''' <summary>
    ''' Held as text. A Nothing value makes XmlSerializer leave the element out rather than write an
    ''' empty one.
    ''' </summary>
    Private invoiceNumberField As String
    
    ''' <summary>
    ''' A Date cannot be Nothing and has no Specified flag here, so this element is always written.
    ''' An instance that is never assigned emits Date's default value.
    ''' </summary>
    Private invoiceIssueDateField As Date
    
    Private invoiceMainField As InvoiceMainType
    
    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set
            Me.invoiceNumberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType "date" makes the serializer write only the calendar part. A value that carries a
    ''' time of day loses that time on output, and reading back yields midnight of the same day.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceIssueDate() As Date
        Get
            Return Me.invoiceIssueDateField
        End Get
        Set
            Me.invoiceIssueDateField = value
        End Set
    End Property
    
    Public Property invoiceMain() As InvoiceMainType
        Get
            Return Me.invoiceMainField
        End Get
        Set
            Me.invoiceMainField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class InvoiceMainType
    
    ''' <summary>
    ''' Holds the mixed list behind Items. Entries may be InvoiceType or BatchInvoiceType in any
    ''' mix, and they keep their array order in the XML.
    ''' </summary>
    Private itemsField() As Object
    
    ''' <summary>
    ''' Each entry's element name comes from its runtime type. For example, an array {InvoiceType,
    ''' BatchInvoiceType} writes an "invoice" element followed by a "batchInvoice" element, with no
    ''' wrapper around them. On reading, each element is turned back into the mapped type. An entry
    ''' of any other type cannot be mapped and makes serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("batchInvoice", GetType(BatchInvoiceType)),  _
     System.Xml.Serialization.XmlElementAttribute("invoice", GetType(InvoiceType))>  _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class BatchInvoiceType
    
    ''' <summary>
    ''' An Integer is always written, as 0 if never set. The property does not limit the range, so
    ''' any ordering or uniqueness of indexes across a batch is up to the caller.
    ''' </summary>
    Private batchIndexField As Integer
    
    ''' <summary>
    ''' The invoice carried by this batch entry. It uses the same InvoiceType as a bare "invoice"
    ''' entry in InvoiceMainType.Items.
    ''' </summary>
    Private invoiceField As InvoiceType
    
    Public Property batchIndex() As Integer
        Get
            Return Me.batchIndexField
        End Get
        Set
            Me.batchIndexField = value
        End Set
    End Property
    
    Public Property invoice() As InvoiceType
        Get
            Return Me.invoiceField
        End Get
        Set
            Me.invoiceField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class InvoiceType
    
    ''' <summary>
    ''' Optional reference block. It is left out of the XML while Nothing, which is the state of a
    ''' new instance.
    ''' </summary>
    Private invoiceReferenceField As InvoiceReferenceType
    
    Private invoiceHeadField As InvoiceHeadType
    
    ''' <summary>
    ''' Backing array for invoiceLines, which is written inside a wrapper element (see the
    ''' property).
    ''' </summary>
    Private invoiceLinesField() As LineType
    
    ''' <summary>
    ''' Backing array for productFeeSummary, which is written as repeated sibling elements with no
    ''' wrapper.
    ''' </summary>
    Private productFeeSummaryField() As ProductFeeSummaryType
    
    Private invoiceSummaryField As SummaryType
    
    Public Property invoiceReference() As InvoiceReferenceType
        Get
            Return Me.invoiceReferenceField
        End Get
        Set
            Me.invoiceReferenceField = value
        End Set
    End Property
    
    Public Property invoiceHead() As InvoiceHeadType
        Get
            Return Me.invoiceHeadField
        End Get
        Set
            Me.invoiceHeadField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The array is written inside an "invoiceLines" wrapper, with one "line" child per entry.
    ''' Three entries give a wrapper holding three "line" elements. A Nothing array omits the
    ''' wrapper entirely, while an empty array writes an empty wrapper. IsNullable:=false means
    ''' Nothing entries are not written as nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("line", IsNullable:=false)>  _
    Public Property invoiceLines() As LineType()
        Get
            Return Me.invoiceLinesField
        End Get
        Set
            Me.invoiceLinesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Unlike invoiceLines, this has no wrapper. Each array entry becomes its own
    ''' "productFeeSummary" element directly under the invoice, and a Nothing array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("productFeeSummary")>  _
    Public Property productFeeSummary() As ProductFeeSummaryType()
        Get
            Return Me.productFeeSummaryField
        End Get
        Set
            Me.productFeeSummaryField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Totals block for the invoice. Its body is one of two summary shapes, chosen in
    ''' SummaryType.Items.
    ''' </summary>
    Public Property invoiceSummary() As SummaryType
        Get
            Return Me.invoiceSummaryField
        End Get
        Set
            Me.invoiceSummaryField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class InvoiceReferenceType
    
    ''' <summary>
    ''' Text that names the invoice being referred to. It is omitted when Nothing.
    ''' </summary>
    Private originalInvoiceNumberField As String
    
    ''' <summary>
    ''' This Boolean has no DefaultValue attribute, unlike the flags in LineType, so it is written
    ''' even when False.
    ''' </summary>
    Private modifyWithoutMasterField As Boolean = False
    
    ''' <summary>
    ''' Always written, as 0 when never assigned. The property accepts any Integer, including
    ''' negative values.
    ''' </summary>
    Private modificationIndexField As Integer
    
    Public Property originalInvoiceNumber() As String
        Get
            Return Me.originalInvoiceNumberField
        End Get
        Set
            Me.originalInvoiceNumberField = value
        End Set
    End Property
    
    Public Property modifyWithoutMaster() As Boolean
        Get
            Return Me.modifyWithoutMasterField
        End Get
        Set
            Me.modifyWithoutMasterField = value
        End Set
    End Property
    
    Public Property modificationIndex() As Integer
        Get
            Return Me.modificationIndexField
        End Get
        Set
            Me.modificationIndexField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class InvoiceHeadType
    
    ''' <summary>
    ''' The four head parts are reference-typed, so each one is written only when it is not Nothing.
    ''' </summary>
    Private supplierInfoField As SupplierInfoType
    
    Private customerInfoField As CustomerInfoType
    
    Private fiscalRepresentativeInfoField As FiscalRepresentativeType
    
    Private invoiceDetailField As InvoiceDetailType
    
    Public Property supplierInfo() As SupplierInfoType
        Get
            Return Me.supplierInfoField
        End Get
        Set
            Me.supplierInfoField = value
        End Set
    End Property
    
    Public Property customerInfo() As CustomerInfoType
        Get
            Return Me.customerInfoField
        End Get
        Set
            Me.customerInfoField = value
        End Set
    End Property
    
    Public Property fiscalRepresentativeInfo() As FiscalRepresentativeType
        Get
            Return Me.fiscalRepresentativeInfoField
        End Get
        Set
            Me.fiscalRepresentativeInfoField = value
        End Set
    End Property
    
    Public Property invoiceDetail() As InvoiceDetailType
        Get
            Return Me.invoiceDetailField
        End Get
        Set
            Me.invoiceDetailField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class LineType
    
    ''' <summary>
    ''' A line number stored as text. The property does not check that the text is a non-negative
    ''' number; that is left to the caller.
    ''' </summary>
    Private lineNumberField As String
    
    Private lineModificationReferenceField As LineModificationReferenceType
    
    ''' <summary>
    ''' Line numbers of other lines, kept as strings (see referencesToOtherLines for the wrapper
    ''' form).
    ''' </summary>
    Private referencesToOtherLinesField() As String
    
    ''' <summary>
    ''' The field starts at False to match the DefaultValue(false) on its property. As a result, a
    ''' new line omits this element until the flag is set to True.
    ''' </summary>
    Private advanceIndicatorField As Boolean = False
    
    Private productCodesField() As ProductCodeType
    
    ''' <summary>
    ''' Starts at False, but its property has no DefaultValue attribute. So this flag is written on
    ''' every line, even when False.
    ''' </summary>
    Private lineExpressionIndicatorField As Boolean = False
    
    ''' <summary>
    ''' An enum is a value type and cannot signal absence, so its presence is tracked by
    ''' lineNatureIndicatorFieldSpecified.
    ''' </summary>
    Private lineNatureIndicatorField As LineNatureIndicatorType
    
    ''' <summary>
    ''' Presence flag for lineNatureIndicator. While it is False the element is left out, whatever
    ''' the enum holds.
    ''' </summary>
    Private lineNatureIndicatorFieldSpecified As Boolean
    
    Private lineDescriptionField As String
    
    ''' <summary>
    ''' The quantity is written only when quantityFieldSpecified is True. Setting 2.5 here alone
    ''' produces no element; quantitySpecified must also be set to True.
    ''' </summary>
    Private quantityField As Decimal
    
    Private quantityFieldSpecified As Boolean
    
    ''' <summary>
    ''' A unit from the enum, written only when unitOfMeasureFieldSpecified is True. Free-text units
    ''' go in unitOfMeasureOwnField.
    ''' </summary>
    Private unitOfMeasureField As UnitOfMeasureType
    
    Private unitOfMeasureFieldSpecified As Boolean
    
    ''' <summary>
    ''' Free-text unit. Being a reference type, it needs no Specified flag and is omitted when
    ''' Nothing.
    ''' </summary>
    Private unitOfMeasureOwnField As String
    
    Private unitPriceField As Decimal
    
    Private unitPriceFieldSpecified As Boolean
    
    ''' <summary>
    ''' The unit price given in the separate HUF field. Like unitPriceField, it is written only when
    ''' its own Specified flag is True.
    ''' </summary>
    Private unitPriceHUFField As Decimal
    
    Private unitPriceHUFFieldSpecified As Boolean
    
    Private lineDiscountDataField As DiscountDataType
    
    ''' <summary>
    ''' Holds either a LineAmountsNormalType or a LineAmountsSimplifiedType. The property's
    ''' attributes choose the element name.
    ''' </summary>
    Private itemField As Object
    
    Private intermediatedServiceField As Boolean = False
    
    Private aggregateInvoiceLineDataField As AggregateInvoiceLineDataType
    
    Private newTransportMeanField As NewTransportMeanType
    
    Private depositIndicatorField As Boolean = False
    
    Private marginSchemeIndicatorField As MarginSchemeType
    
    Private marginSchemeIndicatorFieldSpecified As Boolean
    
    ''' <summary>
    ''' List of string IDs, written through a wrapper (see ekaerIds).
    ''' </summary>
    Private ekaerIdsField() As String
    
    Private obligatedForProductFeeField As Boolean = False
    
    ''' <summary>
    ''' Decimal excise amount. It is gated by gPCExciseFieldSpecified, because a Decimal cannot be
    ''' Nothing.
    ''' </summary>
    Private gPCExciseField As Decimal
    
    Private gPCExciseFieldSpecified As Boolean
    
    Private dieselOilPurchaseField As DieselOilPurchaseType
    
    Private netaDeclarationField As Boolean = False
    
    Private productFeeClauseField As ProductFeeClauseType
    
    ''' <summary>
    ''' Written as repeated "lineProductFeeContent" siblings with no wrapper. A Nothing array writes
    ''' none of them.
    ''' </summary>
    Private lineProductFeeContentField() As ProductFeeDataType
    
    Private additionalLineDataField() As AdditionalDataType
    
    ''' <summary>
    ''' DataType nonNegativeInteger tells the serializer how to type the text, but the String is
    ''' passed through as stored. So a value such as "-1" is not rejected by this property.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property lineNumber() As String
        Get
            Return Me.lineNumberField
        End Get
        Set
            Me.lineNumberField = value
        End Set
    End Property
    
    Public Property lineModificationReference() As LineModificationReferenceType
        Get
            Return Me.lineModificationReferenceField
        End Get
        Set
            Me.lineModificationReferenceField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Serialized as a "referencesToOtherLines" wrapper with one "referenceToOtherLine" child per
    ''' string. Each child is typed as nonNegativeInteger text, and the wrapper is omitted when the
    ''' array is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("referenceToOtherLine", DataType:="nonNegativeInteger", IsNullable:=false)>  _
    Public Property referencesToOtherLines() As String()
        Get
            Return Me.referencesToOtherLinesField
        End Get
        Set
            Me.referencesToOtherLinesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' With DefaultValue(false), XmlSerializer skips the element whenever the value is False, so
    ''' only True is ever written. On reading, a missing element leaves the field at its False
    ''' initializer.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property advanceIndicator() As Boolean
        Get
            Return Me.advanceIndicatorField
        End Get
        Set
            Me.advanceIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' One "productCode" child per entry inside a "productCodes" wrapper. Nothing entries are not
    ''' written as nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("productCode", IsNullable:=false)>  _
    Public Property productCodes() As ProductCodeType()
        Get
            Return Me.productCodesField
        End Get
        Set
            Me.productCodesField = value
        End Set
    End Property
    
    Public Property lineExpressionIndicator() As Boolean
        Get
            Return Me.lineExpressionIndicatorField
        End Get
        Set
            Me.lineExpressionIndicatorField = value
        End Set
    End Property
    
    Public Property lineNatureIndicator() As LineNatureIndicatorType
        Get
            Return Me.lineNatureIndicatorField
        End Get
        Set
            Me.lineNatureIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. XmlSerializer reads it on write to decide whether
    ''' lineNatureIndicator is emitted, and sets it to True on read when that element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lineNatureIndicatorSpecified() As Boolean
        Get
            Return Me.lineNatureIndicatorFieldSpecified
        End Get
        Set
            Me.lineNatureIndicatorFieldSpecified = value
        End Set
    End Property
    
    Public Property lineDescription() As String
        Get
            Return Me.lineDescriptionField
        End Get
        Set
            Me.lineDescriptionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when quantitySpecified is True. A caller that assigns a quantity must also set
    ''' that flag, or the value is silently dropped from the XML.
    ''' </summary>
    Public Property quantity() As Decimal
        Get
            Return Me.quantityField
        End Get
        Set
            Me.quantityField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for quantity. Deserialization sets it to True when a quantity element was
    ''' found, so callers can tell a missing quantity from an explicit 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property quantitySpecified() As Boolean
        Get
            Return Me.quantityFieldSpecified
        End Get
        Set
            Me.quantityFieldSpecified = value
        End Set
    End Property
    
    Public Property unitOfMeasure() As UnitOfMeasureType
        Get
            Return Me.unitOfMeasureField
        End Get
        Set
            Me.unitOfMeasureField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for unitOfMeasure, following the same rules as quantitySpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property unitOfMeasureSpecified() As Boolean
        Get
            Return Me.unitOfMeasureFieldSpecified
        End Get
        Set
            Me.unitOfMeasureFieldSpecified = value
        End Set
    End Property
    
    Public Property unitOfMeasureOwn() As String
        Get
            Return Me.unitOfMeasureOwnField
        End Get
        Set
            Me.unitOfMeasureOwnField = value
        End Set
    End Property
    
    Public Property unitPrice() As Decimal
        Get
            Return Me.unitPriceField
        End Get
        Set
            Me.unitPriceField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for unitPrice. Like the other Specified properties, it is not written to the
    ''' XML itself.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property unitPriceSpecified() As Boolean
        Get
            Return Me.unitPriceFieldSpecified
        End Get
        Set
            Me.unitPriceFieldSpecified = value
        End Set
    End Property
    
    Public Property unitPriceHUF() As Decimal
        Get
            Return Me.unitPriceHUFField
        End Get
        Set
            Me.unitPriceHUFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for unitPriceHUF. It is independent of unitPriceSpecified, so either price
    ''' can appear without the other.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property unitPriceHUFSpecified() As Boolean
        Get
            Return Me.unitPriceHUFFieldSpecified
        End Get
        Set
            Me.unitPriceHUFFieldSpecified = value
        End Set
    End Property
    
    Public Property lineDiscountData() As DiscountDataType
        Get
            Return Me.lineDiscountDataField
        End Get
        Set
            Me.lineDiscountDataField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Choice slot. A LineAmountsNormalType value is written as "lineAmountsNormal" and a
    ''' LineAmountsSimplifiedType value as "lineAmountsSimplified". Nothing writes neither, and a
    ''' value of any other type makes serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("lineAmountsNormal", GetType(LineAmountsNormalType)),  _
     System.Xml.Serialization.XmlElementAttribute("lineAmountsSimplified", GetType(LineAmountsSimplifiedType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when True, because the value matches DefaultValue(false) otherwise.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property intermediatedService() As Boolean
        Get
            Return Me.intermediatedServiceField
        End Get
        Set
            Me.intermediatedServiceField = value
        End Set
    End Property
    
    Public Property aggregateInvoiceLineData() As AggregateInvoiceLineDataType
        Get
            Return Me.aggregateInvoiceLineDataField
        End Get
        Set
            Me.aggregateInvoiceLineDataField = value
        End Set
    End Property
    
    Public Property newTransportMean() As NewTransportMeanType
        Get
            Return Me.newTransportMeanField
        End Get
        Set
            Me.newTransportMeanField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when True, for the same DefaultValue reason as advanceIndicator.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property depositIndicator() As Boolean
        Get
            Return Me.depositIndicatorField
        End Get
        Set
            Me.depositIndicatorField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Margin scheme enum, written only when marginSchemeIndicatorSpecified is True.
    ''' </summary>
    Public Property marginSchemeIndicator() As MarginSchemeType
        Get
            Return Me.marginSchemeIndicatorField
        End Get
        Set
            Me.marginSchemeIndicatorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property marginSchemeIndicatorSpecified() As Boolean
        Get
            Return Me.marginSchemeIndicatorFieldSpecified
        End Get
        Set
            Me.marginSchemeIndicatorFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Strings go in an "ekaerIds" wrapper, one "ekaerId" child each. A Nothing array omits the
    ''' wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ekaerId", IsNullable:=false)>  _
    Public Property ekaerIds() As String()
        Get
            Return Me.ekaerIdsField
        End Get
        Set
            Me.ekaerIdsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when True, because DefaultValue(false) suppresses False.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property obligatedForProductFee() As Boolean
        Get
            Return Me.obligatedForProductFeeField
        End Get
        Set
            Me.obligatedForProductFeeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' With no XmlElement name given, the element takes the property name "GPCExcise", not the
    ''' field's spelling. It is emitted only while GPCExciseSpecified is True.
    ''' </summary>
    Public Property GPCExcise() As Decimal
        Get
            Return Me.gPCExciseField
        End Get
        Set
            Me.gPCExciseField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for GPCExcise. It works the same way as the other Specified properties.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GPCExciseSpecified() As Boolean
        Get
            Return Me.gPCExciseFieldSpecified
        End Get
        Set
            Me.gPCExciseFieldSpecified = value
        End Set
    End Property
    
    Public Property dieselOilPurchase() As DieselOilPurchaseType
        Get
            Return Me.dieselOilPurchaseField
        End Get
        Set
            Me.dieselOilPurchaseField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when True, because DefaultValue(false) suppresses False.
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property netaDeclaration() As Boolean
        Get
            Return Me.netaDeclarationField
        End Get
        Set
            Me.netaDeclarationField = value
        End Set
    End Property
    
    Public Property productFeeClause() As ProductFeeClauseType
        Get
            Return Me.productFeeClauseField
        End Get
        Set
            Me.productFeeClauseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("lineProductFeeContent")>  _
    Public Property lineProductFeeContent() As ProductFeeDataType()
        Get
            Return Me.lineProductFeeContentField
        End Get
        Set
            Me.lineProductFeeContentField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Repeated "additionalLineData" elements with no wrapper, one per array entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("additionalLineData")>  _
    Public Property additionalLineData() As AdditionalDataType()
        Get
            Return Me.additionalLineDataField
        End Get
        Set
            Me.additionalLineDataField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class ProductFeeSummaryType
    
    ''' <summary>
    ''' Enum with no Specified flag, so it is always written, using whatever value the field holds
    ''' (the enum default if never set).
    ''' </summary>
    Private productFeeOperationField As ProductFeeOperationType
    
    Private productFeeDataField() As ProductFeeDataType
    
    ''' <summary>
    ''' Decimal with no Specified flag, so it is always written, as 0 when never assigned.
    ''' </summary>
    Private productChargeSumField As Decimal
    
    Private paymentEvidenceDocumentDataField As PaymentEvidenceDocumentDataType
    
    Public Property productFeeOperation() As ProductFeeOperationType
        Get
            Return Me.productFeeOperationField
        End Get
        Set
            Me.productFeeOperationField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each entry becomes a separate "productFeeData" element, with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("productFeeData")>  _
    Public Property productFeeData() As ProductFeeDataType()
        Get
            Return Me.productFeeDataField
        End Get
        Set
            Me.productFeeDataField = value
        End Set
    End Property
    
    Public Property productChargeSum() As Decimal
        Get
            Return Me.productChargeSumField
        End Get
        Set
            Me.productChargeSumField = value
        End Set
    End Property
    
    Public Property paymentEvidenceDocumentData() As PaymentEvidenceDocumentDataType
        Get
            Return Me.paymentEvidenceDocumentDataField
        End Get
        Set
            Me.paymentEvidenceDocumentDataField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SummaryType
    
    ''' <summary>
    ''' Backing store for Items. It may hold SummaryNormalType or SummarySimplifiedType entries.
    ''' </summary>
    Private itemsField() As Object
    
    Private summaryGrossDataField As SummaryGrossDataType
    
    ''' <summary>
    ''' Choice list. Each entry's runtime type picks its element name: a SummaryNormalType entry
    ''' writes "summaryNormal" and a SummarySimplifiedType entry writes "summarySimplified". The
    ''' list keeps its order and has no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("summaryNormal", GetType(SummaryNormalType)),  _
     System.Xml.Serialization.XmlElementAttribute("summarySimplified", GetType(SummarySimplifiedType))>  _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional gross totals. They are written only when not Nothing.
    ''' </summary>
    Public Property summaryGrossData() As SummaryGrossDataType
        Get
            Return Me.summaryGrossDataField
        End Get
        Set
            Me.summaryGrossDataField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SupplierInfoType
    
    ''' <summary>
    ''' Tax numbers and the address are object references, so each is omitted while Nothing.
    ''' </summary>
    Private supplierTaxNumberField As TaxNumberType
    
    Private groupMemberTaxNumberField As TaxNumberType
    
    Private communityVatNumberField As String
    
    Private supplierNameField As String
    
    Private supplierAddressField As AddressType
    
    Private supplierBankAccountNumberField As String
    
    ''' <summary>
    ''' Starts at False to match its DefaultValue(false), so it appears in the XML only when True.
    ''' </summary>
    Private individualExemptionField As Boolean = False
    
    Private exciseLicenceNumField As String
    
    Public Property supplierTaxNumber() As TaxNumberType
        Get
            Return Me.supplierTaxNumberField
        End Get
        Set
            Me.supplierTaxNumberField = value
        End Set
    End Property
    
    Public Property groupMemberTaxNumber() As TaxNumberType
        Get
            Return Me.groupMemberTaxNumberField
        End Get
        Set
            Me.groupMemberTaxNumberField = value
        End Set
    End Property
    
    Public Property communityVatNumber() As String
        Get
            Return Me.communityVatNumberField
        End Get
        Set
            Me.communityVatNumberField = value
        End Set
    End Property
    
    Public Property supplierName() As String
        Get
            Return Me.supplierNameField
        End Get
        Set
            Me.supplierNameField = value
        End Set
    End Property
    
    Public Property supplierAddress() As AddressType
        Get
            Return Me.supplierAddressField
        End Get
        Set
            Me.supplierAddressField = value
        End Set
    End Property
    
    Public Property supplierBankAccountNumber() As String
        Get
            Return Me.supplierBankAccountNumberField
        End Get
        Set
            Me.supplierBankAccountNumberField = value
        End Set
    End Property
    
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property individualExemption() As Boolean
        Get
            Return Me.individualExemptionField
        End Get
        Set
            Me.individualExemptionField = value
        End Set
    End Property
    
    Public Property exciseLicenceNum() As String
        Get
            Return Me.exciseLicenceNumField
        End Get
        Set
            Me.exciseLicenceNumField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class CustomerInfoType
    
    ''' <summary>
    ''' Same layout as the supplier's tax number. It is omitted while Nothing.
    ''' </summary>
    Private customerTaxNumberField As TaxNumberType
    
    Private groupMemberTaxNumberField As TaxNumberType
    
    Private communityVatNumberField As String
    
    ''' <summary>
    ''' Text tax ID, omitted when Nothing.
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
        End Set
    End Property
    
    Public Property groupMemberTaxNumber() As TaxNumberType
        Get
            Return Me.groupMemberTaxNumberField
        End Get
        Set
            Me.groupMemberTaxNumberField = value
        End Set
    End Property
    
    Public Property communityVatNumber() As String
        Get
            Return Me.communityVatNumberField
        End Get
        Set
            Me.communityVatNumberField = value
        End Set
    End Property
    
    Public Property thirdStateTaxId() As String
        Get
            Return Me.thirdStateTaxIdField
        End Get
        Set
            Me.thirdStateTaxIdField = value
        End Set
    End Property
    
    Public Property customerName() As String
        Get
            Return Me.customerNameField
        End Get
        Set
            Me.customerNameField = value
        End Set
    End Property
    
    Public Property customerAddress() As AddressType
        Get
            Return Me.customerAddressField
        End Get
        Set
            Me.customerAddressField = value
        End Set
    End Property
    
    Public Property customerBankAccountNumber() As String
        Get
            Return Me.customerBankAccountNumberField
        End Get
        Set
            Me.customerBankAccountNumberField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class FiscalRepresentativeType
    
    ''' <summary>
    ''' Representative's tax number. It is omitted while Nothing, like every reference-typed member
    ''' in this class.
    ''' </summary>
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
        End Set
    End Property
    
    Public Property fiscalRepresentativeName() As String
        Get
            Return Me.fiscalRepresentativeNameField
        End Get
        Set
            Me.fiscalRepresentativeNameField = value
        End Set
    End Property
    
    Public Property fiscalRepresentativeAddress() As AddressType
        Get
            Return Me.fiscalRepresentativeAddressField
        End Get
        Set
            Me.fiscalRepresentativeAddressField = value
        End Set
    End Property
    
    Public Property fiscalRepresentativeBankAccountNumber() As String
        Get
            Return Me.fiscalRepresentativeBankAccountNumberField
        End Get
        Set
            Me.fiscalRepresentativeBankAccountNumberField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class InvoiceDetailType
    
    ''' <summary>
    ''' Enum with no Specified flag, so it is always written. An unassigned instance emits the
    ''' enum's default value.
    ''' </summary>
    Private invoiceCategoryField As InvoiceCategoryType
    
    ''' <summary>
    ''' Unlike the delivery period dates below, this date has no Specified flag. It is always
    ''' written, as Date's default value when never set.
    ''' </summary>
    Private invoiceDeliveryDateField As Date
    
    ''' <summary>
    ''' Period start. It is emitted only when invoiceDeliveryPeriodStartFieldSpecified is True.
    ''' </summary>
    Private invoiceDeliveryPeriodStartField As Date
    
    Private invoiceDeliveryPeriodStartFieldSpecified As Boolean
    
    ''' <summary>
    ''' Period end. It has its own flag, so a start can be written without an end. The code does not
    ''' check that the end falls after the start.
    ''' </summary>
    Private invoiceDeliveryPeriodEndField As Date
    
    Private invoiceDeliveryPeriodEndFieldSpecified As Boolean
    
    ''' <summary>
    ''' Accounting delivery date, gated by its own Specified flag.
    ''' </summary>
    Private invoiceAccountingDeliveryDateField As Date
    
    Private invoiceAccountingDeliveryDateFieldSpecified As Boolean
    
    Private periodicalSettlementField As Boolean = False
    
    Private smallBusinessIndicatorField As Boolean = False
    
    ''' <summary>
    ''' Currency code as text, with no format check in the property.
    ''' </summary>
    Private currencyCodeField As String
    
    ''' <summary>
    ''' Decimal with no Specified flag, so it is written even when 0. A caller who never sets it
    ''' emits an exchange rate of 0.
    ''' </summary>
    Private exchangeRateField As Decimal
    
    Private selfBillingIndicatorField As Boolean = False
    
    ''' <summary>
    ''' Payment method enum. It is written only when paymentMethodFieldSpecified is True.
    ''' </summary>
    Private paymentMethodField As PaymentMethodType
    
    Private paymentMethodFieldSpecified As Boolean
    
    ''' <summary>
    ''' Payment date, gated by paymentDateFieldSpecified and written as date-only.
    ''' </summary>
    Private paymentDateField As Date
    
    Private paymentDateFieldSpecified As Boolean
    
    Private cashAccountingIndicatorField As Boolean = False
    
    ''' <summary>
    ''' Enum with no Specified flag, so it is always present in the XML.
    ''' </summary>
    Private invoiceAppearanceField As InvoiceAppearanceType
    
    Private electronicInvoiceHashField As String
    
    ''' <summary>
    ''' Written as repeated "additionalInvoiceData" siblings with no wrapper.
    ''' </summary>
    Private additionalInvoiceDataField() As AdditionalDataType
    
    Public Property invoiceCategory() As InvoiceCategoryType
        Get
            Return Me.invoiceCategoryField
        End Get
        Set
            Me.invoiceCategoryField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Date-only serialization: any time part is dropped on write.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDeliveryDate() As Date
        Get
            Return Me.invoiceDeliveryDateField
        End Get
        Set
            Me.invoiceDeliveryDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDeliveryPeriodStart() As Date
        Get
            Return Me.invoiceDeliveryPeriodStartField
        End Get
        Set
            Me.invoiceDeliveryPeriodStartField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Keeps invoiceDeliveryPeriodStart out of the XML while False. XmlSerializer sets it to True
    ''' when the element is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceDeliveryPeriodStartSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryPeriodStartFieldSpecified
        End Get
        Set
            Me.invoiceDeliveryPeriodStartFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceDeliveryPeriodEnd() As Date
        Get
            Return Me.invoiceDeliveryPeriodEndField
        End Get
        Set
            Me.invoiceDeliveryPeriodEndField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for invoiceDeliveryPeriodEnd. It is separate from the start flag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceDeliveryPeriodEndSpecified() As Boolean
        Get
            Return Me.invoiceDeliveryPeriodEndFieldSpecified
        End Get
        Set
            Me.invoiceDeliveryPeriodEndFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property invoiceAccountingDeliveryDate() As Date
        Get
            Return Me.invoiceAccountingDeliveryDateField
        End Get
        Set
            Me.invoiceAccountingDeliveryDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for invoiceAccountingDeliveryDate.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property invoiceAccountingDeliveryDateSpecified() As Boolean
        Get
            Return Me.invoiceAccountingDeliveryDateFieldSpecified
        End Get
        Set
            Me.invoiceAccountingDeliveryDateFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written only when True, because of DefaultValue(false).
    ''' </summary>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property periodicalSettlement() As Boolean
        Get
            Return Me.periodicalSettlementField
        End Get
        Set
            Me.periodicalSettlementField = value
        End Set
    End Property
    
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property smallBusinessIndicator() As Boolean
        Get
            Return Me.smallBusinessIndicatorField
        End Get
        Set
            Me.smallBusinessIndicatorField = value
        End Set
    End Property
    
    Public Property currencyCode() As String
        Get
            Return Me.currencyCodeField
        End Get
        Set
            Me.currencyCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always serialized, so a value of 0 reaches the XML as-is.
    ''' </summary>
    Public Property exchangeRate() As Decimal
        Get
            Return Me.exchangeRateField
        End Get
        Set
            Me.exchangeRateField = value
        End Set
    End Property
    
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property selfBillingIndicator() As Boolean
        Get
            Return Me.selfBillingIndicatorField
        End Get
        Set
            Me.selfBillingIndicatorField = value
        End Set
    End Property
    
    Public Property paymentMethod() As PaymentMethodType
        Get
            Return Me.paymentMethodField
        End Get
        Set
            Me.paymentMethodField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for paymentMethod. Without it, an assigned method is not written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paymentMethodSpecified() As Boolean
        Get
            Return Me.paymentMethodFieldSpecified
        End Get
        Set
            Me.paymentMethodFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Date-only output, and only while paymentDateSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property paymentDate() As Date
        Get
            Return Me.paymentDateField
        End Get
        Set
            Me.paymentDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Presence switch for paymentDate. On read it tells an absent date apart from Date's default
    ''' value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paymentDateSpecified() As Boolean
        Get
            Return Me.paymentDateFieldSpecified
        End Get
        Set
            Me.paymentDateFieldSpecified = value
        End Set
    End Property
    
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property cashAccountingIndicator() As Boolean
        Get
            Return Me.cashAccountingIndicatorField
        End Get
        Set
            Me.cashAccountingIndicatorField = value
        End Set
    End Property
    
    Public Property invoiceAppearance() As InvoiceAppearanceType
        Get
            Return Me.invoiceAppearanceField
        End Get
        Set
            Me.invoiceAppearanceField = value
        End Set
    End Property
    
    Public Property electronicInvoiceHash() As String
        Get
            Return Me.electronicInvoiceHashField
        End Get
        Set
            Me.electronicInvoiceHashField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("additionalInvoiceData")>  _
    Public Property additionalInvoiceData() As AdditionalDataType()
        Get
            Return Me.additionalInvoiceDataField
        End Get
        Set
            Me.additionalInvoiceDataField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class AddressType
    
    ''' <summary>
    ''' Holds a DetailedAddressType or a SimpleAddressType. The runtime type chooses the element.
    ''' </summary>
    Private itemField As Object
    
    ''' <summary>
    ''' Exactly one address element is written, named by the held type: "detailedAddress" or
    ''' "simpleAddress". Nothing writes none, and any other type makes serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("detailedAddress", GetType(DetailedAddressType)),  _
     System.Xml.Serialization.XmlElementAttribute("simpleAddress", GetType(SimpleAddressType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SimpleAddressType
    
    ''' <summary>
    ''' A new instance starts with "HU". With no DefaultValue attribute, that code is written on
    ''' every address unless it is replaced or set to Nothing.
    ''' </summary>
    Private countryCodeField As String = "HU"
    
    ''' <summary>
    ''' Optional text, omitted while Nothing. The same applies to the postal code, city and detail
    ''' fields below.
    ''' </summary>
    Private regionField As String
    
    Private postalCodeField As String
    
    Private cityField As String
    
    Private additionalAddressDetailField As String
    
    Public Property countryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set
            Me.countryCodeField = value
        End Set
    End Property
    
    Public Property region() As String
        Get
            Return Me.regionField
        End Get
        Set
            Me.regionField = value
        End Set
    End Property
    
    Public Property postalCode() As String
        Get
            Return Me.postalCodeField
        End Get
        Set
            Me.postalCodeField = value
        End Set
    End Property
    
    Public Property city() As String
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
        End Set
    End Property
    
    Public Property additionalAddressDetail() As String
        Get
            Return Me.additionalAddressDetailField
        End Get
        Set
            Me.additionalAddressDetailField = value
        End Set
    End Property
End Class
