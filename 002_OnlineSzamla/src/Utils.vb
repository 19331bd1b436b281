' Holds the shared state and helpers for calling an XML invoice web service. Initparams loads
' AppSettings and copies its flags into shared fields, and initUSer then picks the test or
' production credentials according to tesztUsed. SetHeader, SetUser and SetSoftware fill the
' request header objects from that state and utcDate, and Send posts the serialized XML and puts
' either the body or an error XML on the event args. writeErrorMessages turns a parsed response
' into ErrorMessages rows, and SetPropertyEx sets nested values by a dotted path through
' reflection. Initparams must run before initUSer, and SetHeader before SetUser, since SetUser
' signs the requestId that SetHeader creates.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Security
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Xml.Schema

Public Class Utils
    Private Const DLL_DEMO_VERSION As Boolean = False

    ''' <summary>
    ''' Shared credentials that initUSer fills from the test or the production settings; SetUser
    ''' reads login, taxNumber, password and signKey from here on every request.
    ''' </summary>
    Public Shared login As String = String.Empty
    Public Shared taxNumber As String = String.Empty
    Public Shared password As String = String.Empty
    Public Shared signKey As String = String.Empty
    Public Shared decKey As String = String.Empty

    ' Szerver idő eltolással együtt
    Public Shared utcDate As DateTime

    ''' <summary>
    ''' Backing fields copied from the settings by Initparams; until that runs they keep these
    ''' defaults, so tesztWarning starts as True and every other flag starts off.
    ''' </summary>
    Private Shared isSoftwareInfofield As Boolean = False
    Private Shared testToolUsingfield As Boolean = False
    ''' <summary>
    ''' Send only checks whether this is above zero; the choice between default credentials and
    ''' account credentials is made from the settings value, not from this field.
    ''' </summary>
    Private Shared proxyUsedField As Integer = 0

    Private Shared tesztUsedField As Boolean = False

    Private Shared tesztWarningField As Boolean = True

    ' Dinamikus tulajdonság hozzáférés specifikáció
    Private Shared MemberAccess As BindingFlags = BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.[Public] Or BindingFlags.NonPublic

    Public Shared ReadOnly Property isSoftwareInfo As Boolean
        Get
            Return isSoftwareInfofield
        End Get
    End Property

    Public Shared ReadOnly Property testToolUsing As Boolean
        Get
            Return testToolUsingfield
        End Get
    End Property

    Public Shared ReadOnly Property proxyUsed As Integer
        Get
            Return proxyUsedField
        End Get
    End Property

    ''' <summary>
    ''' Changing this after initUSer does not swap the credentials already copied, so initUSer must
    ''' be called again for the other environment's login to be used.
    ''' </summary>
    Public Shared Property tesztUsed As Boolean
        Get
            Return tesztUsedField
        End Get
        Set(value As Boolean)
            tesztUsedField = value
        End Set
    End Property

    Public Shared Property tesztWarning As Boolean
        Get
            Return tesztWarningField
        End Get
        Set(value As Boolean)
            tesztWarningField = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True without asking when there are no policy errors; otherwise the outcome is the
    ''' user's Yes or No in a modal dialog.
    ''' </summary>
    Public Shared Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors__1 As System.Net.Security.SslPolicyErrors) As Boolean
        If sslPolicyErrors__1 = System.Net.Security.SslPolicyErrors.None Then
            Return True
        End If

        ' Confirm with the user.
        If System.Windows.Forms.MessageBox.Show("The server certificate is not valid." & vbLf & _
        "Accept?", "Certificate Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Result goes back through e: e.response receives the body on HTTP 200, and e.errorresponse
    ''' receives an error XML for failures caught below, so callers check those properties rather
    ''' than catching exceptions.
    ''' </summary>
    Public Shared Sub Send(e As SendRequestEventArgs)
        Try
            Dim uriString As String = String.Empty

            If tesztUsed Then
                uriString = "https://api-test.onlineszamla.nav.gov.hu/invoiceService/"
            Else
                uriString = "https://api.onlineszamla.nav.gov.hu/invoiceService/"
            End If

            ' The check is case-insensitive, so "ManageInvoice" also triggers it; the exception
            ' thrown on No lands in the general Catch and comes back as a PROGRAM_ERROR XML.
            If tesztUsed AndAlso e.uri.ToLower() = "manageinvoice" AndAlso tesztWarning Then
                Dim kerdes As String = "Ön teszt üzemmódban dolgozik, a teszt rendszerbe küldi az adatokat!"
                kerdes += vbNewLine
                kerdes += "Biztos folytatja?"
                If MessageBox.Show(kerdes, "Figyelmeztetés", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    Throw New Exception("Teszt rendszerbe küldés megszakítva!")
                End If
            End If

            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uriString + e.uri), HttpWebRequest)
            ' With a proxy configured, its address, credentials and local bypass all come from the
            ' saved settings at send time.
            If Utils.proxyUsed > 0 Then
                Dim proxy As New WebProxy()
                proxy.Address = New Uri(My.Settings.OnlineSzamlaSettings.proxy)
                If My.Settings.OnlineSzamlaSettings.proxyUsed = 1 Then
                    proxy.UseDefaultCredentials = True
                Else
                    proxy.Credentials = New NetworkCredential(My.Settings.OnlineSzamlaSettings.proxyAccount, My.Settings.OnlineSzamlaSettings.proxyPassword)
                End If
                proxy.BypassProxyOnLocal = My.Settings.OnlineSzamlaSettings.proxyLocalBypass
                request.Proxy = proxy
            End If
            request.Method = "POST"
            ' ContentLength must be the UTF-8 byte count, not the string length: a body holding
            ' one accented letter such as "á" is one character but two bytes.
            Dim postdata As Byte() = Encoding.UTF8.GetBytes(e.xmldata)
            request.ContentLength = postdata.Length
            request.ContentType = "application/xml"
            request.Accept = "application/xml"
            ' Turning off Expect100Continue makes the body go out with the headers instead of
            ' waiting for a 100 Continue reply first.
            request.ServicePoint.Expect100Continue = False
            'Adatfolyam küldése
            Dim requestStream As Stream = request.GetRequestStream()
            requestStream.Write(postdata, 0, postdata.Length)
            requestStream.Close()

            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                ' A success status other than 200 leaves both e.response and e.errorresponse
                ' untouched.
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim ResponseStream As Stream = response.GetResponseStream()
                    Dim ResponseReader As New StreamReader(ResponseStream)
                    e.response = ResponseReader.ReadToEnd()
                End If
            End Using
        Catch ex As WebException

            Select Case ex.Status
                ' ProtocolError means the server did answer with a status code; for 500, 400 and
                ' 401 its own body is passed on, because the service can return its error XML with
                ' these codes.
                Case WebExceptionStatus.ProtocolError
                    Select Case CType(ex.Response, HttpWebResponse).StatusCode
                        Case HttpStatusCode.InternalServerError, 'web.xml error
                             HttpStatusCode.BadRequest, 'wildfly error
                             HttpStatusCode.Unauthorized
                            Dim ResponseStream As Stream = ex.Response.GetResponseStream()
                            Dim ResponseReader As New StreamReader(ResponseStream)
                            e.errorresponse = ResponseReader.ReadToEnd()
                            ' An HTML error page is not service XML, so it is replaced by a
                            ' generated error whose code is the numeric status, for example
                            ' errorCode 401 for an HTML login page.
                            If e.errorresponse.ToString().StartsWith("<html") Then
                                e.errorresponse = GenerateGeneralErrorXML(CInt(CType(ex.Response, HttpWebResponse).StatusCode), ex.Message)
                            End If
                        Case Else
                            e.errorresponse = GenerateGeneralErrorXML(CInt(CType(ex.Response, HttpWebResponse).StatusCode), ex.Message)
                    End Select
                    ex.Response.Close()
                Case Else
                    ' Failures with no HTTP answer, such as timeouts or name resolution errors,
                    ' carry the WebExceptionStatus as the error code.
                    e.errorresponse = GenerateGeneralErrorXML(ex.Status, ex.Message)
            End Select
        Catch ex As Exception
            e.errorresponse = GenerateGeneralErrorXML("PROGRAM_ERROR", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Produces two lower-case hex digits per byte, so bytes 0x0A and 0xFF give "0aff"; an empty
    ''' array returns Nothing, because result starts as Nothing and the loop never runs.
    ''' </summary>
    Public Shared Function BytesToASCIIString(bytes As Byte()) As String
        Dim result As String = Nothing
        For Each b As Byte In bytes
            result += b.ToString("x2")
        Next
        Return result
    End Function

    ''' <summary>
    ''' The timestamp has whole seconds from utcDate with milliseconds fixed at .000; the requestId
    ''' is the Base64 form of a 16-byte GUID, whose 24 characters lose their two trailing '=' to
    ''' become 22, with '/' changed to '_'.
    ''' </summary>
    Public Shared Sub SetHeader(header As BasicHeaderType)
        With header
            .timestamp = utcDate.ToString("s") & ".000Z"
            .requestId = System.Convert.ToBase64String(Guid.NewGuid().ToByteArray()).Trim("="c).Replace("/", "_")
        End With
    End Sub
    ''' <summary>
    ''' Both values are upper-case hex SHA-512 digests of 128 characters; the signature covers
    ''' requestId, then utcDate as yyyyMMddHHmmss, then signKey, so it matches the header only when
    ''' SetHeader ran first with the same utcDate.
    ''' </summary>
    Public Shared Sub SetUser(user As UserHeaderType, header As BasicHeaderType)
        Dim bxml As Byte() = Nothing
        With user
            .login = login
            .taxNumber = taxNumber
            ' Encoding.ASCII turns any non-ASCII character of the password into '?' before
            ' hashing.
            .passwordHash = BytesToASCIIString(New SHA512Managed().ComputeHash(System.Text.Encoding.ASCII.GetBytes(password))).ToUpper()
            bxml = System.Text.Encoding.ASCII.GetBytes(header.requestId & utcDate.ToString("yyyyMMddHHmmss") & signKey)
            .requestSignature = BytesToASCIIString(New SHA512Managed().ComputeHash(bxml)).ToUpper()
        End With
    End Sub

    ''' <summary>
    ''' ByRef lets a new SoftwareType replace the caller's variable; when software info is switched
    ''' off the caller's value is left as it was, possibly Nothing.
    ''' </summary>
    Public Shared Sub SetSoftware(ByRef software As SoftwareType)
        If isSoftwareInfo Then
            software = New SoftwareType()

            Dim configSettings As AppSettings = My.Settings.OnlineSzamlaSettings
            ' Each setting is copied only when non-empty, so an empty setting leaves that member
            ' at the SoftwareType default.
            If Not String.IsNullOrEmpty(configSettings.softwareId) Then
                software.softwareId = configSettings.softwareId
            End If
            If Not String.IsNullOrEmpty(configSettings.softwareName) Then
                software.softwareName = configSettings.softwareName
            End If
            If Not String.IsNullOrEmpty(configSettings.softwareOperation) Then
                ' The Specified flag is set together with the value, so the optional operation is
                ' marked as present only when a setting supplied it.
                software.softwareOperation = CType(configSettings.softwareOperation, SoftwareOperationType)
                software.softwareOperationSpecified = True
            End If

            If Not String.IsNullOrEmpty(configSettings.softwareMainVersion) Then
                software.softwareMainVersion = configSettings.softwareMainVersion
            End If
            If Not String.IsNullOrEmpty(configSettings.softwareDevName) Then
                software.softwareDevName = configSettings.softwareDevName
            End If
            If Not String.IsNullOrEmpty(configSettings.softwareDevContact) Then
                software.softwareDevContact = configSettings.softwareDevContact
            End If
            If Not String.IsNullOrEmpty(configSettings.softwareDevCountryCode) Then
                software.softwareDevCountryCode = configSettings.softwareDevCountryCode
            End If
            If Not String.IsNullOrEmpty(configSettings.softwareDevTaxNumber) Then
                software.softwareDevTaxNumber = configSettings.softwareDevTaxNumber
            End If
        End If

    End Sub
    ''' <summary>
    ''' The key is the ASCII bytes of pass, so pass must be 16, 24 or 32 characters for an AES key
    ''' size; any failure, including bad Base64 input, shows a message box and returns Nothing
    ''' instead of throwing.
    ''' </summary>
    Public Shared Function AES_Decrypt(input As String, pass As String) As String

        Dim mAES As New System.Security.Cryptography.RijndaelManaged()
        Dim mMD5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim tmp As String = ""

        Try
            mAES.[Key] = ASCIIEncoding.ASCII.GetBytes(pass)
            mAES.Mode = CipherMode.ECB
            mAES.Padding = PaddingMode.PKCS7

            mAES.GenerateIV()
            Dim DESDecrypter As ICryptoTransform = mAES.CreateDecryptor
            Dim Buffer As Byte() = Convert.FromBase64String(input)

            tmp = System.Text.Encoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))

            Return tmp
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Standard reflected CRC-32 with a 256-entry table rebuilt on every call; the bytes of
    ''' "123456789" give CBF43926, and an empty array gives 0, the complement of the initial
    ''' FFFFFFFF.
    ''' </summary>
    Public Shared Function ComputeCRC32(bytes As Byte()) As UInt32
        Dim polynomial As UInt32 = &HEDB88320UI
        Dim table As UInt32() = New UInt32(255) {}
        Dim temp As UInt32 = 0
        For i As UInt32 = &H0UI To table.Length - 1
            temp = i
            For j As Integer = 8 To 1 Step -1
                If (temp And 1) = 1 Then
                    temp = CUInt((temp >> 1) Xor polynomial)
                Else
                    temp >>= 1
                End If
            Next
            table(i) = temp
        Next
        Dim crc As UInt32 = &HFFFFFFFFUI
        For i As Integer = 0 To bytes.Length - 1
            ' The table index is the low byte of the running CRC XORed with the input byte, after
            ' which the CRC shifts right by 8 and folds in that table entry.
            Dim index As Byte = CByte(((crc) And (&HFF)) Xor bytes(i))
            crc = CUInt((crc >> 8) Xor table(index))
        Next
        Return (Not crc)
    End Function
    ''' <summary>
    ''' Builds a response with funcCode ERROR in the same shape as a service error, so callers parse
    ''' Send failures the same way; SecurityElement.Escape turns characters such as &lt; and &amp;
    ''' in the message into entities to keep the XML well formed.
    ''' </summary>
    Private Shared Function GenerateGeneralErrorXML(code As String, message As String) As String
        Dim sb As New StringBuilder()
        sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        sb.AppendLine("<GeneralErrorResponse xmlns=""http://schemas.nav.gov.hu/OSA/1.0/api"" xmlns:ns2=""http://schemas.nav.gov.hu/OSA/1.0/data"">")
        sb.AppendLine("<result>")
        sb.AppendLine("<funcCode>ERROR</funcCode>")
        sb.AppendLine("<errorCode>" + SecurityElement.Escape(code) + "</errorCode>")
        sb.AppendLine("<message>" + SecurityElement.Escape(message) + "</message>")
        sb.AppendLine("</result>")
        sb.AppendLine("</GeneralErrorResponse>")

        Dim result As String = sb.ToString()

        Return result
    End Function
    ''' <summary>
    ''' unirequest is late-bound, so GeneralError, GeneralExceptionError and
    ''' getTechnicalValidationMessages are resolved at run time and a missing member fails only
    ''' then; it yields one row per technical message, otherwise one row for the general or
    ''' exception error, otherwise a single ERROR row.
    ''' </summary>
    Public Shared Function writeErrorMessages(unirequest As Object) As List(Of ErrorMessages)
        Dim response As Object = unirequest
        Dim resultList As List(Of ErrorMessages) = New List(Of ErrorMessages)

        Dim technicalValidationMessages As TechnicalValidationResultType() = Nothing
        If response.GeneralError IsNot Nothing Then
            If response.GeneralError.technicalValidationMessages IsNot Nothing Then
                ' The rows iterate what getTechnicalValidationMessages returns, while each row
                ' repeats the funcCode, errorCode and message of GeneralError.result.
                technicalValidationMessages = response.getTechnicalValidationMessages()
                For Each item As TechnicalValidationResultType In technicalValidationMessages
                    ' validationResultCode is shifted down by one before the name lookup: a value
                    ' of 1 becomes 0 and takes the name of the BusinessResultCodeType member whose
                    ' value is 0.
                    resultList.Add(New ErrorMessages() With { _
                        .funcCode = CInt(response.GeneralError.result.funcCode), _
                        .errorCode = response.GeneralError.result.errorCode, _
                        .message = response.GeneralError.result.message, _
                        .validationResultCode = CInt(item.validationResultCode - 1), _
                        .validationResult = [Enum].GetName(GetType(BusinessResultCodeType), CInt(item.validationResultCode - 1)), _
                        .validationMessage = item.message, _
                        .validationErrorCode = item.validationErrorCode _
                    })
                Next
            Else
                resultList.Add(New ErrorMessages() With { _
                    .funcCode = CInt(response.GeneralError.result.funcCode), _
                    .errorCode = response.GeneralError.result.errorCode, _
                    .message = response.GeneralError.result.message _
                })

            End If
        ElseIf response.GeneralExceptionError IsNot Nothing Then
            resultList.Add(New ErrorMessages() With { _
                    .funcCode = CInt(response.GeneralExceptionError.funcCode), _
                    .errorCode = response.GeneralExceptionError.errorCode, _
                    .message = response.GeneralExceptionError.message _
                })

        Else
            ' Fallback when the response carries neither error object: an ERROR row with an empty
            ' error code and a fixed generic message.
            resultList.Add(New ErrorMessages() With { _
             .funcCode = CInt(FunctionCodeType.[ERROR]), _
             .errorCode = "", _
             .message = "Hiba" _
         })
        End If
        Return resultList
    End Function
    Public Shared Function writeErrorMessagesArray(unirequest As Object) As ErrorMessages()
        Return writeErrorMessages(unirequest).ToArray()
    End Function
    ''' <summary>
    ''' Builds one text line per row from writeErrorMessages, with enum values written as their
    ''' names; the header's ';' separators are swapped for the chosen delimiter, and any exception
    ''' yields an empty string.
    ''' </summary>
    Public Shared Function writeErrorMessagesDelimited(unirequest As Object, Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Try
            Dim errors As New List(Of ErrorMessages)()
            errors = writeErrorMessages(unirequest)
            Dim result As New StringBuilder()
            If header Then
                result.AppendLine("funcCode;errorCode;message;validationResultCode;technicalMessage".Replace(";", delimiter))
            End If
            For Each item As ErrorMessages In errors
                result.Append([Enum].GetName(GetType(FunctionCodeType), item.funcCode) + delimiter)
                result.Append(item.errorCode + delimiter)
                result.Append(item.message + delimiter)
                ' The validation result name and its delimiter are added only for rows that came
                ' from technical validation messages.
                If Not String.IsNullOrEmpty(item.validationResult) Then
                    result.Append([Enum].GetName(GetType(BusinessResultCodeType), item.validationResultCode) + delimiter)
                Else
                    result.Append("")
                End If
                result.Append(item.validationMessage)
                result.AppendLine(item.validationErrorCode)
            Next
            Return result.ToString()

        Catch ex As Exception
            Return ""
        End Try

    End Function
    Public Shared Sub ShowMessage(message As String)
        MessageBox.Show(message)
    End Sub

    ''' <summary>
    ''' Opens the viewer modally; an empty path leaves dictname at the form's own default.
    ''' </summary>
    Public Shared Sub ShowViewer(Optional filepath As String = "")
        Dim ViewerForm As New frmViewer()
        If Not String.IsNullOrEmpty(filepath) Then
            ViewerForm.dictname = filepath
        End If
        ViewerForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Splits the path at its first dot and recurses: for "a.b(0).c" it reads or creates a, then
    ''' fetches element 0 of b, then sets c; a non-indexed leaf with a matching
    ''' "&lt;name&gt;Specified" property also gets that flag set to True. The return value is always
    ''' Nothing.
    ''' </summary>
    Public Shared Function SetPropertyEx(parent As Object, [property] As String, value As Object, Optional create As Boolean = False) As Object
        Dim t As Type = parent.GetType()

        Dim ix As Integer = [property].IndexOf(".")

        If ix < 0 Then
            SetPropertyInternal(parent, [property], value)

            'Check specified property, if exists set to True
            If parent.GetType().GetProperty([property] & "Specified") IsNot Nothing Then
                SetPropertyInternal(parent, [property] & "Specified", True)
            End If
            Return Nothing
        End If

        Dim primaryProperty As String = [property].Substring(0, ix)
        Dim secondaryTarget As String = [property].Substring(ix + 1)

        ' With create True, a Nothing value along the path is replaced by a new instance, so
        ' intermediate objects are made on demand.
        Dim newParent As Object = GetPropertyInternal(parent, primaryProperty, create)
        SetPropertyEx(newParent, secondaryTarget, value, create)

        Return Nothing
    End Function
    ''' <summary>
    ''' Sets one member, either plain or indexed as "name(index)"; member lookup ignores case and
    ''' covers public, non-public, instance and static members, and a name that matches nothing
    ''' throws when element 0 of the empty result is taken.
    ''' </summary>
    Private Shared Function SetPropertyInternal(Parent As Object, [Property] As String, Value As Object) As Object
        If [Property] = "this" OrElse [Property] = "me" Then
            Return Parent
        End If

        Dim Method As String = Nothing
        Dim Indexes As String = Nothing
        Dim HasIndexes As Boolean = False

        Dim Member As System.Reflection.MemberInfo
        Dim Result As Object = Nothing

        Method = [Property]
        Indexes = Nothing
        HasIndexes = False

        If [Property].IndexOf("(") > -1 Then
            Method = [Property].Substring(0, [Property].IndexOf("("))
            Indexes = [Property].Substring([Property].IndexOf("("))
            HasIndexes = True
        End If

        If Not HasIndexes Then
            Member = Parent.GetType().GetMember(Method, MemberAccess)(0)

            If Member.MemberType = Reflection.MemberTypes.Property Then

                ' The value is converted by property type name: String, DateTime and Decimal use
                ' the VB conversions, and any type name containing "Type" gets CInt, for example
                ' "3" becomes the integer 3.
                If CType(Member, System.Reflection.PropertyInfo).PropertyType.Name = "String" Then
                    Value = CStr(Value)
                End If
                If CType(Member, System.Reflection.PropertyInfo).PropertyType.Name = "DateTime" Then
                    Value = CDate(Value)
                End If
                If CType(Member, System.Reflection.PropertyInfo).PropertyType.Name = "Decimal" Then
                    Value = CDec(Value)
                End If
                If CType(Member, System.Reflection.PropertyInfo).PropertyType.Name.ToString().Contains("Type") Then
                    Value = CInt(Value)
                End If

                CType(Member, System.Reflection.PropertyInfo).SetValue(Parent, Value, Nothing)
            Else
                ' Fields are assigned without the conversions above, so the value must already
                ' have the field's type.
                CType(Member, System.Reflection.FieldInfo).SetValue(Parent, Value)
            End If

            Return Nothing
        End If

        Member = Parent.GetType().GetMember(Method, MemberAccess)(0)

        If Member.MemberType = Reflection.MemberTypes.Property Then
            Result = CType(Member, System.Reflection.PropertyInfo).GetValue(Parent, Nothing)
        Else
            Result = CType(Member, System.Reflection.FieldInfo).GetValue(Parent)
        End If

        ' The brackets and parentheses are stripped, so "(2)" becomes "2"; arrays are then set by
        ' an integer index, ICollection values through set_Item with a string key with surrounding
        ' quotes trimmed, and anything else through set_Item with an integer index.
        If HasIndexes Then
            Indexes = Indexes.Replace("[", "").Replace("]", "").Replace("(", "").Replace(")", "")
            If TypeOf Result Is Array Then
                Dim index As Integer = -1
                Integer.TryParse(Indexes, index)
                Result = CallMethod(Result, "SetValue", Value, index)
            ElseIf TypeOf Result Is ICollection Then
                If Indexes.StartsWith("""") Then
                    Indexes = Indexes.Trim(""""c)
                End If
                Result = CallMethod(Result, "set_Item", Indexes, Value)
            Else
                Dim index As Integer = -1
                Integer.TryParse(Indexes, index)
                Result = CallMethod(Result, "set_Item", index, Value)
            End If
        End If

        Return Result
    End Function
    ''' <summary>
    ''' Looks up the method by the exact runtime types of the arguments, so no argument may be
    ''' Nothing, since GetType is called on each one before the Try.
    ''' </summary>
    Private Shared Function CallMethod(instance As Object, method As String, ParamArray parms As Object()) As Object
        Dim tt As Type() = Nothing

        If parms IsNot Nothing Then
            ReDim tt([parms].Length - 1)
            For t As Integer = 0 To [parms].Length - 1
                tt(t) = [parms](t).[GetType]()
            Next
        End If

        Try
            ' *** Retrieve method, passing in the full well defined signature
            Dim Mi As Reflection.MethodInfo = instance.[GetType]().GetMethod(method, Utils.MemberAccess Or Reflection.BindingFlags.InvokeMethod, Nothing, tt, Nothing)

            ' *** Try to check for ByRef parameters - if found we can't call this way
            If Mi Is Nothing Then
                Throw (New InvalidOperationException("Can't find method to invoke: " & method & ". If this method has ByRef parameters you have to directly call the method off the .NET service proxy class."))
            End If

            ' *** Call with the parameters passed in
            Return Mi.Invoke(instance, [parms])


            ' *** Error handling on the outside
        Catch ex As Exception
            ' Invoke wraps errors thrown by the target, so the base exception is rethrown to show
            ' the original error; exceptions without an inner one, including the not-found
            ' InvalidOperationException above, are replaced by a generic ApplicationException.
            If Not ex.InnerException Is Nothing Then
                Throw (ex.GetBaseException())

            Else
                Throw (New ApplicationException("Failed to retrieve method signature or invoke method"))
            End If
        End Try
    End Function
    ''' <summary>
    ''' Reads one member for the path walk; a public property named exactly Method is used with its
    ''' own type name, otherwise an Item indexer is used and a type name is built from the module
    ''' name plus the capitalised name plus "Type", so "line" in module X.dll gives "X.LineType".
    ''' </summary>
    Private Shared Function GetPropertyInternal(Parent As Object, [Property] As String, Optional create As Boolean = False) As Object
        If [Property] = "this" OrElse [Property] = "me" Then
            Return Parent
        End If
        Dim Method As String = Nothing
        Dim Indexes As String = Nothing

        Dim Member As System.Reflection.MemberInfo = Nothing
        Dim result As Object = Nothing

        Dim isIndexed As Boolean = False
        Dim typeName As String = String.Empty

        Method = [Property]
        Indexes = Nothing
        isIndexed = False

        If [Property].IndexOf("(") > -1 Then
            Method = [Property].Substring(0, [Property].IndexOf("("))
            Indexes = [Property].Substring([Property].IndexOf("("))
            isIndexed = True
        End If

        typeName = String.Empty

        If Not Parent.[GetType]().GetProperty(Method) Is Nothing Then
            Member = Parent.[GetType]().GetMember(Method, MemberAccess)(0)
            typeName = Parent.[GetType]().GetProperty(Method).PropertyType.FullName
        ElseIf Not Parent.[GetType]().GetProperty("Item") Is Nothing Then
            Member = Parent.[GetType]().GetMember("Item", MemberAccess)(0)
            typeName = Member.[Module].Name.Replace(".dll", "") & "." & Left(Method, 1).ToUpper() + Method.Substring(1) & "Type"
        End If

        ' If neither a matching property nor an Item property exists, Member is still Nothing and
        ' this line throws.
        If Member.MemberType = Reflection.MemberTypes.Property Then
            result = CType(Member, System.Reflection.PropertyInfo).GetValue(Parent, Nothing)
            ' With create set, an empty property gets a new instance resolved as "typeName,
            ' moduleName", or a one-element array when the name contains "()"; the value is read
            ' back so the caller receives the stored object.
            If result Is Nothing And create Then
                Dim element As Object
                If typeName.Contains("()") Then
                    typeName = typeName.Replace("()", "")
                    element = Array.CreateInstance(System.Type.GetType(typeName + ", " + Member.[Module].Name.Replace(".dll", "")), 1)
                Else
                    element = Activator.CreateInstance(System.Type.GetType(typeName + ", " + Member.[Module].Name.Replace(".dll", "")))
                End If
                CType(Member, System.Reflection.PropertyInfo).SetValue(Parent, element, Nothing)
                result = CType(Member, System.Reflection.PropertyInfo).GetValue(Parent, Nothing)
            End If
        Else
            result = CType(Member, System.Reflection.FieldInfo).GetValue(Parent)
        End If

        ' Index handling mirrors SetPropertyInternal: GetValue for arrays, a string key for
        ' ICollection, and an integer get_Item otherwise.
        If isIndexed Then
            Indexes = Indexes.Replace("[", "").Replace("]", "").Replace("(", "").Replace(")", "")

            If TypeOf result Is Array Then
                Dim index As Integer = -1
                Integer.TryParse(Indexes, index)
                result = CallMethod(result, "GetValue", index)
            ElseIf TypeOf result Is ICollection Then
                If Indexes.StartsWith("""") Then
                    Indexes = Indexes.Trim(""""c)
                End If
                result = CallMethod(result, "get_Item", Indexes)
            Else
                Dim index As Integer = -1
                Integer.TryParse(Indexes, index)
                result = CallMethod(result, "get_Item", index)
            End If
        End If
        Return result
    End Function
    Public Shared ReadOnly Property History As String
        Get
            Return My.Resources.History
        End Get
    End Property

    Public Shared ReadOnly Property XSDFilePath As String
        Get
            Return My.Settings.OnlineSzamlaSettings.testXSDpath
        End Get
    End Property

    ''' <summary>
    ''' Runs the external test tool given in the settings; the command format gets the quoted XML
    ''' path as {0} and the unquoted XSD path as {1}. All of standard output is returned, Nothing if
    ''' the tool printed nothing, and an exception's message with "***" appended.
    ''' </summary>
    Public Shared Function XsdXmlValidate(xmlFile As String, xsdFile As String) As String
        If Not File.Exists(xmlFile) Then
            Return "Nem található az XML fájl"
        End If
        If Not File.Exists(xsdFile) Then
            Return "Nem található az XSD fájl"
        End If

        Dim OSTPath As String = My.Settings.OnlineSzamlaSettings.testToolPath
        Dim OSTCommand As String = My.Settings.OnlineSzamlaSettings.testToolCommand
        Try
            Dim errorMessage As String = Nothing

            Dim backUpProcess As New System.Diagnostics.Process
            backUpProcess.StartInfo.FileName = OSTPath
            backUpProcess.StartInfo.Arguments = String.Format(OSTCommand, """" + xmlFile + """", xsdFile)
            backUpProcess.StartInfo.UseShellExecute = False
            backUpProcess.StartInfo.RedirectStandardOutput = True
            backUpProcess.StartInfo.CreateNoWindow = True
            backUpProcess.Start()

            ' ReadToEnd blocks until the tool closes its output, so the loop body runs once for
            ' any non-empty output.
            Do While Not backUpProcess.StandardOutput.EndOfStream
                errorMessage = backUpProcess.StandardOutput.ReadToEnd
            Loop
            Return errorMessage
        Catch ex As Exception
            Return ex.Message + "***"
        End Try
    End Function
    ''' <summary>
    ''' Missing files return a fixed text message instead of throwing; otherwise
    ''' DocSchemaValidator's result is passed through unchanged.
    ''' </summary>
    Public Shared Function XsdXmlSchemaValidate(xmlFile As String, xsdFile As String) As String
        If Not File.Exists(xmlFile) Then
            Return "Nem található az XML fájl"
        End If
        If Not File.Exists(xsdFile) Then
            Return "Nem található az XSD fájl"
        End If
        Dim ds As New DocSchemaValidator()
        Return ds.ValidateAgainstSchema(xmlFile, xsdFile)

    End Function
    ''' <summary>
    ''' Unlike the file variant, this does not check that the XSD file exists before validating.
    ''' </summary>
    Public Shared Function XsdXmlStringSchemaValidate(xmlString As String, xsdFile As String) As String
        Dim ds As New DocSchemaValidator()
        Return ds.ValidateStringAgainstSchema(xmlString, xsdFile)
    End Function
    ''' <summary>
    ''' Any failure to open, such as a missing file or a sharing conflict, returns Nothing; on
    ''' success the caller owns the stream and must close it.
    ''' </summary>
    Public Shared Function GetFileStream(filename As String) As Stream
        Try
            Return New FileStream(filename, FileMode.Open)
        Catch
            Return Nothing
        End Try
    End Function
    Public Shared Sub FileViewer(fileName As String)
        Dim fileViewerForm As New frmFileViewer()
        fileViewerForm.fileName = fileName
        fileViewerForm.ShowDialog()
    End Sub
    Public Shared Sub StringViewer(szoveg As String)
        Dim fileViewerForm As New frmFileViewer()
        fileViewerForm.szoveg = szoveg
        fileViewerForm.ShowDialog()
    End Sub

    Public Shared Sub XMLStringViewer(XMLString As String)
        Dim fileViewerForm As New frmFileViewer()
        fileViewerForm.XMLString = XMLString
        fileViewerForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reindents with four spaces per level; input that is not well-formed XML throws from LoadXml.
    ''' </summary>
    Public Shared Function PrettyXML(XMLString As String) As String
        Dim stringWriter As New StringWriterWithEncoding(Encoding.UTF8)
        Dim xmlTextWriter As New XmlTextWriter(stringWriter)
        xmlTextWriter.Formatting = Formatting.Indented
        xmlTextWriter.Indentation = 4
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(XMLString)
        xmlDoc.Save(xmlTextWriter)

        Return stringWriter.ToString()
    End Function
    ''' <summary>
    ''' Nothing means reload the stored settings and edit those; the property grid edits the object
    ''' directly, so a dialog result other than Yes keeps the changes in memory but does not save
    ''' them. The shared flags change only when Initparams runs again.
    ''' </summary>
    Public Shared Sub Settings(settings As AppSettings)
        If settings Is Nothing Then
            My.Settings.OnlineSzamlaSettings = My.Settings.OnlineSzamlaSettings.Load()
            settings = My.Settings.OnlineSzamlaSettings
        End If

        Dim setPropertyForm As New frmSetProperty
        setPropertyForm.PropertyGrid1.SelectedObject = settings

        If setPropertyForm.ShowDialog() = DialogResult.Yes Then
            settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Copies the loaded settings into the shared flags; Send and SetSoftware read these copies, so
    ''' later changes to the settings take effect only after this runs again.
    ''' </summary>
    Public Shared Sub Initparams()
        My.Settings.OnlineSzamlaSettings = New AppSettings()
        My.Settings.OnlineSzamlaSettings = My.Settings.OnlineSzamlaSettings.Load()
        isSoftwareInfofield = My.Settings.OnlineSzamlaSettings.software
        testToolUsingfield = My.Settings.OnlineSzamlaSettings.testToolUsing
        proxyUsedField = My.Settings.OnlineSzamlaSettings.proxyUsed

        tesztUsedField = My.Settings.OnlineSzamlaSettings.tesztUsed
        tesztWarningField = My.Settings.OnlineSzamlaSettings.tesztWarning

    End Sub

    ''' <summary>
    ''' The test-mode values come from the t_-prefixed settings; this depends on tesztUsed, so it
    ''' must follow Initparams.
    ''' </summary>
    Public Shared Sub initUSer()
        With My.Settings.OnlineSzamlaSettings
            If tesztUsed Then
                login = .t_login
                taxNumber = .t_taxNumber
                password = .t_password
                signKey = .t_signKey
                decKey = .t_decKey
            Else
                login = .login
                taxNumber = .taxNumber
                password = .password
                signKey = .signKey
                decKey = .decKey
            End If
        End With
    End Sub

    ''' <summary>
    ''' Collects schema validation events as text lines with line and position, each line starting
    ''' with a newline.
    ''' </summary>
    <Obsolete("Jelenleg nem használt")>
    Public Class ValidationHandler
        Private myValidationErrorsfield As IList(Of String)

        Public ReadOnly Property MyValidationErrors() As IList(Of String)
            Get
                Return myValidationErrorsfield
            End Get
        End Property

        Public Sub HandleValidationError(ByVal sender As Object, ByVal ve As ValidationEventArgs)
            ' Error and Warning are the only XmlSeverityType values, so every event passed in is
            ' recorded.
            If ve.Severity = XmlSeverityType.[Error] OrElse ve.Severity = XmlSeverityType.Warning Then
                myValidationErrorsfield.Add(String.Format(Environment.NewLine + "Line: {0}, Position {1}: ""{2}""", ve.Exception.LineNumber, ve.Exception.LinePosition, ve.Exception.Message))
            End If
        End Sub

        ''' <summary>
        ''' The list is created here, so HandleValidationError can add to it without a null check.
        ''' </summary>
        Public Sub New()
            myValidationErrorsfield = New List(Of String)()
        End Sub
    End Class

End Class
