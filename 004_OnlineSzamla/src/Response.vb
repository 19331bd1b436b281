' Defines the response side. Intermediate classes ending in ResponseType extend BasicResponseType
' with one payload each, and empty root classes give each payload its top-level element name, so
' XmlSerializer can read a returned document into the right object. Reading with the root class
' that matches the expected answer yields both the inherited base fields and the payload, for
' example QueryInvoiceDataResponse, then invoiceDataResult, then the bytes and audit data in
' InvoiceDataResultType. ManageInvoiceResponse and ManageAnnulmentResponse share
' TransactionResponseType, so they add only a transactionId. GeneralExceptionResponse instead
' extends BasicResultType.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class TransactionResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Shared by ManageInvoiceResponse and ManageAnnulmentResponse through inheritance, and kept as
    ''' the raw string that was received, with no format check.
    ''' </summary>
    Private transactionIdField As String

    Public Property transactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set(ByVal value As String)
            Me.transactionIdField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryInvoiceDataResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Nothing when the response lacks this element, so test it before reading invoiceData or
    ''' auditData.
    ''' </summary>
    Private invoiceDataResultField As InvoiceDataResultType

    Public Property invoiceDataResult() As InvoiceDataResultType
        Get
            Return Me.invoiceDataResultField
        End Get
        Set(ByVal value As InvoiceDataResultType)
            Me.invoiceDataResultField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryTransactionStatusResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Single wrapper object whose contents are defined elsewhere. It may be Nothing if the element
    ''' was missing from the document.
    ''' </summary>
    Private processingResultsField As ProcessingResultListType

    Public Property processingResults() As ProcessingResultListType
        Get
            Return Me.processingResultsField
        End Get
        Set(ByVal value As ProcessingResultListType)
            Me.processingResultsField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryInvoiceDigestResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Payload of QueryInvoiceDigestResponse, and Nothing when absent.
    ''' </summary>
    Private invoiceDigestResultField As InvoiceDigestResultType

    Public Property invoiceDigestResult() As InvoiceDigestResultType
        Get
            Return Me.invoiceDigestResultField
        End Get
        Set(ByVal value As InvoiceDigestResultType)
            Me.invoiceDigestResultField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryInvoiceCheckResponseType
    Inherits BasicResponseType

    Private invoiceCheckResultField As Boolean

    ''' <summary>
    ''' Explicit False mirrors the default. invoiceCheckResult has no Specified companion, so a
    ''' document lacking the element still reads as False. False alone therefore cannot tell a
    ''' returned false from a missing element.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.invoiceCheckResultField = False
    End Sub

    Public Property invoiceCheckResult() As Boolean
        Get
            Return Me.invoiceCheckResultField
        End Get
        Set(ByVal value As Boolean)
            Me.invoiceCheckResultField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryTransactionListResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Payload of QueryTransactionListResponse, and Nothing when the element is absent.
    ''' </summary>
    Private transactionListResultField As TransactionListResultType

    Public Property transactionListResult() As TransactionListResultType
        Get
            Return Me.transactionListResultField
        End Get
        Set(ByVal value As TransactionListResultType)
            Me.transactionListResultField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryInvoiceChainDigestResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Leads to the paged InvoiceChainDigestResultType, whose currentPage and availablePage are
    ''' read from here.
    ''' </summary>
    Private invoiceChainDigestResultField As InvoiceChainDigestResultType

    Public Property invoiceChainDigestResult() As InvoiceChainDigestResultType
        Get
            Return Me.invoiceChainDigestResultField
        End Get
        Set(ByVal value As InvoiceChainDigestResultType)
            Me.invoiceChainDigestResultField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class TokenExchangeResponseType
    Inherits BasicResponseType

    ''' <summary>
    ''' Decoded from base64 by XmlSerializer, so 16 base64 characters in the document arrive here as
    ''' 12 bytes. The bytes are kept as received and are not interpreted here.
    ''' </summary>
    Private encodedExchangeTokenField() As Byte

    ''' <summary>
    ''' Required dateTime, so a value that was never set is written as Date.MinValue.
    ''' </summary>
    Private tokenValidityFromField As Date

    ''' <summary>
    ''' Nothing checks that this comes after tokenValidityFrom, and no comparison with the current
    ''' time is made here.
    ''' </summary>
    Private tokenValidityToField As Date

    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
    Public Property encodedExchangeToken() As Byte()
        Get
            Return Me.encodedExchangeTokenField
        End Get
        Set(ByVal value As Byte())
            Me.encodedExchangeTokenField = value
        End Set
    End Property

    Public Property tokenValidityFrom() As Date
        Get
            Return Me.tokenValidityFromField
        End Get
        Set(ByVal value As Date)
            Me.tokenValidityFromField = value
        End Set
    End Property

    Public Property tokenValidityTo() As Date
        Get
            Return Me.tokenValidityToField
        End Get
        Set(ByVal value As Date)
            Me.tokenValidityToField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class QueryTaxpayerResponseType
    Inherits BasicResponseType

    Private infoDateField As Date

    ''' <summary>
    ''' XmlSerializer writes infoDate only when this flag is True, and sets it to True on reading
    ''' when the element is present. While the flag is False, infoDate holds Date.MinValue and
    ''' carries no meaning.
    ''' </summary>
    Private infoDateFieldSpecified As Boolean

    Private taxpayerValidityField As Boolean

    ''' <summary>
    ''' Same pattern as infoDate. taxpayerValidity False with this flag False means the element was
    ''' absent, which differs from a returned false with the flag True.
    ''' </summary>
    Private taxpayerValidityFieldSpecified As Boolean

    Private taxpayerDataField As TaxpayerDataType

    Public Property infoDate() As Date
        Get
            Return Me.infoDateField
        End Get
        Set(ByVal value As Date)
            Me.infoDateField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML while XmlSerializer still consults it for infoDate.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoDateSpecified() As Boolean
        Get
            Return Me.infoDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.infoDateFieldSpecified = value
        End Set
    End Property

    Public Property taxpayerValidity() As Boolean
        Get
            Return Me.taxpayerValidityField
        End Get
        Set(ByVal value As Boolean)
            Me.taxpayerValidityField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML while XmlSerializer still consults it for
    ''' taxpayerValidity.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property taxpayerValiditySpecified() As Boolean
        Get
            Return Me.taxpayerValidityFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.taxpayerValidityFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing when the response has no taxpayerData element, so check it before reading its
    ''' members.
    ''' </summary>
    Public Property taxpayerData() As TaxpayerDataType
        Get
            Return Me.taxpayerDataField
        End Get
        Set(ByVal value As TaxpayerDataType)
            Me.taxpayerDataField = value
        End Set
    End Property
End Class

''' <summary>
''' Extends BasicResultType rather than BasicResponseType, so code that handles the other responses
''' through BasicResponseType will not accept this object. Read it with its own serializer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class GeneralExceptionResponse
    Inherits BasicResultType
