' Assembles a manageInvoice request: invoice XML documents are queued as numbered operations, the
' request is signed and serialized to UTF-8 XML, sent through Utils.Send, and the reply text is
' turned into a response or error object. Each Add method appends to the private ivops list and
' then republishes the whole list as invoiceOperations. GenXML signs over those operations just
' before serializing, so it must follow all additions, and its output is what Send takes.
' Assigning response or errorresponse, as Send does, immediately deserializes the text into
' Transaction, GeneralError or GeneralExceptionError.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization


<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api"), _
 System.Xml.Serialization.XmlRootAttribute(ElementName:="ManageInvoiceRequest", Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=False), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(TokenExchangeRequest))> _
Public Class SzlaManageInvoiceRequest
    Inherits ManageInvoiceRequest
    Implements NavInterface

    ''' <summary>
    ''' Keeps the ASCII bytes of the most recent signature input.
    ''' </summary>
    Private rsbyte As Byte() = Nothing
    Private xmldata As String = Nothing
    Private _response As String = String.Empty
    Private _errorresponse As String = String.Empty

    ''' <summary>
    ''' NAV-os visszadott adat
    ''' </summary>
    Public Transaction As ManageInvoiceResponse
    ''' <summary>
    ''' NAV-os visszadott hiba objekum
    ''' </summary>
    Public GeneralError As GeneralErrorResponse
    ''' <summary>
    ''' Filled instead of GeneralError when the error XML contains a generalException element.
    ''' </summary>
    Public GeneralExceptionError As GeneralExceptionResponse
    ''' <summary>
    ''' XmlIgnore keeps the raw reply strings out of the serialized request; setting one parses it
    ''' at once, and malformed XML throws from the setter.
    ''' </summary>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property response() As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(ByVal value As String)
            _response = value
            SetResponseObject()
        End Set
    End Property
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property errorresponse() As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(ByVal value As String)
            _errorresponse = value
            SetErrorObject()
        End Set
    End Property

    ''' <summary>
    ''' ivops accumulates every queued operation across Add calls; ivoplist is the object handed to
    ''' invoiceOperations after each call.
    ''' </summary>
    Private ivoplist As InvoiceOperationListType
    Private ivops As List(Of InvoiceOperationType)

    ''' <summary>
    ''' Alap konstruktor
    ''' </summary>
    Public Sub New()
        MyBase.New()
        CreateEmptyObject()
        ' These calls come after CreateEmptyObject because they fill the header and user objects
        ' it creates; SetUser is given the header after SetHeader has filled it.
        Utils.SetHeader(header)
        Utils.SetSoftware(software)
        Utils.SetUser(user, header)

    End Sub

    ''' <summary>
    ''' Object inicializálás, benne XML felépítésének meghatározása
    ''' </summary>
    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        Me.invoiceOperations = New InvoiceOperationListType()
        ' Signature reads this shared timestamp at GenXML time, so another object constructed in
        ' between replaces the time that is signed.
        Utils.utcDate = DateTime.UtcNow
        ivops = New List(Of InvoiceOperationType)()
        ivoplist = New InvoiceOperationListType()
    End Sub

    ''' <summary>
    ''' XML tartalmához való transzformálás után befűzi a kért metódushoz
    ''' </summary>
    Public Sub AddSzamlaXmlfromFile(ByVal xmlFile As String, Optional ByVal operation As Integer = OperationType.CREATE)
        ' The whole file is read as text and queued under the next index.
        InsertSzamlaXml(ReadSzamlaXML(xmlFile), operation)

        ' The flag reflects only this call's operation: adding an ANNUL and then a CREATE leaves
        ' it False.
        If operation = OperationType.ANNUL Then
            ivoplist.technicalAnnulment = True
        Else
            ivoplist.technicalAnnulment = False
        End If
        ' The array is rebuilt from all of ivops, so invoices from earlier calls remain in the
        ' request.
        ivoplist.invoiceOperation = ivops.ToArray
        Me.invoiceOperations = ivoplist

    End Sub

    Public Sub AddSzamlaXmlfromDirectory(ByVal xmldir As String, Optional ByVal operation As Integer = OperationType.CREATE)
        Dim op As Integer
        Dim anyAnnul As Boolean = False
        ' Indexes follow the order GetFiles returns, which is not guaranteed to be sorted.
        For Each xmlFile As String In Directory.GetFiles(xmldir, "*.xml")
            op = operation
            ' The match is case-insensitive and tests the full path, so a directory name
            ' containing "_MODIFY" also counts. The batch flag below is set when the operation
            ' parameter or any file marks annulment.
            If xmlFile.ToUpper().Contains("_MODIFY") Then
                ' Checks run in this order, so a path containing both "_MODIFY" and "_ANNUL" is
                ' queued as MODIFY.
                op = OperationType.MODIFY
            ElseIf xmlFile.ToUpper().Contains("_STORNO") Then
                op = OperationType.STORNO
            ElseIf xmlFile.ToUpper().Contains("_ANNUL") Then
                op = OperationType.ANNUL
                anyAnnul = True
            Else
                op = operation
            End If

            InsertSzamlaXml(ReadSzamlaXML(xmlFile), op)
        Next

        ' One annulment file in the directory marks the whole batch as a technical annulment.
        If operation = OperationType.ANNUL OrElse anyAnnul Then
            ivoplist.technicalAnnulment = True
        Else
            ivoplist.technicalAnnulment = False
        End If
        ivoplist.invoiceOperation = ivops.ToArray
        Me.invoiceOperations = ivoplist

    End Sub

    Public Sub AddSzamlaXML(ByVal xmlstring As String, Optional ByVal operation As Integer = OperationType.CREATE)
        InsertSzamlaXml(xmlstring, operation)

        If operation = OperationType.ANNUL Then
            ivoplist.technicalAnnulment = True
        Else
            ivoplist.technicalAnnulment = False
        End If
        ivoplist.invoiceOperation = ivops.ToArray
        Me.invoiceOperations = ivoplist
    End Sub

    Private Function ReadSzamlaXML(ByVal xmlFile As String) As String
        ' StreamReader honours a byte order mark and otherwise reads UTF-8; the text is re-encoded
        ' as UTF-8 bytes when queued.
        Using sr As New StreamReader(xmlFile)
            Dim xml = sr.ReadToEnd
            Return xml
        End Using

    End Function

    ''' <summary>
    ''' Számla hozzáfűzése a beküldéshez
    ''' </summary>
    Private Sub InsertSzamlaXml(ByVal xmlstring As String, Optional ByVal operation As Integer = OperationType.CREATE)
        ' Indexes are 1-based and follow the queue length: with two operations queued, the next
        ' gets index 3.
        Dim index As Integer = ivops.Count
        Dim ivopdef As New InvoiceOperationType()
        ivopdef.index = index + 1
        ivopdef.operation = operation
        ' XmlSerializer writes this byte array as base64, the same text Signature computes its CRC
        ' over.
        ivopdef.invoice = System.Text.Encoding.UTF8.GetBytes(xmlstring)
        ivops.Add(ivopdef)

    End Sub

    ''' <summary>
    ''' XML string generálása
    ''' </summary>
    Public Function GenXML() As String
        ' The signature is recomputed on every call, so operations added after a previous GenXML
        ' are included.
        Signature()
        Dim Result As String
        Dim xmls As New XmlSerializer(Me.GetType())
        Using strW As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            xmls.Serialize(strW, Me)
            Result = strW.ToString
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' Signature létrehozása XML generáláshoz
    ''' </summary>
    Public Sub Signature()
        With Me.user
            ' Input is requestId, the shared UTC time as 14 digits, the sign key, then one decimal
            ' CRC32 per operation; with two invoices it ends in crc1 followed by crc2.
            Dim signature = Me.header.requestId + Utils.utcDate.ToString("yyyyMMddHHmmss") + Utils.signKey
            Dim milyen As String
            ' invoiceOperation is assigned only by the Add methods, so GenXML before any Add
            ' iterates Nothing and throws.
            For Each ivop As InvoiceOperationType In Me.ivoplist.invoiceOperation
                milyen = System.Convert.ToBase64String(ivop.invoice)
                ' Base64 text is pure ASCII, so the ASCII conversion is lossless.
                signature += Utils.ComputeCRC32(System.Text.ASCIIEncoding.ASCII.GetBytes(milyen)).ToString
            Next
            rsbyte = System.Text.ASCIIEncoding.ASCII.GetBytes(signature)
            ' The SHA-512 hash of the ASCII input is turned into text by Utils.BytesToASCIIString
            ' and upper-cased.
            .requestSignature = Utils.BytesToASCIIString(New System.Security.Cryptography.SHA512Managed().ComputeHash(rsbyte)).ToUpper
        End With
    End Sub

    ''' <summary>
    ''' XML küldése a manageInvoice API-ra
    ''' </summary>
    Public Sub Send(ByVal xmldata As String)
        Dim eventArgs As New SendRequestEventArgs()
        eventArgs.uri = "manageInvoice"
        eventArgs.xmldata = xmldata


        ' Utils.Send gets the endpoint name and body; the reply texts are then read back from the
        ' same arguments object.
        Utils.Send(eventArgs)

        ' A non-empty response takes precedence; otherwise the error text is stored, even when it
        ' is empty.
        If Not String.IsNullOrEmpty(eventArgs.response) Then
            response = eventArgs.response
        Else
            errorresponse = eventArgs.errorresponse
        End If

    End Sub

    ''' <summary>
    ''' Visszaküldött XML strng feldolgozása
    ''' </summary>
    Private Sub SetResponseObject()
        Dim xmls As New XmlSerializer(GetType(ManageInvoiceResponse))

        Using reader As TextReader = New StringReader(response)
            Transaction = DirectCast(xmls.Deserialize(reader), ManageInvoiceResponse)
        End Using
    End Sub

    Private Sub SetErrorObject()
        ' Only XML error bodies are parsed, and the checks ignore case; plain-text errors remain
        ' only in errorresponse.
        If errorresponse.ToLower.Contains("<?xml") Then
            If errorresponse.ToLower.Contains("<generalexception") Then
                Dim xmls As New XmlSerializer(GetType(GeneralExceptionResponse))
                Using reader As TextReader = New StringReader(errorresponse)
                    GeneralExceptionError = DirectCast(xmls.Deserialize(reader), GeneralExceptionResponse)
                End Using
            Else
                Dim xmls As New XmlSerializer(GetType(GeneralErrorResponse))
                Using reader As TextReader = New StringReader(errorresponse)
                    GeneralError = DirectCast(xmls.Deserialize(reader), GeneralErrorResponse)
                End Using
            End If
        End If
    End Sub

    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Throws when GeneralError was never set, for example after a generalException reply;
        ' ToArray returns a copy.
        Return Me.GeneralError.technicalValidationMessages.ToArray()
    End Function


End Class
