Imports System.Linq
Imports System.Text
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Provides OSA 2.0 queryTransactionList interface compatibility
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlRootAttribute(ElementName:="QueryTransactionListRequest", Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class SzlaQueryTransactionList : Inherits QueryTransactionListRequestType : Implements NavInterface
    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing
    ''' <summary>
    ''' CreateEmptyObject must come first, because it creates the header and user objects that
    ''' SetHeader and SetUser then receive.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        CreateEmptyObject()
        Call SetHeader(Me.header)
        Call SetSoftware(Me.software)
        Call SetUser(user, header)
    End Sub
    Private _response As String = String.Empty
    ''' <summary>
    ''' Assigning this deserializes the text into queryResults at once, so a reply that is not a
    ''' QueryTransactionListResponse document makes the assignment throw. XmlIgnore keeps it out of
    ''' the request XML.
    ''' </summary>
    <XmlIgnore()> Public Property response() As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(ByVal value As String)
            _response = value
            Call SetResponseObject()
        End Set
    End Property

    Private _errorresponse As String = String.Empty
    ''' <summary>
    ''' The setter passes the text to SetErrorObject, which calls ToLower on it, so the value must
    ''' not be Nothing.
    ''' </summary>
    <XmlIgnore()> Public Property errorresponse() As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(ByVal value As String)
            _errorresponse = value
            Call SetErrorObject()
        End Set
    End Property
    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType
        Me.user = New UserHeaderType
        ' Stores the current UTC time in the shared Utils.utcDate before the constructor's header
        ' setup.
        Utils.utcDate = DateTime.UtcNow
    End Sub
    Public Sub SetTransactionID(ByVal transactionid As String)
    End Sub
    ''' <summary>
    ''' Generate XML from Class Data 
    ''' </summary>
    Public Function GenXML() As String
        ' Serializes with the fixed type SzlaQueryTransactionList, so the XmlRoot attribute gives
        ' the QueryTransactionListRequest element in the OSA 2.0 API namespace.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(SzlaQueryTransactionList))
        Using stream As New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            serializer.Serialize(stream, Me)
            Return stream.ToString
        End Using
    End Function
    ''' <summary>
    ''' Sends the request to the NAV server
    ''' </summary>
    Public Sub Send(ByVal xmldata As String)
        Dim x As New SendRequestEventArgs
        x.uri = "queryTransactionList"
        x.xmldata = xmldata
        Call Utils.Send(x)
        ' A non-empty x.response is treated as success. Otherwise the error text is assigned, and
        ' it is parsed only if it contains an XML declaration.
        If Not String.IsNullOrEmpty(x.response) Then
            Me.response = x.response
        Else
            Me.errorresponse = x.errorresponse
        End If
    End Sub
    ''' <summary>
    ''' When response is set the object is filled in with data
    ''' </summary>
    Private Sub SetResponseObject()
        ' Each successful reply replaces queryResults entirely; earlier error objects are not
        ' cleared.
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(QueryTransactionListResponse))
        Using reader As TextReader = New StringReader(response)
            queryResults = CType(serializer.Deserialize(reader), QueryTransactionListResponse)
        End Using
    End Sub
    Private Sub SetErrorObject()
        ' Case-insensitive test for an XML declaration; any other text is kept only as the raw
        ' errorresponse string.
        If errorresponse.ToLower.Contains("<?xml") Then
            ' Separate readers per error type let each CanDeserialize check start from the top of
            ' the text. The root element picks the field to fill, and a mismatch leaves it
            ' untouched.
            Dim serializerGeneralError As XmlSerializer = New XmlSerializer(GetType(GeneralErrorResponse))
            Dim readerGeneralError As TextReader = New StringReader(errorresponse)
            Using xmlTextReaderGeneralError As XmlTextReader = New XmlTextReader(readerGeneralError)
                ' Without a resolver, external entities or DTDs named in the error text are not
                ' fetched.
                xmlTextReaderGeneralError.XmlResolver = Nothing
                If serializerGeneralError.CanDeserialize(xmlTextReaderGeneralError) Then
                    Me.GeneralError = CType(serializerGeneralError.Deserialize(xmlTextReaderGeneralError), GeneralErrorResponse)
                End If
            End Using
            Dim serializerGeneralException As XmlSerializer = New XmlSerializer(GetType(GeneralExceptionResponse))
            Dim readerGeneralException As TextReader = New StringReader(errorresponse)
            Using xmlTextReaderGeneralException As XmlTextReader = New XmlTextReader(readerGeneralException)
                xmlTextReaderGeneralException.XmlResolver = Nothing
                If serializerGeneralException.CanDeserialize(xmlTextReaderGeneralException) Then
                    Me.GeneralException = CType(serializerGeneralException.Deserialize(xmlTextReaderGeneralException), GeneralExceptionResponse)
                End If
            End Using
        Else
        End If
    End Sub
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Requires GeneralError from a parsed error reply; otherwise it raises a
        ' NullReferenceException.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function
    Public Function GetTransactionXml() As String
        'processingResults kiolvasása a válaszból.
        Dim s As String = response.Substring(response.IndexOf("<processingResults>"))
        ' 20 is the length of "</processingResults>", so the closing tag is kept. For example,
        ' with "<processingResults>X</processingResults>…", IndexOf gives 20 and Left$ keeps 40
        ' characters.
        s = Left$(s, s.IndexOf("</processingResults>") + 20)
        Return s
    End Function
    Public queryResults As QueryTransactionListResponse
    Public TransactionListResult As TransactionListResultType
    Public GeneralError As GeneralErrorResponse
    Public GeneralException As GeneralExceptionResponse
    ''' <summary>
    ''' currentPage and availablePage read straight from the parsed list result and raise
    ''' NullReferenceException until a successful reply has set queryResults.
    ''' </summary>
    Public ReadOnly Property currentPage As Integer
        Get
            Return queryResults.transactionListResult.currentPage
        End Get
    End Property
    Public ReadOnly Property availablePage As Integer
        Get
            Return queryResults.transactionListResult.availablePage
        End Get
    End Property
#Region " transaction parameters "
    ''' <summary>
    ''' Returns the parsed array itself, so changes to its elements are visible through
    ''' queryResults.
    ''' </summary>
    Public ReadOnly Property transaction As TransactionType()
        Get
            Return queryResults.transactionListResult.transaction
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Provides additional functionality based on response for Class
    ''' </summary>
    Public Class StatusResultType

        Public Sub New(ByVal messageType As String)
            messageTypeField = messageType
        End Sub
        Private invoiceNumberField As String = String.Empty
        Public Property invoiceNumber() As String
            Get
                Return Me.invoiceNumberField
            End Get
            Set(value As String)
                Me.invoiceNumberField = value
            End Set
        End Property
        Private indexField As Integer
        Public Property index() As Integer
            Get
                Return Me.indexField
            End Get
            Set(value As Integer)
                Me.indexField = value
            End Set
        End Property
        Private invoiceStatusField As InvoiceStatusType
        Public Property invoiceStatus() As InvoiceStatusType
            Get
                Return Me.invoiceStatusField
            End Get
            Set(value As InvoiceStatusType)
                Me.invoiceStatusField = value
            End Set
        End Property
        Private messageTypeField As String
        Public Property messageType As String
            Get
                Return messageTypeField
            End Get
            Set(ByVal value As String)
                messageTypeField = value
            End Set
        End Property
        Private validationResultField As String
        Public Property validationResult() As String
            Get
                Return Me.validationResultField
            End Get
            Set(value As String)
                Me.validationResultField = value
            End Set
        End Property

        Private validationResultCodeField As BusinessResultCodeType
        Public Property validationResultCode() As BusinessResultCodeType
            Get
                Return Me.validationResultCodeField
            End Get
            Set(value As BusinessResultCodeType)
                Me.validationResultCodeField = value
            End Set
        End Property

        Private validationErrorCodeField As String
        Public Property validationErrorCode() As String
            Get
                Return Me.validationErrorCodeField
            End Get
            Set(value As String)
                Me.validationErrorCodeField = value
            End Set
        End Property
        Private messageField As String
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set(value As String)
                Me.messageField = value
            End Set
        End Property
    End Class
    Public Function getTransactionArray() As TransactionType()
        ' Enumerable.ToArray makes a new array holding the same TransactionType objects, so
        ' reordering it does not affect queryResults; it raises if nothing has been parsed.
        Return Me.transaction.ToArray
    End Function

    ''' <summary>
    ''' Get Transactiondata for all transactions in a delimited string with or without header
    ''' </summary>
    Public Function getTransactionDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
        Try
            Dim sb As New System.Text.StringBuilder
            If header = True Then
                ' The header names seven columns and lists originalRequestVersion twice, one for
                ' each of the two version columns written in every row.
                sb.Append("insDate" & delimiter & "insCusUser" & delimiter & "source" & delimiter & "transactionId" & delimiter & "originalRequestVersion" & delimiter)
                sb.AppendLine("originalRequestVersion" & delimiter & "itemCount")
            End If
            For Each trans As TransactionType In Me.transaction
                ' Format "s" gives yyyy-MM-ddTHH:mm:ss. The literal ".000Z" is appended without
                ' converting insDate, so the suffix appears whatever the value's Kind is.
                sb.Append(trans.insDate.ToString("s") & ".000Z" & delimiter)
                sb.Append(trans.insCusUser & delimiter)
                ' Enum.GetName returns Nothing for a value outside SourceType, and the & operator
                ' turns that into an empty field.
                sb.Append(System.Enum.GetName(GetType(SourceType), trans.source) & delimiter)
                sb.Append(trans.transactionId & delimiter)
                ' VB's & writes the enum's underlying number here, while the next line writes its
                ' name, so the two version columns show the same value in two forms.
                sb.Append(trans.originalRequestVersion & delimiter)
                sb.Append(System.Enum.GetName(GetType(OriginalRequestVersionType), trans.originalRequestVersion) & delimiter)
                ' Each row ends with a line break after itemCount. Any exception in the loop drops
                ' the partial text and returns an empty string.
                sb.AppendLine(trans.itemCount)
            Next
            Return sb.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
