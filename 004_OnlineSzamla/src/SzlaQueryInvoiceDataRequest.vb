' Builds a queryInvoiceData request, serializes it to UTF-8 XML, sends it and exposes the returned
' invoice. SetQuery creates the invoiceNumberQuery object that the caller fills before calling
' GenXML. Send hands the reply or the error text to the response or errorresponse setter, which
' parses it into InvoiceData or GeneralError. invoiceXML turns the returned invoice bytes into
' formatted XML text, and getInvoiceResultDelimited exports that reply's audit data as delimited
' text.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Linq
Imports System.IO
Imports System.Text

<Serializable, XmlType(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 XmlRoot(ElementName:="QueryInvoiceDataRequest", [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False), _
 XmlInclude(GetType(QueryTransactionStatusResponseType))> _
Public Class SzlaQueryInvoiceDataRequest
    Inherits QueryInvoiceDataRequest
    Implements NavInterface

    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing


    ''' <summary>
    ''' Assigning parses at once, after storing the text. Anything but a whole
    ''' QueryInvoiceDataResponse document, including an empty string, makes XmlSerializer throw from
    ''' the setter.
    ''' </summary>
    <XmlIgnore>
    Public Property response As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(value As String)
            _response = value
            SetResponseObject()
        End Set
    End Property
    Private _response As String = String.Empty

    ''' <summary>
    ''' Only text containing "&lt;?xml", in any letter case, with a GeneralErrorResponse root is
    ''' parsed. Other error text leaves GeneralError as it was.
    ''' </summary>
    <XmlIgnore>
    Public Property errorresponse As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(value As String)
            _errorresponse = value
            SetErrorObject()
        End Set
    End Property
    Private _errorresponse As String = String.Empty


    ''' <summary>
    ''' Set only by SetResponseObject, and read by invoiceXML and getInvoiceResultDelimited. It
    ''' stays Nothing until a reply has been parsed.
    ''' </summary>
    Public InvoiceData As QueryInvoiceDataResponse


    Public queryResults As QueryInvoiceDataResponse
    ''' <summary>
    ''' Assigned from InvoiceData.invoiceDataResult as a side effect of getInvoiceResultDelimited.
    ''' </summary>
    Public invoiceResult As InvoiceDataResultType

    Public auditData As AuditDataType
    Public digestList As InvoiceDigestType()

    Public GeneralError As GeneralErrorResponse

    ''' <summary>
    ''' Returns GeneralError's own array, while getTechnicalValidationMessages returns a copy. Both
    ''' throw until an XML error reply has been parsed.
    ''' </summary>
    Public ReadOnly Property ValidationMessages() As TechnicalValidationResultType()
        Get
            Return Me.GeneralError.technicalValidationMessages
        End Get
    End Property
    ''' <summary>
    ''' The invoiceData bytes, unzipped when the reply marks them compressed, are decoded as UTF-8
    ''' before formatting. Returns "" when the reply has no invoiceDataResult, and fails if no reply
    ''' has been parsed yet.
    ''' </summary>
    Public ReadOnly Property invoiceXML As String
        Get
            If Me.InvoiceData.invoiceDataResult IsNot Nothing Then
                Dim data As Byte() = Me.InvoiceData.invoiceDataResult.invoiceData
                ' When the flag is True, the bytes must form a gzip stream. Other bytes make
                ' GZipStream throw from this getter.
                If Me.InvoiceData.invoiceDataResult.compressedContentIndicator Then
                    Using unzip As New Compression.GZipStream(New MemoryStream(data), Compression.CompressionMode.Decompress), unzipped As New MemoryStream
                        ' CopyTo drains the gzip stream into memory. data then holds the unzipped
                        ' bytes, so the decode below treats both cases alike. Both streams close
                        ' at End Using.
                        unzip.CopyTo(unzipped)
                        data = unzipped.ToArray
                    End Using
                End If
                Return Utils.PrettyXML(Encoding.UTF8.GetString(data))
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' CreateEmptyObject must run first, because it creates the header and user that
    ''' Utils.SetHeader and Utils.SetUser fill. It also sets the shared Utils.utcDate to the current
    ''' UTC time.
    ''' </summary>
    Public Sub New()
        CreateEmptyObject()
        Utils.SetHeader(Me.header)
        Utils.SetSoftware(Me.software)
        Utils.SetUser(Me.user, Me.header)
    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        Utils.utcDate = Date.UtcNow
    End Sub

    ''' <summary>
    ''' Replaces any existing invoiceNumberQuery with a blank one, so values set on the old object
    ''' are lost. Fill the new object before calling GenXML.
    ''' </summary>
    Sub SetQuery()
        Me.invoiceNumberQuery = New InvoiceNumberQueryType()
    End Sub

    Sub SetParams()
    End Sub

    ''' <summary>
    ''' response and errorresponse are XmlIgnore-marked and left out. Public fields such as
    ''' InvoiceData or GeneralError are written as well once they hold a value.
    ''' </summary>
    Public Function GenXML() As String
        Dim info As XmlSerializer
        info = New XmlSerializer(GetType(SzlaQueryInvoiceDataRequest))
        Using writer = New StringWriterWithEncoding(Encoding.UTF8)
            info.Serialize(writer, Me)
            Return writer.ToString()
        End Using
    End Function

    Public Sub Send(xmldata As String)
        Dim args As SendRequestEventArgs = New SendRequestEventArgs()

        args.uri = "queryInvoiceData"
        args.xmldata = xmldata
        Utils.Send(args)

        ' A non-empty args.response is parsed as the reply. Otherwise args.errorresponse is stored
        ' even when empty, and an errorresponse of Nothing throws on ToLower.
        If (Not String.IsNullOrEmpty(args.response)) Then
            Me.response = args.response
        Else
            Me.errorresponse = args.errorresponse
        End If
    End Sub

    Private Sub SetResponseObject()
        Dim info As XmlSerializer
        info = New XmlSerializer(GetType(QueryInvoiceDataResponse))

        Using reader As TextReader = New StringReader(Me.response)
            ' Only InvoiceData is assigned. queryResults and invoiceResult stay as they were.
            Me.InvoiceData = CType(info.Deserialize(reader), QueryInvoiceDataResponse)
        End Using
    End Sub
    Private Sub SetErrorObject()
        If (Me.errorresponse.ToLower().Contains("<?xml")) Then
            Dim info As XmlSerializer
            info = New XmlSerializer(GetType(GeneralErrorResponse))

            Using reader As XmlReader = XmlReader.Create(New StringReader(Me.errorresponse))
                ' CanDeserialize tests the root element against GeneralErrorResponse, so
                ' well-formed XML with another root is skipped instead of throwing.
                If (info.CanDeserialize(reader)) Then
                    GeneralError = CType(info.Deserialize(reader), GeneralErrorResponse)
                End If
            End Using
        End If
    End Sub

    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' ToArray builds a new array, so edits to the result do not reach GeneralError.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function

    Public Function getDigestListArray() As InvoiceDigestType()
        Return Me.digestList
    End Function
    ''' <summary>
    ''' Header names are joined with the delimiter. Each row ends with the index and no trailing
    ''' delimiter. An enum value with no defined name gives an empty field. Any exception, including
    ''' a digestList of Nothing, returns "".
    ''' </summary>
    Public Function getDigestListDelimited( _
         Optional header As Boolean = True, _
         Optional delimiter As String = ";"
        ) As String

        Try
            Dim stringBuilder As New System.Text.StringBuilder
            If (header) Then
                ' Replace swaps each ";" in the fixed names for the delimiter; for example, ","
                ' gives "invoiceNumber,invoiceOperation,...". Values are not quoted, so a
                ' delimiter inside a value shifts the later columns.
                stringBuilder.Append("invoiceNumber;invoiceOperation;invoiceCategory;invoiceIssueDate;customerTaxNumber;".Replace(";", delimiter))
                stringBuilder.Append("paymentMethod;invoiceAppearance;source;invoiceDelivery;currency;".Replace(";", delimiter))
                stringBuilder.AppendLine("invoiceNetAmount;invoiceVatAmountHUF;transactionId;index".Replace(";", delimiter))
            End If
            ' Writes fourteen values per row, in header order. ToShortDateString on the two dates
            ' follows the current culture.
            For Each digest As InvoiceDigestType In Me.digestList
                stringBuilder.Append(digest.invoiceNumber + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(ManageInvoiceOperationType), digest.invoiceOperation) + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(InvoiceCategoryType), digest.invoiceCategory) + delimiter)
                stringBuilder.Append(digest.invoiceIssueDate.ToShortDateString + delimiter)
                stringBuilder.Append(digest.customerTaxNumber + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(PaymentMethodType), digest.paymentMethod) + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(InvoiceAppearanceType), digest.invoiceAppearance) + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(SourceType), digest.source) + delimiter)
                stringBuilder.Append(digest.invoiceDeliveryDate.ToShortDateString + delimiter)
                stringBuilder.Append(digest.currency + delimiter)
                stringBuilder.Append(digest.invoiceNetAmount.ToString + delimiter)
                stringBuilder.Append(digest.invoiceVatAmountHUF.ToString + delimiter)
                stringBuilder.Append(digest.transactionId + delimiter)
                stringBuilder.AppendLine(digest.index.ToString)
            Next

            Return stringBuilder.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Returns the header line, when asked for, plus one data line. A missing reply,
    ''' invoiceDataResult or auditData raises NullReferenceException, which the Catch turns into "".
    ''' </summary>
    Public Function getInvoiceResultDelimited( _
         Optional header As Boolean = True, _
         Optional delimiter As String = ";"
        ) As String

        Dim stringBuilder As New System.Text.StringBuilder()
        Try

            ' Side effect: invoiceResult is replaced on every call, including calls that end in
            ' the Catch.
            Me.invoiceResult = Me.InvoiceData.invoiceDataResult
            With Me.invoiceResult
                ' The eight header names line up with the seven auditData values and the flag
                ' below. The & operator turns each value into text with the current culture, and
                ' Nothing becomes an empty field.
                If header Then stringBuilder.AppendLine("insdate;insCusUser;source;transactionId;index;batcindex;originalrequestversion;compressedContentIndicator".Replace(";", delimiter))
                stringBuilder.Append(.auditData.insdate & delimiter)
                stringBuilder.Append(.auditData.insCusUser & delimiter)
                stringBuilder.Append(.auditData.source & delimiter)
                stringBuilder.Append(.auditData.transactionId & delimiter)
                stringBuilder.Append(.auditData.index & delimiter)
                stringBuilder.Append(.auditData.batchIndex & delimiter)
                stringBuilder.Append(.auditData.originalRequestVersion & delimiter)
                ' CStr gives "True" or "False". For example, with header False and delimiter ",",
                ' the text ends in ",False" and a line break.
                stringBuilder.AppendLine(CStr(.compressedContentIndicator))

            End With
            Return stringBuilder.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Adds two flags, both False by default, to the inherited audit fields.
    ''' </summary>
    Public Class result
        Inherits AuditDataType
        Public Property modifyWithoutMaster As Boolean = False
        Public Property compressedContentIndicator As Boolean = False

        Public Sub New()
        End Sub
    End Class

End Class
