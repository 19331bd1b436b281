' Builds a QueryInvoiceStatusRequest, sends it and turns the answer into flat status rows. The
' constructor prepares the header, software and user data. GenXML serializes the object as the
' request body, and Send posts that text to the queryInvoiceStatus endpoint through Utils.Send.
' Assigning response parses it into InvoiceStatus, and assigning errorresponse parses an XML error
' into GeneralError, so Send fills both fields as a side effect. getProcessingResult then flattens
' InvoiceStatus.processingResults into StatusResultType rows, one per validation message.
Imports System.Text

<System.Serializable(), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=False, ElementName:="QueryInvoiceStatusRequest"), _
 System.Xml.Serialization.XmlInclude(GetType(QueryInvoiceStatusRequest)), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Class SzlaQueryInvoiceStatus : Inherits QueryInvoiceStatusRequest
    Implements NavInterface
    Private rsbyte As Byte() = Nothing
    Private xmldata As String = Nothing
    Private _response As String = String.Empty
    Private _errorresponse As String = String.Empty

#Region "Response"
    ''' <summary>
    ''' Set by SetResponseObject whenever response is assigned; Nothing until then.
    ''' </summary>
    Public InvoiceStatus As QueryInvoiceStatusResponse

#End Region

#Region "Error Response"
    ''' <summary>
    ''' Set only when errorresponse contains an XML declaration; a non-XML error leaves it
    ''' unchanged.
    ''' </summary>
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
            ' Parsing happens on assignment, so malformed XML makes this setter throw after
            ' _response has already been stored.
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
            ' Stores the text first, then parses it only if it looks like XML.
            SetErrorObject()
        End Set
    End Property

#Region "NavInterface"
    Sub New()
        ' CreateEmptyObject runs first so that SetHeader and SetUser receive existing header and
        ' user objects instead of Nothing.
        CreateEmptyObject()
        SetHeader(Me.header)
        SetSoftware(Me.software)
        SetUser(Me.user, Me.header)
    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType
        Me.user = New UserHeaderType
        ' The timestamp is taken once at construction, not when GenXML or Send runs, so a
        ' long-lived instance sends its creation time.
        utcDate = Date.UtcNow
    End Sub

    Public Sub SetTransactionID(ByVal transactionid As String)
        Me.transactionId = transactionid
    End Sub

    Public Function GenXML() As String
        Dim result As String
        ' The serializer type is fixed. XmlRoot renames the element to QueryInvoiceStatusRequest,
        ' and XmlIgnore keeps response and errorresponse out of the output.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(SzlaQueryInvoiceStatus))
        ' The writer is built with Encoding.UTF8, which XmlSerializer consults for the encoding
        ' named in the XML declaration.
        Using writer As System.IO.StringWriter = New StringWriterWithEncoding(Encoding.UTF8)
            serializer.Serialize(writer, Me)
            result = writer.ToString
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Does not call GenXML itself; the caller passes the body, normally GenXML's output. A
    ''' non-empty req.response wins; otherwise the error text is assigned, which triggers the
    ''' matching parse.
    ''' </summary>
    Public Sub Send(xmldata As String)
        Dim req As New SendRequestEventArgs()
        req.uri = "queryInvoiceStatus"
        req.xmldata = xmldata
        Utils.Send(req)
        If Not String.IsNullOrEmpty(req.response) Then
            response = req.response
        Else
            errorresponse = req.errorresponse
        End If
    End Sub

    Private Sub SetResponseObject()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(QueryInvoiceStatusResponse))
        Using reader As New System.IO.StringReader(response)
            InvoiceStatus = CType(serializer.Deserialize(reader), QueryInvoiceStatusResponse)
        End Using
        ' Runs the flattening once as a side effect; its list is not kept, so callers call
        ' getProcessingResult again to get it.
        getProcessingResult()
    End Sub

    Private Sub SetErrorObject()
        ' ToLower makes the test case-insensitive; text without an XML declaration stays only in
        ' errorresponse.
        If errorresponse.ToLower.Contains("<?xml") Then
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(GeneralErrorResponse))
            Using reader As New System.IO.StringReader(errorresponse)
                GeneralError = CType(serializer.Deserialize(reader), GeneralErrorResponse)
            End Using
        End If
    End Sub
