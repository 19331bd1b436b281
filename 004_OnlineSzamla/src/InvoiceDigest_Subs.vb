' Models a paged answer about chains of related invoices. InvoiceChainDigestResultType holds two
' page counters and an array of InvoiceChainElementType. Each element bundles three parts: an
' InvoiceChainDigestType for one invoice operation, an InvoiceLinesType holding the highest line
' number plus NewCreatedLinesType intervals, and the InvoiceReferenceDataType declared beside
' InvoiceDataResultType. XmlSerializer fills the whole tree from a response document, and callers
' walk down from the result to each element. No class checks or cross-references another.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class NewCreatedLinesType

    ''' <summary>
    ''' Kept as a String because XmlSerializer maps the nonNegativeInteger type only to String.
    ''' Parse before comparing or doing arithmetic: compared as text, "10" sorts before "9".
    ''' </summary>
    Private lineNumberIntervalStartField As String

    ''' <summary>
    ''' Forms one range together with lineNumberIntervalStart. Nothing checks that the end is not
    ''' below the start, or that either value lies within maxLineNumber.
    ''' </summary>
    Private lineNumberIntervalEndField As String

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property lineNumberIntervalStart() As String
        Get
            Return Me.lineNumberIntervalStartField
        End Get
        Set(ByVal value As String)
            Me.lineNumberIntervalStartField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property lineNumberIntervalEnd() As String
        Get
            Return Me.lineNumberIntervalEndField
        End Get
        Set(ByVal value As String)
            Me.lineNumberIntervalEndField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class InvoiceLinesType

    ''' <summary>
    ''' Follows the same String-for-nonNegativeInteger rule as the interval bounds, so parse it
    ''' before any numeric use.
    ''' </summary>
    Private maxLineNumberField As String

    ''' <summary>
    ''' May hold several intervals, or be Nothing when no newCreatedLines element was present.
    ''' </summary>
    Private newCreatedLinesField() As NewCreatedLinesType

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property maxLineNumber() As String
        Get
            Return Me.maxLineNumberField
        End Get
        Set(ByVal value As String)
            Me.maxLineNumberField = value
        End Set
    End Property

    ''' <summary>
    ''' There is no wrapper element: each array item is written as its own newCreatedLines sibling,
    ''' so two intervals become two consecutive elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("newCreatedLines")> _
    Public Property newCreatedLines() As NewCreatedLinesType()
        Get
            Return Me.newCreatedLinesField
        End Get
        Set(ByVal value As NewCreatedLinesType())
            Me.newCreatedLinesField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class InvoiceChainDigestType

    Private invoiceNumberField As String

    Private batchIndexField As Integer

    ''' <summary>
    ''' XmlSerializer writes batchIndex only when this flag is True, and sets the flag to True on
    ''' reading when the element is present. A batchIndex of 0 with the flag False therefore means
    ''' the element was absent, not that the index was zero.
    ''' </summary>
    Private batchIndexFieldSpecified As Boolean

    Private invoiceOperationField As ManageInvoiceOperationType

    Private supplierTaxNumberField As String

    Private customerTaxNumberField As String

    Private insDateField As Date

    Private originalRequestVersionField As OriginalRequestVersionType

    Public Property invoiceNumber() As String
        Get
            Return Me.invoiceNumberField
        End Get
        Set(ByVal value As String)
            Me.invoiceNumberField = value
        End Set
    End Property

    Public Property batchIndex() As Integer
        Get
            Return Me.batchIndexField
        End Get
        Set(ByVal value As Integer)
            Me.batchIndexField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still uses it, through the
    ''' Specified naming pattern, to decide whether batchIndex is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property batchIndexSpecified() As Boolean
        Get
            Return Me.batchIndexFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.batchIndexFieldSpecified = value
        End Set
    End Property

    Public Property invoiceOperation() As ManageInvoiceOperationType
        Get
            Return Me.invoiceOperationField
        End Get
        Set(ByVal value As ManageInvoiceOperationType)
            Me.invoiceOperationField = value
        End Set
    End Property

    Public Property supplierTaxNumber() As String
        Get
            Return Me.supplierTaxNumberField
        End Get
        Set(ByVal value As String)
            Me.supplierTaxNumberField = value
        End Set
    End Property

    Public Property customerTaxNumber() As String
        Get
            Return Me.customerTaxNumberField
        End Get
        Set(ByVal value As String)
            Me.customerTaxNumberField = value
        End Set
    End Property

    ''' <summary>
    ''' Required dateTime, so it is always written. If it was never set, it goes out as
    ''' Date.MinValue.
    ''' </summary>
    Public Property insDate() As Date
        Get
            Return Me.insDateField
        End Get
        Set(ByVal value As Date)
            Me.insDateField = value
        End Set
    End Property

    Public Property originalRequestVersion() As OriginalRequestVersionType
        Get
            Return Me.originalRequestVersionField
        End Get
        Set(ByVal value As OriginalRequestVersionType)
            Me.originalRequestVersionField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class InvoiceChainElementType

    ''' <summary>
    ''' Each of the three parts is Nothing after reading if its element was missing, and this class
    ''' does not insist on any of them.
    ''' </summary>
    Private invoiceChainDigestField As InvoiceChainDigestType

    Private invoiceLinesField As InvoiceLinesType

    Private invoiceReferenceDataField As InvoiceReferenceDataType

    Public Property invoiceChainDigest() As InvoiceChainDigestType
        Get
            Return Me.invoiceChainDigestField
        End Get
        Set(ByVal value As InvoiceChainDigestType)
            Me.invoiceChainDigestField = value
        End Set
    End Property

    Public Property invoiceLines() As InvoiceLinesType
        Get
            Return Me.invoiceLinesField
        End Get
        Set(ByVal value As InvoiceLinesType)
            Me.invoiceLinesField = value
        End Set
    End Property

    Public Property invoiceReferenceData() As InvoiceReferenceDataType
        Get
            Return Me.invoiceReferenceDataField
        End Get
        Set(ByVal value As InvoiceReferenceDataType)
            Me.invoiceReferenceDataField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class InvoiceChainDigestResultType

    ''' <summary>
    ''' Required integer, always written, and 0 if never set.
    ''' </summary>
    Private currentPageField As Integer

    ''' <summary>
    ''' Plain counter stored beside currentPage. Nothing enforces that currentPage stays at or below
    ''' it, so a page 2 of 3 and a page 4 of 3 both load without complaint.
    ''' </summary>
    Private availablePageField As Integer

    Private invoiceChainElementField() As InvoiceChainElementType

    Public Property currentPage() As Integer
        Get
            Return Me.currentPageField
        End Get
        Set(ByVal value As Integer)
            Me.currentPageField = value
        End Set
    End Property

    Public Property availablePage() As Integer
        Get
            Return Me.availablePageField
        End Get
        Set(ByVal value As Integer)
            Me.availablePageField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated invoiceChainElement siblings with no wrapper element. A page with no elements can
    ''' come back as Nothing rather than an empty array, so check before looping.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("invoiceChainElement")> _
    Public Property invoiceChainElement() As InvoiceChainElementType()
        Get
            Return Me.invoiceChainElementField
        End Get
        Set(ByVal value As InvoiceChainElementType())
            Me.invoiceChainElementField = value
        End Set
    End Property
End Class
