' Object model for an invoice payload in a data namespace. InvoiceType holds exactly one choice,
' either an exchange object or an annulment object. InvoiceExchangeType groups a reference, a
' head, line items, product fee summaries and totals. InvoiceHeadType groups supplier, customer,
' fiscal representative and invoice data. XmlSerializer walks these from InvoiceType downward.
' Every setter stores its value and then raises PropertyChanged with the property name, and
' nothing here checks the values.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


'''<summary>
'''InvoiceType
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class InvoiceType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Typed as Object because it holds one of two element kinds; a null value means no choice
    ''' element is written.
    ''' </summary>
    Private itemField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("invoiceExchange", GetType(InvoiceExchangeType)),  _
     System.Xml.Serialization.XmlElementAttribute("invoiceAnnulment", GetType(InvoiceAnnulmentType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
            ' The event reports the name Item, not the element name chosen at serialization.
            Me.RaisePropertyChanged("Item")
        End Set
    End Property
    
    '''<summary>
    '''Occurs when a property value changes.
    '''</summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<summary>
    '''Raises the PropertyChanged Event
    '''</summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

'''<summary>
'''InvoiceAnnulmentType
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class InvoiceAnnulmentType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Stored as given; nothing here checks that it matches an existing invoice.
    ''' </summary>
    Private annulmentReferenceField As String
    
    ''' <summary>
    ''' Kept as text, so the caller supplies the timestamp already in the required format.
    ''' </summary>
    Private annulmentTimestampField As String
    
    ''' <summary>
    ''' This enum has no Specified flag, so it is always written. If it is never set, it serializes
    ''' as the enum's member whose value is zero.
    ''' </summary>
    Private annulmentCodeField As AnnulmentCodeType
    
    ''' <summary>
    ''' Free text, and null omits the element.
    ''' </summary>
    Private annulmentReasonField As String
    
    '''<remarks/>
    Public Property annulmentReference() As String
        Get
            Return Me.annulmentReferenceField
        End Get
        Set
            Me.annulmentReferenceField = value
            Me.RaisePropertyChanged("annulmentReference")
        End Set
    End Property
    
    '''<remarks/>
    Public Property annulmentTimestamp() As String
        Get
            Return Me.annulmentTimestampField
        End Get
        Set
            Me.annulmentTimestampField = value
            Me.RaisePropertyChanged("annulmentTimestamp")
        End Set
    End Property
    
    '''<remarks/>
    Public Property annulmentCode() As AnnulmentCodeType
        Get
            Return Me.annulmentCodeField
        End Get
        Set
            Me.annulmentCodeField = value
            Me.RaisePropertyChanged("annulmentCode")
        End Set
    End Property
    
    '''<remarks/>
    Public Property annulmentReason() As String
        Get
            Return Me.annulmentReasonField
        End Get
        Set
            Me.annulmentReasonField = value
            Me.RaisePropertyChanged("annulmentReason")
        End Set
    End Property
    
    '''<summary>
    '''Occurs when a property value changes.
    '''</summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<summary>
    '''Raises the PropertyChanged Event
    '''</summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

'''<summary>
'''InvoiceExchangeType
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class InvoiceExchangeType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' If left null, the invoiceReference element is omitted from the output.
    ''' </summary>
    Private invoiceReferenceField As InvoiceReferenceType
    
    Private invoiceHeadField As InvoiceHeadType
    
    ''' <summary>
    ''' Serialized as a wrapper invoiceLines element that holds one line element per array entry.
    ''' With IsNullable false, Nothing entries are skipped rather than written as nil elements. A
    ''' null array omits the wrapper, while an empty array writes an empty wrapper.
    ''' </summary>
    Private invoiceLinesField() As LineType
    
    ''' <summary>
    ''' Unlike invoiceLines, this array has no wrapper element.
    ''' </summary>
    Private productFeeSummaryField() As ProductFeeSummaryType
    
    ''' <summary>
    ''' A single totals object; if it is null, the element is left out.
    ''' </summary>
    Private invoiceSummaryField As SummaryType
    
    '''<remarks/>
    Public Property invoiceReference() As InvoiceReferenceType
        Get
            Return Me.invoiceReferenceField
        End Get
        Set
            Me.invoiceReferenceField = value
            Me.RaisePropertyChanged("invoiceReference")
        End Set
    End Property
    
    '''<remarks/>
    Public Property invoiceHead() As InvoiceHeadType
        Get
            Return Me.invoiceHeadField
        End Get
        Set
            Me.invoiceHeadField = value
            Me.RaisePropertyChanged("invoiceHead")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("line", IsNullable:=false)>  _
    Public Property invoiceLines() As LineType()
        Get
            Return Me.invoiceLinesField
        End Get
        Set
            Me.invoiceLinesField = value
            Me.RaisePropertyChanged("invoiceLines")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("productFeeSummary")>  _
    Public Property productFeeSummary() As ProductFeeSummaryType()
        Get
            Return Me.productFeeSummaryField
        End Get
        Set
            Me.productFeeSummaryField = value
            Me.RaisePropertyChanged("productFeeSummary")
        End Set
    End Property
    
    '''<remarks/>
    Public Property invoiceSummary() As SummaryType
        Get
            Return Me.invoiceSummaryField
        End Get
        Set
            Me.invoiceSummaryField = value
            Me.RaisePropertyChanged("invoiceSummary")
        End Set
    End Property
    
    '''<summary>
    '''Occurs when a property value changes.
    '''</summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<summary>
    '''Raises the PropertyChanged Event
    '''</summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

'''<summary>
'''InvoiceHeadType
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/data")>  _
Public Class InvoiceHeadType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Each of the four head parts is a separate object reference, and any one left null is simply
    ''' omitted when serialized.
    ''' </summary>
    Private supplierInfoField As SupplierInfoType
    
    Private customerInfoField As CustomerInfoType
    
    ''' <summary>
    ''' Stored like the other parts; null omits the element.
    ''' </summary>
    Private fiscalRepresentativeInfoField As FiscalRepresentativeType
    
    ''' <summary>
    ''' A null here omits the invoiceData element.
    ''' </summary>
    Private invoiceDataField As InvoiceDataType
    
    '''<remarks/>
    Public Property supplierInfo() As SupplierInfoType
        Get
            Return Me.supplierInfoField
        End Get
        Set
            Me.supplierInfoField = value
            Me.RaisePropertyChanged("supplierInfo")
        End Set
    End Property
    
    '''<remarks/>
    Public Property customerInfo() As CustomerInfoType
        Get
            Return Me.customerInfoField
        End Get
        Set
            Me.customerInfoField = value
            Me.RaisePropertyChanged("customerInfo")
        End Set
    End Property
    
    '''<remarks/>
    Public Property fiscalRepresentativeInfo() As FiscalRepresentativeType
        Get
            Return Me.fiscalRepresentativeInfoField
        End Get
        Set
            Me.fiscalRepresentativeInfoField = value
            Me.RaisePropertyChanged("fiscalRepresentativeInfo")
        End Set
    End Property
    
    '''<remarks/>
    Public Property invoiceData() As InvoiceDataType
        Get
            Return Me.invoiceDataField
        End Get
        Set
            Me.invoiceDataField = value
            Me.RaisePropertyChanged("invoiceData")
        End Set
    End Property
    
    '''<summary>
    '''Occurs when a property value changes.
    '''</summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<summary>
    '''Raises the PropertyChanged Event
    '''</summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Raised after storing, so handlers see the new value.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
