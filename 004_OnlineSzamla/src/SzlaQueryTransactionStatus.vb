' Builds a queryTransactionStatus request for one transaction ID, serializes it, sends it through
' Utils.Send and parses the reply into InvoiceStatus. The caller sets the ID with
' SetTransactionID, generates XML with GenXML and passes it to Send. A successful reply is
' deserialized as soon as response is assigned, while an XML error reply becomes GeneralError or
' GeneralException. getProcessingResult walks the per-invoice processing results and flattens
' their business or technical validation messages into StatusResultType rows, taking each invoice
' number from the echoed original request. getProcessingResultArray wraps that list as an array,
' and GetProcessingresultsXml returns the raw processingResults fragment.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Provides OSA 2.0 queryTransactionStatus interface compatibility
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlRootAttribute(ElementName:="QueryTransactionStatusRequest", Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class SzlaQueryTransactionStatus : Inherits QueryTransactionStatusRequestType : Implements NavInterface
    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing
    ''' <summary>
    ''' CreateEmptyObject must run before the setup calls, because it creates the header and user
    ''' objects that SetHeader and SetUser receive.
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
    ''' Assigning the reply deserializes it into InvoiceStatus and then walks its processing
    ''' results, so any failure in either step surfaces from this assignment.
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
    ''' The setter hands the text to SetErrorObject, which calls ToLower on it, so Nothing is not
    ''' accepted.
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
        ' Stores the current UTC time in the shared Utils.utcDate before the header is set up.
        Utils.utcDate = DateTime.UtcNow
    End Sub
    ''' <summary>
    ''' Enforce using SetTransactionID() function to set transactionid for the request
    ''' </summary>
    ''' <param name="newTransactionId"></param>
    Public Sub SetTransactionID(ByVal newTransactionId As String)
        ' Stores the ID in the inherited transactionId, which GenXML then writes into the request.
        transactionId = newTransactionId
    End Sub
    ''' <summary>
    ''' Generate XML from Class Data 
    ''' </summary>
    Public Function GenXML() As String
        ' Serializes with the fixed class type, so the root element is
        ' QueryTransactionStatusRequest in the OSA 2.0 API namespace; XmlIgnore keeps response and
        ' errorresponse out.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(SzlaQueryTransactionStatus))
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
        x.uri = "queryTransactionStatus"
        x.xmldata = xmldata
        Call Utils.Send(x)
        ' A non-empty x.response counts as success; otherwise the error text is assigned and
        ' parsed only when it is XML.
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
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(QueryTransactionStatusResponse))
        Using reader As TextReader = New StringReader(response)
            InvoiceStatus = CType(serializer.Deserialize(reader), QueryTransactionStatusResponseType)
        End Using

        ' The list built here is not kept. Callers rebuild it through getProcessingResult or
        ' getProcessingResultArray.
        getProcessingResult()
    End Sub
    Private Sub SetErrorObject()
        ' Case-insensitive test for an XML declaration; other error text stays only in
        ' errorresponse.
        If errorresponse.ToLower.Contains("<?xml") Then
            ' Each error type reads the text through its own readers, so the second check starts
            ' from the top. The root element decides which field is filled, and a mismatch leaves
            ' that field unchanged.
            Dim serializerGeneralError As XmlSerializer = New XmlSerializer(GetType(GeneralErrorResponse))
            Dim readerGeneralError As TextReader = New StringReader(errorresponse)
            Using xmlTextReaderGeneralError As XmlTextReader = New XmlTextReader(readerGeneralError)
                ' Without a resolver, the reader does not fetch external entities or DTDs named in
                ' the error text.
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
    Public Function GetProcessingresultsXml() As String
        'processingResults kiolvasása a válaszból.
        Dim s As String = response.Substring(response.IndexOf("<processingResults>"))
        ' Adding 20, the length of the closing tag, keeps "</processingResults>" itself at the end
        ' of the returned fragment.
        s = Left$(s, s.IndexOf("</processingResults>") + 20)
        Return s
    End Function
    Public InvoiceStatus As QueryTransactionStatusResponseType
    Public GeneralError As GeneralErrorResponse
    Public GeneralException As GeneralExceptionResponse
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
    Public Function getProcessingResult() As List(Of StatusResultType)
        ' Returns Nothing, not an empty list, when the reply has no processingResults element. It
        ' needs InvoiceStatus, which only a successful response assignment sets.
        If InvoiceStatus.processingResults Is Nothing Then Return Nothing
        Dim list As List(Of StatusResultType) = New List(Of StatusResultType)
        Dim invoiceNumber As String
        For Each _processingResult As ProcessingResultType In Me.InvoiceStatus.processingResults.processingResult
            If _processingResult.originalRequest IsNot Nothing Then
                ' The originalRequest bytes are decoded as UTF-8 and searched as plain text, not
                ' parsed as XML.
                Dim processingResultsXML = System.Text.Encoding.UTF8.GetString(_processingResult.originalRequest)
                If processingResultsXML.Contains("<invoiceNumber>") Then
                    ' 15 is the length of "<invoiceNumber>", so
                    ' "<invoiceNumber>ABC-1</invoiceNumber>" yields "ABC-1". Only the first
                    ' occurrence is used, and without the tag the whole decoded text is used as
                    ' the invoice number.
                    invoiceNumber = processingResultsXML.Substring(processingResultsXML.IndexOf("<invoiceNumber>") + 15)
                    invoiceNumber = Left$(invoiceNumber, invoiceNumber.IndexOf("</invoiceNumber>"))
                Else
                    invoiceNumber = processingResultsXML
                End If
            Else
                ' Results without an original request get an empty invoice number.
                invoiceNumber = ""
            End If

            ' Business messages take precedence. When that array exists, technical messages are
            ' ignored, and an empty business array adds no row at all for this result.
            If _processingResult.businessValidationMessages IsNot Nothing Then

                For Each _BusinessValidationResult As BusinessValidationResultType In _processingResult.businessValidationMessages
                    ' Each business message becomes its own row, copying the result's index and
                    ' status and naming the code with Enum.GetName.
                    Dim statusRes As New StatusResultType("BUSINESS")
                    statusRes.index = _processingResult.index
                    statusRes.invoiceStatus = _processingResult.invoiceStatus
                    statusRes.validationResultCode = _BusinessValidationResult.validationResultCode
                    statusRes.validationResult = System.Enum.GetName(GetType(BusinessResultCodeType), _BusinessValidationResult.validationResultCode)
                    statusRes.validationErrorCode = _BusinessValidationResult.validationErrorCode
                    statusRes.message = _BusinessValidationResult.message
                    statusRes.invoiceNumber = invoiceNumber
                    list.Add(statusRes)
                Next
            Else
                If _processingResult.technicalValidationMessages IsNot Nothing Then
                    For Each _TechnicalValidationResult As TechnicalValidationResultType In _processingResult.technicalValidationMessages
                        Dim statusRes As New StatusResultType("TECHNICAL")
                        statusRes.index = _processingResult.index
                        statusRes.invoiceStatus = _processingResult.invoiceStatus
                        ' The technical code's underlying value minus one is stored as a
                        ' BusinessResultCodeType: ERROR stays ERROR, and CRITICAL, which has no
                        ' business code below it, becomes ERROR too.
                        statusRes.validationResultCode = Math.Max(_TechnicalValidationResult.validationResultCode - 1, BusinessResultCodeType.ERROR)
                        ' The name comes from the mapped business code stored just above, not from
                        ' the technical code itself.
                        statusRes.validationResult = System.Enum.GetName(GetType(BusinessResultCodeType), statusRes.validationResultCode)
                        statusRes.validationErrorCode = _TechnicalValidationResult.validationErrorCode
                        statusRes.message = _TechnicalValidationResult.message
                        statusRes.invoiceNumber = invoiceNumber
                        list.Add(statusRes)
                    Next
                Else
                    ' A result with neither message list still gets exactly one row, with
                    ' messageType Nothing and code ERROR, so it is not dropped from the list.
                    Dim statusRes As New StatusResultType(Nothing)
                    statusRes.index = _processingResult.index
                    statusRes.invoiceStatus = _processingResult.invoiceStatus
                    statusRes.validationResultCode = BusinessResultCodeType.ERROR
                    statusRes.validationResult = Nothing
                    statusRes.validationErrorCode = Nothing
                    statusRes.message = Nothing
                    statusRes.invoiceNumber = invoiceNumber
                    list.Add(statusRes)
                End If
            End If

        Next
        Return list
    End Function

    Public Function getProcessingResultArray() As StatusResultType()
        Dim results As List(Of StatusResultType) = getProcessingResult()
        ' Turns the Nothing returned for a reply without processing results into an empty array,
        ' so callers can loop over the result without a null check.
        If results Is Nothing Then Return New StatusResultType() {}
        Return results.ToArray
    End Function

End Class
