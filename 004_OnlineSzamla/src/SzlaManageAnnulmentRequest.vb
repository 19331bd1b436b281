' Wraps annulment documents into a signed annulment request, serializes it, posts it to the
' manageAnnulment endpoint and parses the reply. The constructor resets the shared Utils.utcDate
' and fills header, software and user through Utils. The Add methods read each file, store it as
' UTF-8 bytes and append an operation with the next 1-based index. GenXML signs the collected
' operations before serializing. Send gives a non-empty reply to response and otherwise the error
' body to errorresponse, and their setters parse the text into Transaction, GeneralError or
' GeneralException.
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq
Imports System.Xml.Serialization
Imports OnlineSzamla.SHA3

<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", ElementName:="ManageAnnulmentRequest", IsNullable:=false),  _
 System.Xml.Serialization.XmlInclude(GetType(TokenExchangeRequest)),  _
 Serializable()> _
 Public Class SzlaManageAnnulmentRequest
    Inherits ManageAnnulmentRequest
    Implements NavInterface

    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing

    Public Transaction As ManageAnnulmentResponse
    Public GeneralError As GeneralErrorResponse
    Public GeneralException As GeneralExceptionResponse


    Private _response As String = String.Empty
    ''' <summary>
    ''' Setting the text deserializes it at once, so text that is not a ManageAnnulmentResponse
    ''' makes the setter throw.
    ''' </summary>
    <XmlIgnore()> _
    Public Property response() As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(ByVal value As String)
            _response = value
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

    ''' <summary>
    ''' Utils.utcDate is shared state that Signature and InvoiceData.CreateAnnulXML read later, so
    ''' constructing another request before signing changes the time that goes into the signature.
    ''' </summary>
    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        Me.software = New SoftwareType()
        Utils.utcDate = DateTime.UtcNow
        aops = New List(Of AnnulmentOperationType)
    End Sub

    Private Sub SetResponseObject()
        Dim serializer As Xml.Serialization.XmlSerializer = New XmlSerializer(GetType(ManageAnnulmentResponse))
        Using reader As TextReader = New StringReader(response)
            Me.Transaction = CType(serializer.Deserialize(reader), ManageAnnulmentResponse)
        End Using
    End Sub
    Private Sub SetErrorObject()
        ' Only text containing an XML declaration is parsed, matched case-insensitively. A body
        ' containing generalexception becomes GeneralException, any other XML becomes
        ' GeneralError, and non-XML text leaves both Nothing.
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
    Public Sub AddSzamlaXmlfromFile(ByVal xmlFile As String)
        InsertSzamlaXml(ReadSzamlaXML(xmlFile))
        ' annulmentOperations is rebuilt from the whole list, so repeated calls add to it rather
        ' than replace it.
        Me.annulmentOperations = aops.ToArray
    End Sub

    Public Sub AddSzamlaXmlfromDirectory(ByVal xmldir As String)
        Dim dirFiles As String() = IO.Directory.GetFiles(xmldir, "*.xml")
        For Each xmlFile In dirFiles
            InsertSzamlaXml(ReadSzamlaXML(xmlFile))
        Next
        Me.annulmentOperations = aops.ToArray
    End Sub

    Private Function ReadSzamlaXML(ByVal xmlFile As String) As String
        Using sr As New System.IO.StreamReader(xmlFile)
            Return sr.ReadToEnd
        End Using
    End Function
    Dim aops As List(Of AnnulmentOperationType)

    Private Sub InsertSzamlaXml(ByVal xmlstring As String)
        ' Indexes are 1-based and follow insertion order: the third document added gets index 3.
        Dim x As Integer = Me.aops.Count
        Dim aop As New AnnulmentOperationType
        aop.index = x + 1
        aop.invoiceAnnulment = System.Text.Encoding.UTF8.GetBytes(xmlstring)
        aop.annulmentOperation = ManageAnnulmentOperationType.ANNUL
        aops.Add(aop)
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
            For Each op In aops
                ' Each operation adds the SHA3-512 of the literal ANNUL followed by the Base64 of
                ' its stored bytes, in list order, so reordering operations changes
                ' requestSignature.
                operationStr = "ANNUL"
                operationStr = operationStr & Convert.ToBase64String(op.invoiceAnnulment)
                SigStr &= SHA3.SHA3.CalculateSHA3(operationStr, SHA3.SHA3Bitsize.SHA512)
            Next
            rsbyte = System.Text.Encoding.ASCII.GetBytes(SigStr)
            Me.user.requestSignature = SHA3.SHA3.CalculateSHA3(SigStr, SHA3.SHA3Bitsize.SHA512)
        End With
    End Sub

    ''' <summary>
    ''' The argument is meant to be the output of GenXML. A non-empty response takes priority; only
    ''' otherwise is the error body parsed.
    ''' </summary>
    Public Sub Send(ByVal xmldata As String)
    Dim e As New SendRequestEventArgs
    e.uri = "manageAnnulment"
    e.xmldata = xmldata
    Utils.Send(e)
    If Not String.IsNullOrEmpty(e.response) Then
      Me.response = e.response
    Else
      Me.errorresponse = e.errorresponse
    End If
  End Sub
    ''' <summary>
    ''' Works only after an error reply has been parsed into GeneralError; otherwise GeneralError is
    ''' Nothing and this call throws.
    ''' </summary>
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function

End Class