End Class

''' <summary>
''' Has the same shape as ManageInvoiceResponse, and only the root element name differs. A
''' serializer built for one of the two rejects a document rooted in the other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class ManageAnnulmentResponse
    Inherits TransactionResponseType
End Class

''' <summary>
''' Root element for the invoice management answer. Its transactionId comes from
''' TransactionResponseType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class ManageInvoiceResponse
    Inherits TransactionResponseType
End Class

''' <summary>
''' Root element for the taxpayer answer. Check infoDateSpecified and taxpayerValiditySpecified
''' before trusting those two values.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryTaxpayerResponse
    Inherits QueryTaxpayerResponseType
End Class

''' <summary>
''' Root element for the chain digest answer, which carries one page of InvoiceChainElementType
''' items.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceChainDigestResponse
    Inherits QueryInvoiceChainDigestResponseType
End Class

''' <summary>
''' Root element for the check answer, whose whole payload is the single invoiceCheckResult Boolean.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceCheckResponse
    Inherits QueryInvoiceCheckResponseType
End Class

''' <summary>
''' Root element for the invoice data answer. The invoice bytes inside are already base64-decoded
''' once read.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceDataResponse
    Inherits QueryInvoiceDataResponseType
End Class

''' <summary>
''' Root element for the invoice digest answer, with its payload in invoiceDigestResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceDigestResponse
    Inherits QueryInvoiceDigestResponseType
End Class

''' <summary>
''' Root element for the transaction list answer, with its payload in transactionListResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryTransactionListResponse
    Inherits QueryTransactionListResponseType
End Class

''' <summary>
''' Root element for the transaction status answer, with its payload in processingResults.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryTransactionStatusResponse
    Inherits QueryTransactionStatusResponseType
End Class

''' <summary>
''' Root element for the token exchange answer. The token bytes and validity window come from
''' TokenExchangeResponseType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class TokenExchangeResponse
    Inherits TokenExchangeResponseType
End Class
