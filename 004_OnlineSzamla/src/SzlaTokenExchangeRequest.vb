' Builds and sends a token exchange request and decrypts the token that comes back. The
' constructor prepares the header, user and software blocks through Utils. GenXML serializes the
' object, and Send posts the XML to the tokenExchange endpoint. Assigning the reply to response
' parses it into Token and decrypts its encoded token into decodedExchangeToken. Assigning error
' text instead tries to parse it into GeneralError and into GeneralException.
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Xml.Serialization
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Xml.Serialization.XmlRootAttribute("TokenExchangeRequest", [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=false),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Public Class SzlaTokenExchangeRequest
    Inherits TokenExchangeRequest
    Implements NavInterface

    Dim xmldata As String = Nothing


    Sub New()
        CreateEmptyObject()
        Utils.SetHeader(Me.header)
        Utils.SetSoftware(Me.software)
        Utils.SetUser(Me.user, Me.header)
    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        ' Overwrites the shared Utils.utcDate with the current UTC time, which every other request
        ' object also reads and writes.
        Utils.utcDate = Date.UtcNow
    End Sub

    Function GenXML() As String
        ' Uses the runtime type, so a subclass is serialized as itself rather than as this class.
        Dim x As New XmlSerializer(Me.GetType)
        Using swSecond As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            x.Serialize(swSecond, Me)
            Return swSecond.ToString()
        End Using

    End Function

    Sub Send(xmldata As String)

        Dim snd As New SendRequestEventArgs
        snd.uri = "tokenExchange"
        snd.xmldata = xmldata
        Utils.Send(snd)
        ' A non-empty success body takes precedence; only otherwise is the error text assigned,
        ' and either setter parses the text immediately.
        If Not String.IsNullOrEmpty(snd.response) Then
            Me.response = snd.response
        Else
            Me.errorresponse = snd.errorresponse
        End If


    End Sub

    <XmlIgnore>
    Public Property errorresponse As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set
            _errorresponse = Value
            SetErrorObject()
        End Set
    End Property
    Dim _errorresponse As String = String.Empty

    <XmlIgnore>
    Public Property response As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set
            _response = Value
            SetResponseObject()
        End Set
    End Property
    Dim _response As String = String.Empty

    ''' <summary>
    ''' Filled only by SetResponseObject; stays an empty string until a successful reply is parsed.
    ''' </summary>
    <XmlIgnore>
    Public ReadOnly Property decodedExchangeToken As String
        Get
            Return _decodedExchangeToken
        End Get
    End Property
    Dim _decodedExchangeToken As String = String.Empty

    Private Sub SetResponseObject()
        Dim x As New XmlSerializer(GetType(TokenExchangeResponse))
        Using tr As TextReader = New StringReader(response)
            Token = CType(x.Deserialize(tr), TokenExchangeResponse)
        End Using

        ' Token must be deserialized first; its raw bytes are turned into Base64 text because
        ' AES_Decrypt takes a string, and decryption uses the shared Utils.decKey.
        _decodedExchangeToken = Utils.AES_Decrypt(Convert.ToBase64String(Token.encodedExchangeToken), Utils.decKey)


    End Sub

    Private Sub SetErrorObject()

        Dim x As XmlSerializer
        Dim tr As TextReader
        Dim tr2 As TextReader


        If errorresponse.ToLower().Contains("<?xml") Then

            x = New XmlSerializer(GetType(GeneralErrorResponse))
            tr = New StringReader(errorresponse)
            Using xtr As New System.Xml.XmlTextReader(tr)
                ' With no resolver, the reader does not fetch external resources that the reply
                ' text references.
                xtr.XmlResolver = Nothing
                If x.CanDeserialize(xtr) Then
                    Me.GeneralError = CType(x.Deserialize(xtr), GeneralErrorResponse)
                End If
            End Using

            ' The same text is checked against a second root type with a fresh reader, because the
            ' first reader has already consumed the input.
            x = New XmlSerializer(GetType(GeneralExceptionResponse))


            tr2 = New StringReader(errorresponse)
            Using xtr As New System.Xml.XmlTextReader(tr2)
                xtr.XmlResolver = Nothing
                If x.CanDeserialize(xtr) Then
                    Me.GeneralException = CType(x.Deserialize(xtr), GeneralExceptionResponse)
                End If
            End Using

        Else

        End If


    End Sub

    Function getTechnicalValidationMessages() As OnlineSzamla.TechnicalValidationResultType()

        ' ToArray returns a copy; GeneralError must have been set by a parsed error reply, or this
        ' throws.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function
    Public Token As OnlineSzamla.TokenExchangeResponse
    Public GeneralException As OnlineSzamla.GeneralExceptionResponse
    Public GeneralError As OnlineSzamla.GeneralErrorResponse
End Class