#End Region

#Region "CustomFunctions"
    ''' <summary>
    ''' Valid only after an XML error has been parsed; while GeneralError is still Nothing this
    ''' throws NullReferenceException.
    ''' </summary>
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        Return GeneralError.technicalValidationMessages.ToArray()
    End Function

    Public Function GetProcessingresultsXml() As String
        ' If the start tag is absent, IndexOf returns -1 and Substring throws
        ' ArgumentOutOfRangeException; a namespace-prefixed tag is not matched.
        Dim result As String = response.Substring(response.IndexOf("<processingResults>"))
        ' 20 is the length of </processingResults>, so the cut ends right after the closing tag;
        ' for example, an end tag at index 100 keeps 120 characters.
        result = Left(result, result.IndexOf("</processingResults>") + 20)
        Return result
    End Function

    ''' <summary>
    ''' One flattened row per validation message; messageType is BUSINESS, TECHNICAL or Nothing and
    ''' is set through the constructor.
    ''' </summary>
    Public Class StatusResultType
        ''' <summary>
        ''' invoiceNumber starts as an empty string; the other text fields start as Nothing.
        ''' </summary>
        Private invoiceNumberField As String = String.Empty
        Private indexField As Integer
        Private invoiceStatusField As InvoiceStatusType

        Private messageTypeField As String
        Private validationResultField As String
        Private validationResultCodeField As BusinessResultCodeType
        Private validationErrorCodeField As String
        Private messageField As String

        Sub New(messageType As String)
            Me.messageTypeField = messageType
        End Sub

        Public Property invoiceNumber As String
            Get
                Return Me.invoiceNumberField
            End Get
            Set(value As String)
                Me.invoiceNumberField = value
            End Set
        End Property

        Public Property index As Integer
            Get
                Return Me.indexField
            End Get
            Set(value As Integer)
                Me.indexField = value
            End Set
        End Property

        Public Property invoiceStatus As InvoiceStatusType
            Get
                Return Me.invoiceStatusField
            End Get
            Set(value As InvoiceStatusType)
                Me.invoiceStatusField = value
            End Set
        End Property

        Public Property messageType As String
            Get
                Return Me.messageTypeField
            End Get
            Set(value As String)
                Me.messageTypeField = value
            End Set
        End Property

        Public Property validationResult As String
            Get
                Return Me.validationResultField
            End Get
            Set(value As String)
                Me.validationResultField = value
            End Set
        End Property

        Public Property validationResultCode As BusinessResultCodeType
            Get
                Return Me.validationResultCodeField
            End Get
            Set(value As BusinessResultCodeType)
                Me.validationResultCodeField = value
            End Set
        End Property

        Public Property validationErrorCode As String
            Get
                Return Me.validationErrorCodeField
            End Get
            Set(value As String)
                Me.validationErrorCodeField = value
            End Set
        End Property

        Public Property message As String
            Get
                Return Me.messageField
            End Get
            Set(value As String)
                Me.messageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Returns Nothing, not an empty list, when there are no processingResults. It requires
    ''' InvoiceStatus to be set; otherwise it throws NullReferenceException.
    ''' </summary>
    Public Function getProcessingResult() As List(Of StatusResultType)
        Dim result As List(Of StatusResultType) = Nothing
        If InvoiceStatus.processingResults Is Nothing Then
            Return result
        End If
        Dim statuses As New List(Of StatusResultType)
        Dim status As StatusResultType
        Dim invoiceNumber As String

        For Each proc As ProcessingResultType In InvoiceStatus.processingResults
            ' The original request is decoded as UTF-8 text to recover its invoice number.
            Dim originalrequest As Byte() = proc.originalRequest
            If originalrequest IsNot Nothing Then
                Dim originalrequestString As String = System.Text.Encoding.UTF8.GetString(originalrequest)
                If originalrequestString.Contains("<invoiceNumber>") Then
                    ' The offset 15 skips the opening tag's length, so from
                    ' ...<invoiceNumber>A/1</invoiceNumber>... the Left cut below yields A/1. Only
                    ' the first occurrence is used.
                    invoiceNumber = originalrequestString.Substring(originalrequestString.IndexOf("<invoiceNumber>") + 15)
                    invoiceNumber = Left(invoiceNumber, invoiceNumber.IndexOf("</invoiceNumber>"))
                Else
                    ' Without the tag, the whole decoded request text is reported as the invoice
                    ' number.
                    invoiceNumber = originalrequestString
                End If

            Else
                ' A missing original request gives an empty invoice number rather than Nothing.
                invoiceNumber = ""
            End If


            ' Business messages take precedence: when they are present, technical messages of the
            ' same result are not reported.
            If proc.businessValidationMessages IsNot Nothing Then
                ' Business message
                For Each bizz As BusinessValidationResultType In proc.businessValidationMessages
                    status = New StatusResultType("BUSINESS")
                    status.index = proc.index
                    status.invoiceStatus = proc.invoiceStatus
                    status.validationResultCode = bizz.validationResultCode
                    ' The text is the enum name, for example WARN for BusinessResultCodeType.WARN.
                    status.validationResult = [Enum].GetName(GetType(BusinessResultCodeType), bizz.validationResultCode)
                    status.validationErrorCode = bizz.validationErrorCode
                    status.message = bizz.message
                    status.invoiceNumber = invoiceNumber
                    statuses.Add(status)
                Next
            ElseIf proc.technicalValidationMessages IsNot Nothing Then
                ' Technical message
                For Each tech As TechnicalValidationResultType In proc.technicalValidationMessages
                    status = New StatusResultType("TECHNICAL")
                    status.index = proc.index
                    status.invoiceStatus = proc.invoiceStatus
                    ' Shifts the technical ordinal down by one, floored at ERROR (0). CRITICAL 0
                    ' gives Max(-1,0)=0 and ERROR 1 gives Max(0,0)=0, so both technical codes
                    ' become ERROR.
                    status.validationResultCode = CType(Math.Max(CInt(tech.validationResultCode) - 1, CInt(BusinessResultCodeType.ERROR)), BusinessResultCodeType)

                    status.validationResult = [Enum].GetName(GetType(BusinessResultCodeType), status.validationResultCode)
                    status.validationErrorCode = tech.validationErrorCode
                    status.message = tech.message
                    status.invoiceNumber = invoiceNumber
                    statuses.Add(status)
                Next
            Else
                ' No msg
                status = New StatusResultType(Nothing)
                status.index = proc.index
                status.invoiceStatus = proc.invoiceStatus
                ' A result without messages still gets code ERROR; only messageType Nothing
                ' distinguishes it, and invoiceStatus carries the processing state.
                status.validationResultCode = BusinessResultCodeType.ERROR
                status.validationResult = Nothing
                status.validationErrorCode = Nothing
                status.message = Nothing
                status.invoiceNumber = invoiceNumber
                statuses.Add(status)
            End If
        Next
        result = statuses
        Return result
    End Function

    ''' <summary>
    ''' Nothing from getProcessingResult passes through instead of becoming an empty array.
    ''' </summary>
    Public Function getProcessingResultArray() As StatusResultType()
        Dim results As List(Of StatusResultType) = getProcessingResult()
        If results Is Nothing Then
            Return Nothing
        End If
        Return results.ToArray
    End Function
#End Region


End Class
