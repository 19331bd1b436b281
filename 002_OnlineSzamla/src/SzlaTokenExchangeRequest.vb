' Requests an exchange token and keeps its decrypted form. The caller serializes the object with
' GenXML and hands the text to Send, which posts it to the tokenExchange endpoint. Assigning
' response parses the reply into Token and immediately decrypts its encoded token into
' decodedExchangeToken. An XML error reply goes into GeneralError instead.
Imports System.Text

<System.Serializable(), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api", _
     IsNullable:=False, ElementName:="TokenExchangeRequest"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(TokenExchangeRequest)), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Class SzlaTokenExchangeRequest : Inherits TokenExchangeRequest
    Implements NavInterface
    Private xmldata As String = Nothing
    Private _response As String = String.Empty
    Private _errorresponse As String = String.Empty
    Private _decodedExchangeToken As String = String.Empty

#Region "Response"
    Public Token As TokenExchangeResponse

#End Region

#Region "Error Response"
    Public GeneralError As GeneralErrorResponse

#End Region

    ''' <summary>
    ''' XML string
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property response As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(value As String)
            _response = value
            SetResponseObject()
        End Set
    End Property

    ''' <summary>
    ''' XML string
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property errorresponse As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(value As String)
            _errorresponse = value
            SetErrorObject()
        End Set
    End Property

    ''' <summary>
    ''' Empty until a successful response has been parsed and decrypted; XmlIgnore keeps it out of
    ''' the request XML.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property decodedExchangeToken As String
        Get
            Return _decodedExchangeToken
        End Get
    End Property

#Region "NavInterface"

    Sub New()
        ' CreateEmptyObject runs first, so SetHeader and SetUser get non-Nothing header and user
        ' objects.
        CreateEmptyObject()
        SetHeader(Me.header)
        SetSoftware(Me.software)
        SetUser(Me.user, Me.header)
    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType
        Me.user = New UserHeaderType
        ' The timestamp is fixed at construction, not at send time.
        utcDate = Date.UtcNow
    End Sub

    Public Function GenXML() As String
        Dim result As String
        ' Uses the runtime type, so the XmlRoot element TokenExchangeRequest and XmlIgnore on the
        ' raw strings apply.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(Me.GetType())
        Using writer As System.IO.StringWriter = New StringWriterWithEncoding(Encoding.UTF8)
            serializer.Serialize(writer, Me)
            result = writer.ToString
        End Using
        Return result
    End Function

    Public Sub Send(xmldata As String)
        Dim req As New SendRequestEventArgs()
        req.uri = "tokenExchange"
        req.xmldata = xmldata
        Utils.Send(req)
        ' A non-empty reply wins; otherwise the error text is assigned, which parses it if it is
        ' XML.
        If Not String.IsNullOrEmpty(req.response) Then
            response = req.response
        Else
            errorresponse = req.errorresponse
        End If
    End Sub

    Private Sub SetResponseObject()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(TokenExchangeResponse))
        Using reader As New System.IO.StringReader(response)
            Token = CType(serializer.Deserialize(reader), TokenExchangeResponse)
        End Using
        ' XmlSerializer has already turned the token's base64 text into bytes, and it is
        ' re-encoded to Base64 for AES_Decrypt with decKey. A decryption failure throws out of the
        ' response setter after _response and Token are already set.
        _decodedExchangeToken = AES_Decrypt(Convert.ToBase64String(Token.encodedExchangeToken), decKey)
    End Sub

    Private Sub SetErrorObject()
        ' Case-insensitive check for an XML declaration; other error text is not parsed.
        If errorresponse.ToLower.Contains("<?xml") Then
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(GeneralErrorResponse))
            Using reader As New System.IO.StringReader(errorresponse)
                GeneralError = CType(serializer.Deserialize(reader), GeneralErrorResponse)
            End Using
        End If
    End Sub
#End Region

#Region "Custom Functions"
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Throws NullReferenceException unless an XML error reply has been parsed.
        Return GeneralError.technicalValidationMessages.ToArray()
    End Function
#End Region


End Class
