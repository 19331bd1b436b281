' Root messages for managing invoices, plus a general exception response. GeneralExceptionResponse
' adds nothing to BasicResultType and only gives that content its own root element.
' ManageInvoiceRequest carries an exchange token and a list of invoice operations, and
' ManageInvoiceResponse returns a transaction id. Setters raise PropertyChanged through the
' inherited RaisePropertyChanged.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


'''<summary>
'''GeneralExceptionResponse
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class GeneralExceptionResponse
    Inherits BasicResultType
End Class

'''<summary>
'''ManageInvoiceRequest
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class ManageInvoiceRequest
    Inherits BasicRequestType
    
    ''' <summary>
    ''' Held as plain text, while TokenExchangeResponse delivers encodedExchangeToken as bytes, so
    ''' any conversion between the two happens outside these classes.
    ''' </summary>
    Private exchangeTokenField As String
    
    ''' <summary>
    ''' If left null, the invoiceOperations element is omitted.
    ''' </summary>
    Private invoiceOperationsField As InvoiceOperationListType
    
    '''<remarks/>
    Public Property exchangeToken() As String
        Get
            Return Me.exchangeTokenField
        End Get
        Set
            Me.exchangeTokenField = value
            Me.RaisePropertyChanged("exchangeToken")
        End Set
    End Property
    
    '''<remarks/>
    Public Property invoiceOperations() As InvoiceOperationListType
        Get
            Return Me.invoiceOperationsField
        End Get
        Set
            Me.invoiceOperationsField = value
            Me.RaisePropertyChanged("invoiceOperations")
        End Set
    End Property
End Class

'''<summary>
'''ManageInvoiceResponse
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class ManageInvoiceResponse
    Inherits BasicResponseType
    
    ''' <summary>
    ''' Deserialized as given; nothing here interprets the id.
    ''' </summary>
    Private transactionIdField As String
    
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
End Class
