' Root request and response messages for querying invoice data and transaction status, all in the
' API namespace. Each class inherits its header and common fields from BasicRequestType or
' BasicResponseType, and calls RaisePropertyChanged, which none of these classes declare. The
' invoice data request carries a page number and one of two query forms, and its response carries
' a result list. The status request names a transaction id and an optional flag, and its response
' returns an array of processing results.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization



'''<summary>
'''QueryInvoiceDataRequest
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class QueryInvoiceDataRequest
    Inherits BasicRequestType
    
    ''' <summary>
    ''' An Integer with no Specified flag, so it is always serialized. It is 0 if never set, and no
    ''' range is enforced here.
    ''' </summary>
    Private pageField As Integer
    
    ''' <summary>
    ''' Holds one of two query forms; a null value omits the element.
    ''' </summary>
    Private itemField As Object
    
    '''<remarks/>
    Public Property page() As Integer
        Get
            Return Me.pageField
        End Get
        Set
            Me.pageField = value
            Me.RaisePropertyChanged("page")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("invoiceQuery", GetType(InvoiceQueryType)),  _
     System.Xml.Serialization.XmlElementAttribute("queryParams", GetType(InvoiceQueryParamsType))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
            Me.RaisePropertyChanged("Item")
        End Set
    End Property
End Class

'''<summary>
'''QueryInvoiceDataResponse
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class QueryInvoiceDataResponse
    Inherits BasicResponseType
    
    ''' <summary>
    ''' If null, the queryResults element is omitted.
    ''' </summary>
    Private queryResultsField As InvoiceQueryResultListType
    
    '''<remarks/>
    Public Property queryResults() As InvoiceQueryResultListType
        Get
            Return Me.queryResultsField
        End Get
        Set
            Me.queryResultsField = value
            Me.RaisePropertyChanged("queryResults")
        End Set
    End Property
End Class

'''<summary>
'''QueryInvoiceStatusRequest
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class QueryInvoiceStatusRequest
    Inherits BasicRequestType
    
    ''' <summary>
    ''' Sent as given, with no format check.
    ''' </summary>
    Private transactionIdField As String
    
    ''' <summary>
    ''' The initial False matches the DefaultValue, so the element is omitted while False and
    ''' written only when set to True.
    ''' </summary>
    Private returnOriginalRequestField As Boolean = false
    
    '''<remarks/>
    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set
            Me.transactionIdField = value
            Me.RaisePropertyChanged("transactionId")
        End Set
    End Property
    
    '''<remarks/>
    <System.ComponentModel.DefaultValueAttribute(false)>  _
    Public Property returnOriginalRequest() As Boolean
        Get
            Return Me.returnOriginalRequestField
        End Get
        Set
            Me.returnOriginalRequestField = value
            Me.RaisePropertyChanged("returnOriginalRequest")
        End Set
    End Property
End Class

'''<summary>
'''QueryInvoiceStatusResponse
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class QueryInvoiceStatusResponse
    Inherits BasicResponseType
    
    ''' <summary>
    ''' Written as a processingResults wrapper holding one processingResult element per entry.
    ''' Nothing entries are skipped because IsNullable is false.
    ''' </summary>
    Private processingResultsField() As ProcessingResultType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("processingResult", IsNullable:=false)>  _
    Public Property processingResults() As ProcessingResultType()
        Get
            Return Me.processingResultsField
        End Get
        Set
            Me.processingResultsField = value
            Me.RaisePropertyChanged("processingResults")
        End Set
    End Property
End Class
