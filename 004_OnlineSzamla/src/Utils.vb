' Shared helpers for a client of an XML invoice web service. Initparams loads the configuration
' into My.Settings and caches a few flags in shared fields. initUSer then picks live or test
' credentials, SetHeader, SetUser and SetSoftware fill the request header objects, and Send posts
' the XML over TLS 1.2, turning any failure into a GeneralErrorResponse XML string. The
' error-listing functions flatten parsed responses into rows or delimited text, and SetPropertyEx
' with its helpers sets values along dotted property paths by reflection, creating missing objects
' on demand. The rest covers AES and CRC32 helpers, XSD validation, and modal viewer and settings
' dialogs.
Imports System.Reflection
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Net.Security
Imports OnlineSzamla.SHA3
Imports System.Xml.Schema
Imports System.Xml.XPath
Imports System.Xml

Public Class Utils
    ''' <summary>
    ''' Compile-time switch; while it is False the demo restriction block in Send is never entered.
    ''' </summary>
    Private Const DLL_DEMO_VERSION As Boolean = False
    ''' <summary>
    ''' Filled from the settings by initUSer; SetUser reads login, taxNumber, password and signKey
    ''' from these shared fields, so the process holds one user at a time.
    ''' </summary>
    Public Shared login As String = String.Empty
    Public Shared taxNumber As String = String.Empty
    Public Shared password As String = String.Empty
    Public Shared signKey As String = String.Empty
    Public Shared decKey As String = String.Empty
    ''' <summary>
    ''' Request time shared by SetHeader and SetUser. The caller must set it before both, so the
    ''' header timestamp and the signature use the same instant. It is formatted as it stands with a
    ''' Z appended, so it must already hold UTC.
    ''' </summary>
    Public Shared utcDate As Date
    ''' <summary>
    ''' These read-only flags are backed by private fields that only Initparams writes, so they keep
    ''' the values loaded at that point even if the settings object is edited later.
    ''' </summary>
    Public Shared ReadOnly Property isSoftwareInfo() As Boolean
        Get
            Return isSoftwareInfofield
        End Get
    End Property
    Private Shared isSoftwareInfofield As Boolean = False
    Public Shared ReadOnly Property testToolUsing() As Boolean
        Get
            Return testToolUsingfield
        End Get
    End Property
    Private Shared testToolUsingfield As Boolean = False
    ''' <summary>
    ''' 0 means no proxy; Send treats 1 as using the default credentials and any other positive
    ''' value as the configured account and password.
    ''' </summary>
    Public Shared ReadOnly Property proxyUsed() As Integer
        Get
            Return proxyUsedField
        End Get
    End Property
    Private Shared proxyUsedField As Integer = 0
    ''' <summary>
    ''' Selects the test endpoint and test credentials; changing it after initUSer does not swap the
    ''' stored credentials until initUSer runs again.
    ''' </summary>
    Public Shared Property tesztUsed() As Boolean
        Get
            Return tesztUsedField
        End Get
        Set(ByVal value As Boolean)
            tesztUsedField = value
        End Set
    End Property
    Private Shared tesztUsedField As Boolean = False
    ''' <summary>
    ''' When True, Send asks for confirmation before invoice or annulment data goes to the test
    ''' system; it starts as True until Initparams overwrites it.
    ''' </summary>
    Public Shared Property tesztWarning() As Boolean
        Get
            Return tesztWarningField
        End Get
        Set(ByVal value As Boolean)
            tesztWarningField = value
        End Set
    End Property
    Private Shared tesztWarningField As Boolean = True
    ''' <summary>
    ''' Its signature matches the RemoteCertificateValidationCallback delegate, so it can be
    ''' registered for certificate checks.
    ''' </summary>
    Public Shared Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors__1 As SslPolicyErrors) As Boolean
        If (sslPolicyErrors__1 = SslPolicyErrors.None) Then
            Return True
        End If
        ' Do not allow this client to communicate with unauthenticated servers.
        Return False
    End Function
    ''' <summary>
    ''' Posts e.xmldata to the operation named by e.uri and reports through e rather than by
    ''' throwing: a 200 reply goes into e.response, and each caught failure goes into
    ''' e.errorresponse as XML. The user-cancel and demo exceptions are thrown inside the Try, so
    ''' they also end up as PROGRAM_ERROR entries. A successful status other than 200 leaves both
    ''' fields untouched.
    ''' </summary>
    Public Shared Sub Send(ByVal e As SendRequestEventArgs)
        Try
            ' This is set process-wide on ServicePointManager, so it affects every later
            ' HttpWebRequest in the application, not just this one.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            'TECHNIKAI URL
            Dim TECHNICAL_URL As String = String.Empty
            If tesztUsed Then
                TECHNICAL_URL = "https://api-test.onlineszamla.nav.gov.hu/invoiceService/v2/"
            Else
                TECHNICAL_URL = "https://api.onlineszamla.nav.gov.hu/invoiceService/v2/"
                If DLL_DEMO_VERSION Then
                    If e.uri.ToLower() <> "tokenexchange" Then
                        TECHNICAL_URL = "https://api-test.onlineszamla.nav.gov.hu/invoiceService/v2/"
                        Dim msg As String = "Teszt programmal az éles rendszerben csak a TokenExchange operáció érhető el."
                        MessageBox.Show(msg, "Információ", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Throw New System.Exception("DEMO verzió használata miatt az éles rendszerbe küldés megszakítva!")
                    End If
                End If
            End If
            ' A non-empty serviceUrl in the settings replaces the base chosen above in both test
            ' and live mode, so tesztUsed no longer decides the endpoint; e.uri is still appended
            ' to it.
            If My.Settings.OnlineSzamlaSettings IsNot Nothing AndAlso Not String.IsNullOrEmpty(My.Settings.OnlineSzamlaSettings.serviceUrl) Then TECHNICAL_URL = My.Settings.OnlineSzamlaSettings.serviceUrl
            ' The operation name is compared case-insensitively, and only these two
            ' data-submitting operations trigger the test-mode prompt. Answering No throws, and
            ' the outer Catch turns that into a PROGRAM_ERROR response.
            If tesztUsed AndAlso (e.uri.ToLower() = "manageinvoice" Or e.uri.ToLower() = "manageannulment") Then
                If (tesztWarning = True) Then
                    Dim message As String = "Ön teszt üzemmódban dolgozik, a teszt rendszerbe küldi az adatokat!"
                    message &= vbCrLf
                    message &= "Biztos folytatja?"
                    If MessageBox.Show(message, "Figyelmeztetés", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                        Throw New System.Exception("Teszt rendszerbe küldés megszakítva!")
                    End If
                End If
            End If
            ' The URL is plain concatenation, so the base must end with a slash and e.uri must be
            ' a bare operation name.
            Dim HttpWRQ As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(TECHNICAL_URL & e.uri), System.Net.HttpWebRequest)

            ' proxyUsed comes from the cached field, but the address and credentials are read from
            ' the current settings object, which must therefore be loaded. A malformed proxy
            ' address makes the Uri constructor throw, which ends as PROGRAM_ERROR.
            If proxyUsed > 0 Then
                Dim prx As New System.Net.WebProxy
                prx.Address = New Uri(My.Settings.OnlineSzamlaSettings.proxy)
                If (My.Settings.OnlineSzamlaSettings.proxyUsed = 1) Then
                    prx.UseDefaultCredentials = True
                Else
                    prx.Credentials = New System.Net.NetworkCredential(My.Settings.OnlineSzamlaSettings.proxyAccount, My.Settings.OnlineSzamlaSettings.proxyPassword)
                End If
                prx.BypassProxyOnLocal = My.Settings.OnlineSzamlaSettings.proxyLocalBypass
                HttpWRQ.Proxy = prx
            End If
            HttpWRQ.Method = "POST"
            ' The body is encoded once, so ContentLength is the UTF-8 byte count; this differs
            ' from the character count whenever the XML holds accented characters.
            Dim b As Byte() = System.Text.Encoding.UTF8.GetBytes(e.xmldata)

            HttpWRQ.ContentLength = b.Length
            HttpWRQ.ContentType = "application/xml"
            HttpWRQ.Accept = "application/xml"
            ' Turning off Expect: 100-continue sends the body at once instead of first waiting for
            ' the server's interim reply.
            HttpWRQ.ServicePoint.Expect100Continue = False

            ' The request stream must be written and closed before GetResponse, which completes
            ' the request.
            Dim RequestStream As Stream = HttpWRQ.GetRequestStream()
            RequestStream.Write(b, 0, b.Length)
            RequestStream.Close()

            ' GetResponse throws a WebException for error statuses such as 400 or 500, so those
            ' replies are handled in the Catch below, not here.
            Using webResponse As System.Net.HttpWebResponse = CType(HttpWRQ.GetResponse(), System.Net.HttpWebResponse)
                If webResponse.StatusCode = System.Net.HttpStatusCode.OK Then
                    Dim ResponseStream As Stream = webResponse.GetResponseStream()
                    Dim ObjReader As New StreamReader(ResponseStream)
                    e.response = ObjReader.ReadToEnd()
                End If
            End Using

        Catch ex As System.Net.WebException
            ' Protocol errors carry the server's reply. Other statuses, such as timeouts, name
            ' resolution or TLS failures, have no reply and are wrapped using the status value
            ' converted to text.
            Dim _status As System.Net.WebExceptionStatus = ex.Status
            If _status = System.Net.WebExceptionStatus.ProtocolError Then
                Dim _statusCode As System.Net.HttpStatusCode = CType(ex.Response, System.Net.HttpWebResponse).StatusCode
                ' For these three statuses the body is expected to be the service's own error XML
                ' and is passed on unchanged. An HTML page, for example from a gateway, is
                ' replaced by a generated error carrying the HTTP status.
                If _statusCode = System.Net.HttpStatusCode.InternalServerError OrElse _statusCode = System.Net.HttpStatusCode.BadRequest OrElse _statusCode = System.Net.HttpStatusCode.Unauthorized Then
                    Dim ResponseStream As Stream = ex.Response.GetResponseStream()
                    Dim ObjReader As New StreamReader(ResponseStream)
                    e.errorresponse = ObjReader.ReadToEnd()
                    If e.errorresponse.ToString.StartsWith("<html") Then
                        e.errorresponse = GenerateGeneralErrorXML(CType(CType(ex.Response, System.Net.HttpWebResponse).StatusCode, String), ex.Message)
                    End If
                Else
                    'View csendezve teljes XMLbe foglalva, "egyéb" hiba eset:
                    e.errorresponse = GenerateGeneralErrorXML(CType(CType(ex.Response, System.Net.HttpWebResponse).StatusCode, String), ex.Message)
                End If
                ex.Response.Close()
            Else
                e.errorresponse = GenerateGeneralErrorXML(CType(ex.Status, String), ex.Message)
            End If
        Catch ex As Exception
            ' Any other exception ends here and becomes a PROGRAM_ERROR response. This includes
            ' the confirmation and demo cancellations above and a proxy setting read while the
            ' settings object is Nothing.
            e.errorresponse = GenerateGeneralErrorXML("PROGRAM_ERROR", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Produces lower-case hexadecimal, two digits per byte; for example, bytes 10 and 255 give
    ''' "0aff". An empty array returns Nothing, not an empty string.
    ''' </summary>
    Public Shared Function BytesToASCIIString(ByVal bytes() As Byte) As String
        Dim result As String = Nothing

        For Each b As Byte In bytes
            result &= b.ToString("x2")
        Next
        Return result
    End Function
    Public Shared Sub SetHeader(ByVal header As BasicHeaderType)
        With header
            ' Format "s" gives yyyy-MM-ddTHH:mm:ss. The milliseconds are hard-coded to zero, and
            ' the Z suffix is appended without converting utcDate.
            .timestamp = utcDate.ToString("s") & ".000Z"
            ' The 16 GUID bytes encode to 24 Base64 characters ending in "==", which are trimmed
            ' to 22. Each "/" becomes "_", while "+" is left as it is.
            .requestId = Convert.ToBase64String(Guid.NewGuid.ToByteArray).Trim("="c).Replace("/", "_")
        End With
    End Sub
    ''' <summary>
    ''' Must run after SetHeader on the same header, because the signature is computed over
    ''' header.requestId; an empty requestId changes the signed text.
    ''' </summary>
    Public Shared Sub SetUser(ByVal user As UserHeaderType, ByVal header As BasicHeaderType)
        Dim signature As Byte() = Nothing
        Dim signatureText As String
        With user
            .login = Utils.login
            .taxNumber = Utils.taxNumber
            ' Upper-case hex of SHA-512 over the ASCII bytes of the password, so 64 bytes become
            ' 128 characters. Under ASCII encoding, non-ASCII password characters turn into "?"
            ' before hashing.
            .passwordHash = BytesToASCIIString(New SHA512Managed().ComputeHash(System.Text.Encoding.ASCII.GetBytes(password))).ToUpper()
            ' The signed text is the requestId, then utcDate as yyyyMMddHHmmss (14 digits, no
            ' separators), then signKey; a 22-character id therefore gives 36 characters plus the
            ' key.
            signatureText = header.requestId & utcDate.ToString("yyyyMMddHHmmss") & signKey
            signature = System.Text.Encoding.ASCII.GetBytes(header.requestId & utcDate.ToString("yyyyMMddHHmmss") & signKey)
            .requestSignature = SHA3.SHA3.CalculateSHA3(signatureText, SHA3Bitsize.SHA512)
        End With
    End Sub
    'Szoftver paraméterek kiírása
    Public Shared Sub SetSoftware(ByRef software As SoftwareType)
        ' The parameter is ByRef so that a new object can replace the caller's. When the software
        ' flag was off at Initparams, the caller's value is left as it was, which may be Nothing.
        ' Only non-empty settings values are copied, so empty ones keep the SoftwareType defaults.
        If isSoftwareInfo = True Then
            software = New SoftwareType()
            Dim app As AppSettings = My.Settings.OnlineSzamlaSettings
            If Not String.IsNullOrEmpty(app.softwareId) Then software.softwareId = app.softwareId
            If Not String.IsNullOrEmpty(app.softwareName) Then software.softwareName = app.softwareName
            If Not String.IsNullOrEmpty(app.softwareOperation) Then software.softwareOperation = CType(app.softwareOperation, SoftwareOperationType)
            If Not String.IsNullOrEmpty(app.softwareMainVersion) Then software.softwareMainVersion = app.softwareMainVersion
            If Not String.IsNullOrEmpty(app.softwareDevName) Then software.softwareDevName = app.softwareDevName
            If Not String.IsNullOrEmpty(app.softwareDevContact) Then software.softwareDevContact = app.softwareDevContact
            If Not String.IsNullOrEmpty(app.softwareDevCountryCode) Then software.softwareDevCountryCode = app.softwareDevCountryCode
            If Not String.IsNullOrEmpty(app.softwareDevTaxNumber) Then software.softwareDevTaxNumber = app.softwareDevTaxNumber
            app = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Decodes the Base64 input and decrypts it using the ASCII bytes of pass directly as the key,
    ''' so pass must be 16, 24 or 32 characters long. Other lengths, bad Base64 or wrong padding
    ''' raise an exception that is shown in a message box, and Nothing is returned. The plain text
    ''' is read back as ASCII.
    ''' </summary>
    Public Shared Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            AES.Key = System.Text.Encoding.ASCII.GetBytes(pass)
            AES.Mode = Security.Cryptography.CipherMode.ECB
            AES.Padding = Security.Cryptography.PaddingMode.PKCS7
            AES.GenerateIV()

            Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor()
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = System.Text.Encoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return decrypted
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Encrypts the UTF-8 bytes of plainText under the 16-byte key built by GetRijndaelManaged and
    ''' returns Base64; Aes128Decrypt reverses this once the Base64 has been decoded to bytes.
    ''' </summary>
    Private Shared Function Aes128Encrypt(ByVal plainText As String, ByVal key As String) As String

        Dim plainBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(plainText)
        Return Convert.ToBase64String(Utils.AESEncrypt(plainBytes, Utils.GetRijndaelManaged(key)))
    End Function
    Private Shared Function AESEncrypt(ByVal plainBytes As Byte(), ByVal rijndaelManaged As RijndaelManaged) As Byte()
        Return rijndaelManaged.CreateEncryptor().TransformFinalBlock(plainBytes, 0, plainBytes.Length)
    End Function
    Private Shared Function GetRijndaelManaged(ByVal secretKey As String) As RijndaelManaged
        ' The key is always 16 bytes: longer UTF-8 keys are cut to their first 16 bytes, and
        ' shorter ones are filled with zero bytes (a 10-byte key is followed by 6 zeros). Keys
        ' that differ only after byte 16 therefore behave the same.
        Dim keyBytes As Byte() = New Byte(15) {}
        Dim secretKeyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(secretKey)
        Array.Copy(secretKeyBytes, keyBytes, Math.Min(keyBytes.Length, secretKeyBytes.Length))
        Return New RijndaelManaged() With { _
            .Mode = CipherMode.ECB, _
            .Padding = PaddingMode.PKCS7, _
            .KeySize = 128, _
            .BlockSize = 128, _
            .Key = keyBytes, _
            .IV = keyBytes _
        }
    End Function

    ''' <summary>
    ''' Expects raw cipher bytes, not Base64. Only CryptographicException, the usual result of a
    ''' wrong key or damaged data, is caught: a message is shown and Nothing is returned, while
    ''' other exceptions reach the caller.
    ''' </summary>
    Public Shared Function Aes128Decrypt(ByVal encryptedText As Byte(), ByVal key As String) As String
        Try
            Dim cipherBytes As Byte() = encryptedText
            Return System.Text.Encoding.UTF8.GetString(Utils.AESDecrypt(cipherBytes, Utils.GetRijndaelManaged(key)))
        Catch ex As System.Security.Cryptography.CryptographicException
            System.Windows.Forms.MessageBox.Show("Rossz Exchange kulcs vagy token!" & vbCrLf & "Hiba:" & ex.Message)

            Return Nothing
        End Try
    End Function
    Private Shared Function AESDecrypt(ByVal encryptedData As Byte(), ByVal rijndaelManaged As RijndaelManaged) As Byte()
        Return rijndaelManaged.CreateDecryptor().TransformFinalBlock(encryptedData, 0, encryptedData.Length)
    End Function

    ''' <summary>
    ''' Standard reflected CRC-32 with polynomial &amp;HEDB88320, initial value &amp;HFFFFFFFF and a
    ''' final inversion; the ASCII text "123456789" gives &amp;HCBF43926. The 256-entry lookup table
    ''' is rebuilt on every call, so each call pays that fixed setup cost.
    ''' </summary>
    Public Shared Function ComputeCRC32(ByVal bytes As Byte()) As UInteger
        Dim Crc32Result As UInteger = &HFFFFFFFFUI
        ' CRC Seed
        Dim POLYNOMIAL As UInteger = &HEDB88320UI
        Dim table As UInteger() = New UInteger(255) {}
        Dim temp As UInteger = 0
        Dim j As Integer, li As UInteger = CUInt(table.Length - 1)
        ' Each table entry is its byte value run through eight shift-and-XOR steps.
        For i As UInteger = 0 To li
            temp = i
            For j = 8 To 1 Step -1
                If (temp And 1) = 1 Then
                    temp = (temp >> 1) Xor POLYNOMIAL
                Else
                    temp = temp >> 1
                End If
            Next
            table(i) = temp
        Next
        For i As Integer = 0 To bytes.Length - 1
            ' The low byte of the running value, XORed with the input byte, picks the table entry;
            ' the running value then shifts right by 8 and absorbs that entry.
            Dim index As Byte = CType(((Crc32Result) And &HFF) Xor bytes(i), Byte)
            Crc32Result = (Crc32Result >> 8) Xor table(index)
        Next
        ' Because of the final inversion, an empty array returns 0.
        Return Not (Crc32Result)
    End Function
    ''' <summary>
    ''' Builds an error reply shaped like the service's GeneralErrorResponse, so callers parse
    ''' transport and program errors with the same code as server errors. Both texts are
    ''' XML-escaped, so characters such as "&lt;" or "&amp;" in an exception message keep the
    ''' document well-formed.
    ''' </summary>
    Private Shared Function GenerateGeneralErrorXML(ByVal code As String, ByVal message As String) As String
        Dim err As New Text.StringBuilder

        err.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        err.AppendLine("<GeneralErrorResponse xmlns=""http://schemas.nav.gov.hu/OSA/2.0/api"" xmlns:ns2=""http://schemas.nav.gov.hu/OSA/2.0/data"">")

        err.AppendLine("<result>")
        err.AppendLine("<funcCode>ERROR</funcCode>")
        err.AppendLine("<errorCode>" & Security.SecurityElement.Escape(code) & "</errorCode>")
        err.AppendLine("<message>" & Security.SecurityElement.Escape(message) & "</message>")
        err.AppendLine("</result>")
        err.AppendLine("</GeneralErrorResponse>")
        Return err.ToString
    End Function
    ''' <summary>
    ''' Works late-bound on Object: GeneralError, GeneralException and
    ''' getTechnicalValidationMessages are resolved at run time, and a missing member throws.
    ''' GeneralError takes precedence, then GeneralException, then a fallback row. The list
    ''' therefore has at least one item, unless the technical message list is empty.
    ''' </summary>
    Public Shared Function writeErrorMessages(ByVal unirequest As Object) As List(Of ErrorMessages)
        Dim r As Object = unirequest
        Dim err As New List(Of ErrorMessages)

        Dim tb As OnlineSzamla.TechnicalValidationResultType() = Nothing

        If r.GeneralError IsNot Nothing Then
            If r.GeneralError.technicalValidationMessages IsNot Nothing Then
                'Ha van ilyen, akkor üres a GeneralException
                tb = r.getTechnicalValidationMessages
                For Each item As OnlineSzamla.TechnicalValidationResultType In tb
                    ' Maps the technical result code to a business code by subtracting 1 from its
                    ' numeric value, never going below the numeric value of
                    ' BusinessResultCodeType.ERROR.
                    Dim businessCode = CType(Math.Max(item.validationResultCode - 1, OnlineSzamla.BusinessResultCodeType.ERROR), OnlineSzamla.BusinessResultCodeType)
                    ' Adds one row per technical message, each repeating the general result's
                    ' funcCode, errorCode and message.
                    err.Add(New ErrorMessages With _
                        {.funcCode = r.GeneralError.result.funcCode, _
                         .errorCode = r.GeneralError.result.errorCode, _
                         .message = r.GeneralError.result.message, _
                         .validationResultCode = businessCode, _
                         .validationResult = System.Enum.GetName(GetType(OnlineSzamla.BusinessResultCodeType), businessCode), _
                         .validationMessage = item.message, _
                         .validationErrorCode = item.validationErrorCode _
                         })
                Next
            Else
                err.Add(New ErrorMessages With _
                    {.funcCode = r.GeneralError.result.funcCode, _
                     .errorCode = r.GeneralError.result.errorCode, _
                     .message = r.GeneralError.result.message _
                     })

            End If
        ElseIf r.GeneralException IsNot Nothing Then
            err.Add(New ErrorMessages With _
                    {.funcCode = r.GeneralException.funcCode, _
                     .errorCode = r.GeneralException.errorCode, _
                     .message = r.GeneralException.message _
                     })
        Else
            ' Fallback for a wrapper that holds neither an error nor an exception.
            err.Add(New ErrorMessages With _
                {.funcCode = OnlineSzamla.FunctionCodeType.ERROR, _
                 .errorCode = "", _
                 .message = "Hiba" _
                 })
        End If

        Return err
    End Function
    Public Shared Function writeErrorMessagesArray(ByVal unirequest As Object) As ErrorMessages()
        Dim err As List(Of ErrorMessages)
        err = writeErrorMessages(unirequest)

        Return err.ToArray
    End Function
    ''' <summary>
    ''' Joins the rows into lines, with the header's ";" separators swapped for the chosen
    ''' delimiter. Values are appended as they stand, without quoting. Any exception, for example
    ''' from a wrapper lacking the expected members, yields an empty string.
    ''' </summary>
    Public Shared Function writeErrorMessagesDelimited(ByVal unirequest As Object, Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
        Try
            Dim err As New List(Of ErrorMessages)
            'Tábla összeállítása a kivételekkel, hibákkal
            err = writeErrorMessages(unirequest)

            Dim delimited As New System.Text.StringBuilder
            If header = True Then
                delimited.AppendLine("funcCode;errorCode;message;validationResultCode;technicalMessage".Replace(";", delimiter))
            End If
            For Each item As ErrorMessages In err
                delimited.Append(System.Enum.GetName(GetType(OnlineSzamla.FunctionCodeType), item.funcCode) & delimiter)
                delimited.Append(item.errorCode & delimiter)
                delimited.Append(item.message & delimiter)
                ' The result column is filled only for rows built from technical messages, since
                ' only those set validationResult.
                If Not String.IsNullOrEmpty(item.validationResult) Then
                    delimited.Append(System.Enum.GetName(GetType(OnlineSzamla.BusinessResultCodeType), item.validationResultCode) & delimiter)
                Else
                    delimited.Append(delimiter)
                End If
                ' The technical message and its error code are written back to back into the last
                ' column, which ends the line.
                delimited.Append(item.validationMessage)
                delimited.AppendLine(item.validationErrorCode)
            Next

            Return delimited.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Shared Sub ShowMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub
    ''' <summary>
    ''' An empty filepath leaves the viewer's dictname at its default.
    ''' </summary>
    Public Shared Sub ShowViewer(Optional ByVal filepath As String = "")
        Dim frmTmp As New frmViewer

        If Not String.IsNullOrEmpty(filepath) Then frmTmp.dictname = filepath

        frmTmp.ShowDialog()
    End Sub
    ''' <summary>
    ''' Sets a value along a dotted path such as "header.user.login". The text before the first dot
    ''' is resolved on parent by GetPropertyInternal, which creates it when create is True and it is
    ''' Nothing, and the rest of the path recurses on that child. The function always returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function SetPropertyEx(ByVal parent As Object, ByVal [property] As String, _
        ByVal value As Object, Optional ByVal create As Boolean = False) As Object

        Dim TypeOfThing As Type = parent.GetType()

        Dim index As Integer = [property].IndexOf(".")

        If index < 0 Then
            ' *** Plain property
            SetPropertyInternal(parent, [property], value)

            ' *** See if there's an accompanying 'Specified' value
            ' *** and if so, set it
            If Not (parent.GetType().GetProperty([property] & "Specified") Is Nothing) Then
                ' Serializer-style companion flag: setting "amount" also sets "amountSpecified" to
                ' True when such a public property exists, so that the value is written out.
                SetPropertyInternal(parent, [property] & "Specified", True)
            End If
            Return Nothing
        Else
            ' *** A Child property (recurse)
            Dim PropertyChild As String = [property].Substring(0, index)
            Dim PropertyKid As String = [property].Substring(index + 1)

            ' A Nothing child (create False and the property unset) makes the recursive call fail
            ' on parent.GetType().
            Dim ChildObject As Object = GetPropertyInternal(parent, PropertyChild, create)

            SetPropertyEx(ChildObject, PropertyKid, value, create)
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Internal Property Setting Implementation: Pass in 
    ''' the Parent object, Property and Value
    ''' </summary>
    ''' <param name="Parent"></param>
    ''' <param name="Property"></param>
    ''' <param name="Value"></param>
    ''' <returns>true or false</returns>
    Private Shared Function SetPropertyInternal(ByVal Parent As Object, _
            ByVal [Property] As String, ByVal Value As Object) As Object
        ' *** Handle Array references in the Property (1) or [1]

        If [Property] = "this" OrElse [Property] = "me" Then
            ' "this" or "me" names the parent itself, so nothing is set.
            Return Parent
        End If

        ' *** Check for Array Property and Parse out the index if an array
        Dim Array As Boolean = False
        ' Index syntax is detected only by "(": for example, "items(2)" splits into the member
        ' "items" and the index text "(2)".
        Dim IndexMember As String = [Property]
        Dim arInd As String = Nothing

        If [Property].IndexOf("(") > -1 Then
            ' *** Strip the Index and set the Property if there's a array reference
            IndexMember = [Property].Substring(0, [Property].IndexOf("("))
            arInd = [Property].Substring([Property].IndexOf("("))
            Array = True
        End If

        ' *** Get the Property Information
        Dim objResult As Object = Nothing

        ' *** Use straight reflection to get the member of this object (no indexers allowed)
        If (Not Array) Then
            ' The lookup uses MemberAccess, so it matches public or private, instance or static
            ' members, ignoring case. The first match wins, and no match throws
            ' IndexOutOfRangeException on (0).
            Dim Member As System.Reflection.MemberInfo = Parent.GetType().GetMember(IndexMember, MemberAccess)(0)
            If Member.MemberType = Reflection.MemberTypes.Property Then
                ' *** Assign the new value
                If DirectCast(Member, PropertyInfo).PropertyType.Name = "String" Then Value = CType(Value, String)
                If DirectCast(Member, PropertyInfo).PropertyType.Name = "DateTime" Then Value = CType(Value, Date)
                If DirectCast(Member, PropertyInfo).PropertyType.Name = "Decimal" Then Value = CType(Value, Decimal)
                If DirectCast(Member, PropertyInfo).PropertyType.Name.ToString().Contains("Type") Then Value = CType(Value, Integer)
                DirectCast(Member, PropertyInfo).SetValue(Parent, Value, Nothing)
            Else
                ' Members that are not properties are treated as fields and assigned without
                ' conversion.
                DirectCast(Member, FieldInfo).SetValue(Parent, Value)
            End If

            Return Nothing
        Else
            ' *** Work the array off of the Parent
            Dim objParent As System.Reflection.MemberInfo = Parent.GetType().GetMember(IndexMember, MemberAccess)(0)

            If objParent.MemberType = Reflection.MemberTypes.Property Then
                objResult = DirectCast(objParent, PropertyInfo).GetValue(Parent, Nothing)
            Else
                objResult = DirectCast(objParent, FieldInfo).GetValue(Parent)
            End If

            If Array Then
                ' Brackets and parentheses are stripped, so "(3)" gives "3" and ("key") gives
                ' "key" still wrapped in quotes.
                arInd = arInd.Replace("[", "").Replace("]", "").Replace("(", "").Replace(")", "")
                ' *** Handle Array and Collection values by calling the Item/get_Item method of the object
                If TypeOf objResult Is System.Array Then
                    Dim x As Integer = -1
                    ' Integer.TryParse writes 0 when parsing fails, so an unreadable index targets
                    ' element 0 rather than -1.
                    Integer.TryParse(arInd, x)
                    ' Array.SetValue takes the value first and the index second.
                    objResult = CallMethod(objResult, "SetValue", Value, x)
                ElseIf TypeOf objResult Is ICollection Then
                    ' Collections receive the key as text with surrounding quotes removed; other
                    ' objects get an integer index.
                    If arInd.StartsWith("""") Then arInd = arInd.Trim(""""c)
                    objResult = CallMethod(objResult, "set_Item", arInd, Value)
                Else
                    Dim x As Integer = -1
                    Integer.TryParse(arInd, x)
                    objResult = CallMethod(objResult, "set_Item", x, Value)
                End If
            End If

            Return objResult
        End If
    End Function
    ''' <summary>
    ''' Generic, dynamic member caller that allows to call 
    ''' methods dynamically on an object.
    ''' </summary>
    ''' <param name="instance">Instance of the object with methods to be called</param>
    ''' <param name="method">Name of the method to be called.</param>
    ''' <param name="parms">Any number of parameters that</param>
    ''' <returns>Result value from the method call that has to be cast to 
    ''' proper type with CTypeEx()</returns>
    Private Shared Function CallMethod(ByVal instance As Object, ByVal method As String, _
        ByVal ParamArray parms() As Object) As Object

        ' *** Figure out the parameter types
        Dim ptypes() As System.Type = Nothing

        ' Parameter types come from the runtime type of each argument, so the lookup needs an
        ' exact signature match. A Nothing argument throws NullReferenceException here, before the
        ' Try.
        If Not (parms Is Nothing) Then
            ReDim ptypes(parms.Length - 1)

            Dim i As Integer = 0
            For i = 0 To parms.Length - 1
                ptypes(i) = parms(i).GetType()
            Next
        End If

        Dim result As Object = Nothing

        Try
            Dim mi As System.Reflection.MethodInfo = instance.GetType().GetMethod(method, MemberAccess Or BindingFlags.InvokeMethod, Nothing, ptypes, Nothing)

            If (mi Is Nothing) Then
                Throw New InvalidOperationException("Can't find method to invoke: " & method & ". If this method has ByRef parameters you have to directly call the method off the .NET service proxy class.")
            End If

            result = mi.Invoke(instance, parms)

        Catch ex As Exception
            ' A failure inside the invoked method arrives wrapped, so its innermost exception is
            ' rethrown. Anything else, including the not-found error above, is replaced by a
            ' generic ApplicationException.
            If Not (ex.InnerException Is Nothing) Then
                Throw ex.GetBaseException()
            End If

            Throw New ApplicationException("Failed to retrieve method signature or invoke method")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Resolves one path segment to its current value, optionally creating it, and applies an index
    ''' when one is present; SetPropertyEx uses it for every segment except the last.
    ''' </summary>
    Private Shared Function GetPropertyInternal(ByVal Parent As Object, _
           ByVal [Property] As String, Optional ByVal create As Boolean = False) As Object
        ' *** Handle Array references in the Property (1) or [1]

        If [Property] = "this" OrElse [Property] = "me" Then
            Return Parent
        End If

        ' *** Check for Array Property and Parse out the index if an array
        Dim Array As Boolean = False
        Dim IndexMember As String = [Property]
        Dim arInd As String = Nothing

        If [Property].IndexOf("(") > -1 Then
            ' *** Strip the Index and set the Property if there's a array reference
            IndexMember = [Property].Substring(0, [Property].IndexOf("("))
            arInd = [Property].Substring([Property].IndexOf("("))
            Array = True
        End If

        ' *** Get the Property Information
        Dim objResult As Object = Nothing

        Dim Member As System.Reflection.MemberInfo
        Dim InstansType As String = String.Empty
        ' GetProperty here is public and case-sensitive, unlike MemberAccess. When the name is not
        ' a property but the parent has an Item indexer, the element type name is guessed as
        ' module name plus the capitalized segment plus "Type"; segment "invoice" in
        ' OnlineSzamla.dll gives "OnlineSzamla.InvoiceType". If neither exists, Member stays
        ' Nothing and the MemberType check below throws.
        If Parent.GetType().GetProperty(IndexMember) IsNot Nothing Then
            Member = Parent.GetType().GetMember(IndexMember, MemberAccess)(0)
            InstansType = Parent.GetType().GetProperty(IndexMember).PropertyType.FullName
        Else
            If Parent.GetType().GetProperty("Item") IsNot Nothing Then
                Member = Parent.GetType().GetMember("Item", MemberAccess)(0)
                InstansType = Member.Module.Name.Replace(".dll", "") & "." & Left(IndexMember, 1).ToUpper & IndexMember.Substring(1) & "Type"
            End If

        End If

        If Member.MemberType = Reflection.MemberTypes.Property Then
            objResult = DirectCast(Member, PropertyInfo).GetValue(Parent, Nothing)
            ' Creation happens only when create is True and the value is Nothing. The type is
            ' loaded by a name qualified with the module name as the assembly name, so it must
            ' live in an assembly named like its module. Names containing "()" get a new
            ' one-element array instead of an instance.
            If objResult Is Nothing And create Then
                If InstansType.Contains("()") Then
                    InstansType = InstansType.Replace("()", "")
                    objResult = System.Array.CreateInstance(System.Type.GetType(InstansType & ", " & Member.Module.Name.Replace(".dll", "")), 1)
                Else
                    objResult = Activator.CreateInstance(System.Type.GetType(InstansType & ", " & Member.Module.Name.Replace(".dll", "")))
                End If
                DirectCast(Member, PropertyInfo).SetValue(Parent, objResult, Nothing)
                ' Reading the property again returns what the setter actually stored.
                objResult = DirectCast(Member, PropertyInfo).GetValue(Parent, Nothing)
            End If
        Else
            objResult = DirectCast(Member, FieldInfo).GetValue(Parent)
        End If
        ' Indexing mirrors SetPropertyInternal, with GetValue and get_Item in place of the
        ' setters.
        If Array Then
            arInd = arInd.Replace("[", "").Replace("]", "").Replace("(", "").Replace(")", "")
            ' *** Handle Array and Collection values by calling the Item/get_Item method of the object
            If TypeOf objResult Is System.Array Then
                Dim x As Integer = -1
                Integer.TryParse(arInd, x)
                objResult = CallMethod(objResult, "GetValue", x)
            ElseIf TypeOf objResult Is ICollection Then
                If arInd.StartsWith("""") Then arInd = arInd.Trim(""""c)
                objResult = CallMethod(objResult, "get_Item", arInd)
            Else
                Dim x As Integer = -1
                Integer.TryParse(arInd, x)
                objResult = CallMethod(objResult, "get_Item", x)
            End If
        End If

        Return objResult
    End Function
    Public Shared ReadOnly Property History() As String
        Get
            Return My.Resources.History
        End Get
    End Property
    Public Shared ReadOnly Property XSDFilePath() As String
        Get
            ' Read from the current settings object, so it throws NullReferenceException while
            ' that object is Nothing.
            Return My.Settings.OnlineSzamlaSettings.testXSDpath
        End Get
    End Property
    ''' <summary>
    ''' Xml Validálása Séma szerint, csak ha szerepel a Windows-ban
    ''' C:\Program Files (x86)\Microsoft SDKs\Windows\v7.0A\bin\xsd.exe
    ''' </summary>
    ''' <param name="xmlFile">Xml fájl teljes elérési útja</param>
    ''' <param name="xsdFile">Xsd fájl teljes elérési útja</param>
    ''' <returns> string után hozzáfűzött "***"-os string az eredmény, ezen végződik Success/Error/Warning atrribútum, 
    ''' ha önmagába nem ilyen volt.</returns>
    ''' <remarks></remarks>
    Public Shared Function XsdXmlValidate(ByVal xmlFile As String, ByVal xsdFile As String) As String
        If Not System.IO.File.Exists(xmlFile) Then
            Return "Nem található az XML fájl"
        End If

        If Not System.IO.File.Exists(xsdFile) Then
            Return "Nem található az XSD fájl"
        End If
        ' Runs the external tool named in the settings. testToolCommand is a format string in
        ' which {0} receives the quoted XML path and {1} the XSD path as it stands.
        Dim strTestToolPath As String = My.Settings.OnlineSzamlaSettings.testToolPath
        Dim strTestToolCommand As String = My.Settings.OnlineSzamlaSettings.testToolCommand

        Try
            Dim validStr As String = Nothing
            Dim p As System.Diagnostics.Process = New System.Diagnostics.Process()

            p.StartInfo.FileName = strTestToolPath
            '"-xml \""{0}\"" -xsd {1}"
            p.StartInfo.Arguments = String.Format(strTestToolCommand, """" & xmlFile & """", xsdFile)

            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.CreateNoWindow = True

            p.Start()
            ' ReadToEnd consumes the whole output in one pass, so the loop body runs at most once,
            ' and a tool that prints nothing leaves the result as Nothing. The method returns
            ' without waiting for the process to exit.
            While Not (p.StandardOutput.EndOfStream)
                validStr = p.StandardOutput.ReadToEnd()
            End While

            Return validStr
        Catch ex As Exception
            ' Start failures, such as a wrong tool path, come back as the message followed by
            ' "***".
            Return ex.Message & "***"
        End Try
    End Function
    ''' <summary>
    ''' Xml Validálása Séma szerint
    ''' </summary>
    ''' <param name="xmlFile">Xml fájl teljes elérési útja</param>
    ''' <param name="xsdFile">Xsd fájl teljes elérési útja</param>
    ''' <returns>Sikeres validálás esetén üres string-et ad vissza, hibaüzenettel tér vissza, ha valamilyen hibát talált a sémával végzett validálás során.</returns>
    ''' <remarks></remarks>
    Public Shared Function XsdXmlSchemaValidate(ByVal xmlFile As String, ByVal xsdFile As String) As String
        If Not System.IO.File.Exists(xmlFile) Then
            Return "Nem található az XML fájl"
        End If

        If Not System.IO.File.Exists(xsdFile) Then
            Return "Nem található az XSD fájl"
        End If
        ' After the same existence checks as XsdXmlValidate, validation runs in-process through
        ' DocSchemaValidator instead of through an external tool.
        Dim v As DocSchemaValidator = New DocSchemaValidator()

        Return v.ValidateAgainstSchema(xmlFile, xsdFile)

    End Function
    ''' <summary>
    ''' XSD-vel validáljuk a megadott XML-t.
    ''' </summary>
    ''' <param name="xmlString">Az XML tartalma szövegként.</param>
    ''' <param name="xsdFile">Az XSD leíró helye a fájlrendszerben.</param>
    ''' <returns>Az ellenőrzés eredménye szöveges formában.</returns>
    Public Shared Function XsdXmlStringSchemaValidate(ByVal xmlString As String, ByVal xsdFile As String) As String
        ' There are no file checks here; the XML is passed as text.
        Dim v As DocSchemaValidator = New DocSchemaValidator()
        Return v.ValidateStringAgainstSchema(xmlString, xsdFile)
    End Function

    <Obsolete("Jelenleg nem használt")>
    Public Class ValidationHandler
        ''' <summary>
        ''' Collects messages across calls, and nothing in the class clears the list, so one
        ''' instance accumulates every error and warning it is handed.
        ''' </summary>
        Private myValidationErrorsField As IList(Of String) = New List(Of String)()

        Public ReadOnly Property MyValidationErrors() As IList(Of String)
            Get
                Return Me.myValidationErrorsField
            End Get
        End Property
        Public Sub HandleValidationError(ByVal sender As Object, ByVal ve As ValidationEventArgs)
            If ve.Severity = XmlSeverityType.Error OrElse ve.Severity = XmlSeverityType.Warning Then
                ' Each entry starts with a newline, so joining them puts one message per line,
                ' each with its line and position.
                Me.myValidationErrorsField.Add(String.Format(Environment.NewLine & "Line: {0}, Position {1}: ""{2}""", _
                    ve.Exception.LineNumber, ve.Exception.LinePosition, ve.Exception.Message))

            End If
        End Sub
    End Class
    Public Shared Function GetFileStream(filename As String) As Stream
        Try
            ' Opens an existing file with read-write access. Any failure, such as a missing file,
            ' returns Nothing, and the caller owns and must dispose the stream.
            Return New FileStream(filename, FileMode.Open)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Megnyitja az adott fájlt tartalmát megjelenítő ablakba
    ''' </summary>
    ''' <param name="fileName">Fájl (elérési)neve</param>
    ''' <remarks></remarks>
    Public Shared Sub FileViewer(ByVal fileName As String)
        ' Modal: the call returns only after the viewer closes.
        Dim frm As New frmFileViewer

        frm.fileName = fileName

        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Megnyitja a megadott szöveget megjelenítő ablakba
    ''' </summary>
    ''' <param name="szoveg">Megjelenítendő szöveg</param>
    ''' <remarks></remarks>
    Public Shared Sub StringViewer(ByVal szoveg As String)
        Dim frm As New frmFileViewer

        frm.szoveg = szoveg

        frm.ShowDialog()
    End Sub
    Public Shared Sub XMLStringViewer(ByVal XMLString As String)
        Dim frm As New frmFileViewer

        frm.XMLString = XMLString

        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' XML azonos tartalommal, formázott, jól olvasható formátumban.
    ''' </summary>
    ''' <param name="XMLString">Az eredeti XML string tartalma</param>
    ''' <returns>Formázott, jól olvasható XML string</returns>
    Public Shared Function PrettyXML(XMLString As String) As String
        ' The UTF-8 writer makes the encoding reported in the output UTF-8 rather than the UTF-16
        ' a plain StringWriter would report. Invalid XML makes LoadXml throw an XmlException to
        ' the caller.
        Dim stringWriter As New StringWriterWithEncoding(System.Text.Encoding.UTF8)
        Dim xmlTextWriter As New XmlTextWriter(stringWriter)

        xmlTextWriter.Formatting = System.Xml.Formatting.Indented
        xmlTextWriter.Indentation = 4

        Dim xmlDoc As New XmlDocument()

        xmlDoc.LoadXml(XMLString)
        xmlDoc.Save(xmlTextWriter)

        Return stringWriter.ToString()
    End Function


    ''' <summary>
    ''' With Nothing, the settings are reloaded into My.Settings and that object is edited; a
    ''' passed-in object is edited directly. Changes are saved only when the dialog returns Yes, and
    ''' the cached flags such as tesztUsed keep their values until Initparams runs again.
    ''' </summary>
    Public Shared Sub Settings(ByVal settings As AppSettings)

        If settings Is Nothing Then
            My.Settings.OnlineSzamlaSettings = My.Settings.OnlineSzamlaSettings.Load()
            settings = My.Settings.OnlineSzamlaSettings
        End If

        Dim versionOptions As New frmSetProperty
        versionOptions.PropertyGrid1.SelectedObject = settings

        If versionOptions.ShowDialog() = Windows.Forms.DialogResult.Yes Then

            settings.Save()

        End If

    End Sub
    ''' <summary>
    ''' command(0) is used to load and command(1) to save, so the array needs at least two entries;
    ''' connection is passed to both.
    ''' </summary>
    Public Shared Sub Settings(ByVal settings As AppSettings _
                                , ByVal connection As String _
                                , ByVal command As String())

        If settings Is Nothing Then
            My.Settings.OnlineSzamlaSettings = My.Settings.OnlineSzamlaSettings.Load(connection, command(0))
            settings = My.Settings.OnlineSzamlaSettings
        End If

        Dim versionOptions As New frmSetProperty
        versionOptions.PropertyGrid1.SelectedObject = settings

        If versionOptions.ShowDialog() = Windows.Forms.DialogResult.Yes Then

            settings.Save(connection, command(1))

        End If

    End Sub
    ''' <summary>
    ''' Must run before Send, SetSoftware and initUSer. It loads the settings and copies five flags
    ''' into the shared fields, which later code reads instead of the settings.
    ''' </summary>
    Public Shared Sub Initparams()

        ' Load is called on an instance, so a fresh object is created first and then replaced by
        ' what Load returns.
        My.Settings.OnlineSzamlaSettings = New OnlineSzamla.AppSettings
        My.Settings.OnlineSzamlaSettings = My.Settings.OnlineSzamlaSettings.Load()
        isSoftwareInfofield = My.Settings.OnlineSzamlaSettings.software
        testToolUsingfield = My.Settings.OnlineSzamlaSettings.testToolUsing
        proxyUsedField = My.Settings.OnlineSzamlaSettings.proxyUsed
        tesztUsedField = My.Settings.OnlineSzamlaSettings.tesztUsed
        tesztWarningField = My.Settings.OnlineSzamlaSettings.tesztWarning

    End Sub
    ''' <summary>
    ''' Same as the parameterless overload, but the settings are loaded through the given connection
    ''' and command.
    ''' </summary>
    Public Shared Sub Initparams(ByVal connection As String, ByVal command As String)

        My.Settings.OnlineSzamlaSettings = New OnlineSzamla.AppSettings
        My.Settings.OnlineSzamlaSettings = My.Settings.OnlineSzamlaSettings.Load(connection, command)
        isSoftwareInfofield = My.Settings.OnlineSzamlaSettings.software
        testToolUsingfield = My.Settings.OnlineSzamlaSettings.testToolUsing
        proxyUsedField = My.Settings.OnlineSzamlaSettings.proxyUsed
        tesztUsedField = My.Settings.OnlineSzamlaSettings.tesztUsed
        tesztWarningField = My.Settings.OnlineSzamlaSettings.tesztWarning

    End Sub
    ''' <summary>
    ''' Picks the t_-prefixed test credentials when tesztUsed is True and the live ones otherwise;
    ''' call it again after changing tesztUsed.
    ''' </summary>
    Public Shared Sub initUSer()
        Dim app As AppSettings = My.Settings.OnlineSzamlaSettings
        If tesztUsed Then
            login = app.t_login
            taxNumber = app.t_taxNumber
            password = app.t_password
            signKey = app.t_signKey
            decKey = app.t_decKey
        Else
            login = app.login
            taxNumber = app.taxNumber
            password = app.password
            signKey = app.signKey
            decKey = app.decKey
        End If

        app = Nothing
    End Sub
    ''' <summary>
    ''' Fills the two caller-created dictionaries, keyed by property name, with each public instance
    ''' property's type and PropertyInfo. The indexer assignment overwrites existing keys, so a
    ''' repeated name keeps the last property seen.
    ''' </summary>
    Public Shared Sub GetTypePropertyDic(ByVal type As Type, ByRef propertyTypeDic As Dictionary(Of String, Type), ByRef propertyInfoDic As Dictionary(Of String, Reflection.PropertyInfo))
        Dim properties As System.Reflection.PropertyInfo()

        properties = type.GetProperties(BindingFlags.SetProperty Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.IgnoreCase)

        If properties IsNot Nothing Then
            For Each [property] As PropertyInfo In properties
                propertyTypeDic(([property].Name)) = ([property].PropertyType)
                propertyInfoDic(([property].Name)) = [property]
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lookup flags shared by the reflection helpers: public and non-public, instance and static,
    ''' with names matched ignoring case.
    ''' </summary>
    Private Shared MemberAccess As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.IgnoreCase
 End Class
