' Collects invoice-data documents as operations of a manage-invoice request, signs them and sends
' them, with an operation type chosen per document. Each Add method stores the XML text as UTF-8
' bytes, appends an operation with the next 1-based index, and republishes the whole list through
' ivoplist into invoiceOperations. Signature, which GenXML calls, reads that published array, so
' at least one Add call must come before GenXML. The constructor resets the shared Utils.utcDate
' used for the signature timestamp.
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq
Imports System.Xml.Serialization
Imports OnlineSzamla.SHA3

''' <summary>
''' Request that collects invoice operations, signs them, serializes itself and sends to the
''' "manageInvoice" endpoint. The reply is parsed into Transaction, GeneralError or
''' GeneralException.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", ElementName:="ManageInvoiceRequest", IsNullable:=false),  _
 System.Xml.Serialization.XmlInclude(GetType(TokenExchangeRequest)),  _
 Serializable()> _
 Public Class SzlaManageInvoiceRequest
    Inherits ManageInvoiceRequest
    Implements NavInterface

    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing

    Public Transaction As ManageInvoiceResponse
    Public GeneralError As GeneralErrorResponse
    Public GeneralException As GeneralExceptionResponse


    Private _response As String = String.Empty
    <XmlIgnore()> _
    Public Property response() As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(ByVal value As String)
            _response = value
            ' Deserializes immediately, so text that is not a ManageInvoiceResponse makes this
            ' setter throw.
            SetResponseObject()
        End Set
    End Property

    Private _errorresponse As String = String.Empty
    <XmlIgnore()> _
    Public Property errorresponse() As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(ByVal value As String)
            _errorresponse = value
            SetErrorObject()
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        CreateEmptyObject()
        Utils.SetHeader(Me.header)

        'Az eredeti szoftver / fejlesztő megadása
        Dim sw As SoftwareType = Me.software
        Utils.SetSoftware(sw)
        Me.software = sw

        Utils.SetUser(Me.user, Me.header)

    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        Me.invoiceOperations = New InvoiceOperationListType()
        ' Shared time read later by Signature; constructing another request before signing changes
        ' it.
        Utils.utcDate = DateTime.UtcNow
        ivops = New List(Of InvoiceOperationType)
        ' invoiceOperations and ivoplist both start without an operation array; the Add methods
        ' later point invoiceOperations at ivoplist.
        ivoplist = New InvoiceOperationListType()
    End Sub
    Private Sub SetResponseObject()
        Dim serializer As Xml.Serialization.XmlSerializer = New XmlSerializer(GetType(ManageInvoiceResponse))
        Using reader As TextReader = New StringReader(response)
            Me.Transaction = CType(serializer.Deserialize(reader), ManageInvoiceResponse)
        End Using
    End Sub

    Private Sub SetErrorObject()
        ' Only a body containing an XML declaration is parsed. Otherwise GeneralError and
        ' GeneralException stay Nothing.
        If errorresponse.ToLower.Contains("<?xml") Then
            If errorresponse.ToLower.Contains("<generalexception") Then
                Dim serializer As Xml.Serialization.XmlSerializer = New XmlSerializer(GetType(GeneralExceptionResponse))
                Using reader As TextReader = New StringReader(errorresponse)
                    Me.GeneralException = CType(serializer.Deserialize(reader), GeneralExceptionResponse)
                End Using
            Else
                Dim serializer As Xml.Serialization.XmlSerializer = New XmlSerializer(GetType(GeneralErrorResponse))
                Using reader As TextReader = New StringReader(errorresponse)
                    Me.GeneralError = CType(serializer.Deserialize(reader), GeneralErrorResponse)
                End Using
            End If
        Else

        End If
    End Sub

    Public Sub AddSzamlaXmlfromFile(ByVal xmlFile As String, Optional ByVal operation As Integer = 0)
        ' The integer is cast to ManageInvoiceOperationType and defaults to 0; the enum name it
        ' maps to is also what goes into the signature.
        InsertSzamlaXml(ReadSzamlaXML(xmlFile), operation)
        Me.ivoplist.invoiceOperation = ivops.ToArray
        Me.invoiceOperations = Me.ivoplist
    End Sub

    Public Sub AddSzamlaXmlfromDirectory(ByVal xmldir As String, Optional ByVal operation As Integer = 0)
        Dim dirFiles As String() = IO.Directory.GetFiles(xmldir, "*.xml")
        For Each xmlFile In dirFiles
            Dim op As Integer = operation
            ' The marker is searched in the whole upper-cased path, so a folder named x_modify
            ' makes each of its files 1. _MODIFY is checked before _STORNO and wins when both
            ' appear; files with neither take the operation argument.
            If xmlFile.ToUpper.Contains("_MODIFY") Then
                op = 1
            ElseIf xmlFile.ToUpper.Contains("_STORNO") Then
                op = 2
            Else
                op = operation
            End If
            InsertSzamlaXml(ReadSzamlaXML(xmlFile), op)
        Next
        Me.ivoplist.invoiceOperation = ivops.ToArray
        Me.invoiceOperations = Me.ivoplist
    End Sub

    ' Ez benne marad, de csak tesztelésre
    Public Sub AddSzamlaXML(ByVal xmlstring As String, Optional ByVal operation As Integer = 0)
        ' Takes XML text directly instead of reading a file, and publishes the list the same way
        ' as the other Add methods.
        InsertSzamlaXml(xmlstring, operation)
        Me.ivoplist.invoiceOperation = ivops.ToArray
        Me.invoiceOperations = Me.ivoplist
    End Sub

    Private Function ReadSzamlaXML(ByVal xmlFile As String) As String
        Using sr As New System.IO.StreamReader(xmlFile)
            Return sr.ReadToEnd
        End Using
    End Function

    Dim ivoplist As InvoiceOperationListType
    Dim ivops As List(Of InvoiceOperationType)
    Private Sub InsertSzamlaXml(ByVal xmlstring As String, Optional ByVal operation As Integer = 0)
        ' The index is the list length plus one, so indexes stay consecutive across mixed Add
        ' calls.
        Dim x As Integer = ivops.Count
        Dim ivop As New InvoiceOperationType
        ivop.index = x + 1
        ivop.invoiceOperation = CType(operation, ManageInvoiceOperationType)
        ivop.invoiceData = System.Text.Encoding.UTF8.GetBytes(xmlstring)
        ivops.Add(ivop)
    End Sub

    Public Function GenXML() As String
        Signature()
        Dim serializer As Xml.Serialization.XmlSerializer = New XmlSerializer(Me.GetType())
        Using writer As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            serializer.Serialize(writer, Me)
            Return writer.ToString
        End Using
    End Function

    Public Sub Signature()
        Dim SigStr As String
        With Me.user
            'requestSignature: requestId + requestTimeStamp (yyyyMMddHHmmss, UTC) + signKey + operation hashes
            SigStr = Me.header.requestId & Utils.utcDate.ToString("yyyyMMddHHmmss") & Utils.signKey

            Dim operationStr As String

            ' Iterates the published array rather than ivops; it is Nothing until an Add method
            ' has run. Each operation adds the SHA3-512 of its enum name from ToString followed by
            ' the Base64 of its bytes, in index order.
            For Each op In Me.ivoplist.invoiceOperation
                operationStr = op.invoiceOperation.ToString
                operationStr = operationStr & Convert.ToBase64String(op.invoiceData)
                SigStr &= SHA3.SHA3.CalculateSHA3(operationStr, SHA3.SHA3Bitsize.SHA512)
            Next
            rsbyte = System.Text.Encoding.ASCII.GetBytes(SigStr)
            Me.user.requestSignature = SHA3.SHA3.CalculateSHA3(SigStr, SHA3.SHA3Bitsize.SHA512)
        End With
    End Sub
    ''' <summary>
    ''' A non-empty response takes priority; only otherwise is the error body parsed into
    ''' GeneralError or GeneralException.
    ''' </summary>
    Public Sub Send(ByVal xmldata As String)

    Dim e As New SendRequestEventArgs
    e.uri = "manageInvoice"
    e.xmldata = xmldata
    Utils.Send(e)
    If Not String.IsNullOrEmpty(e.response) Then
      Me.response = e.response
    Else
      Me.errorresponse = e.errorresponse
    End If
  End Sub
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Requires an error reply already parsed into GeneralError; otherwise GeneralError is
        ' Nothing and this throws.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function

End Class
