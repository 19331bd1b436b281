' Builds a queryInvoiceChainDigest request, serializes it to UTF-8 XML, sends it and unpacks the
' reply into public fields. The constructor fills the inherited header, software and user parts.
' GenXML produces the text that the caller passes to Send. Send hands the reply or error text to
' the response or errorresponse setter, and those setters do the parsing, so queryResults,
' invoiceChaindigestResult, digestList and GeneralError change only as a side effect of that
' assignment. The paging properties and export methods then read those fields, and they throw or
' return "" while the fields are still Nothing.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Linq
Imports System.IO
Imports System.Text

<Serializable, XmlType(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 XmlRoot(ElementName:="QueryInvoiceChainDigestRequest", [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False), _
 XmlInclude(GetType(QueryTransactionStatusResponseType))> _
Public Class SzlaQueryInvoiceChainDigestRequest
    Inherits QueryInvoiceChainDigestRequest
    Implements NavInterface

    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing

    ''' <summary>
    ''' Assigning runs SetResponseObject at once, after the text is stored, so the text must be a
    ''' whole QueryInvoiceChainDigestResponse document. Any other text, including an empty string,
    ''' makes XmlSerializer throw from the setter.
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
    ''' parsed. Other error text is still
    ''' stored here, but GeneralError keeps its previous value.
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
    ''' Filled only by SetResponseObject. invoiceChaindigestResult is its invoiceChainDigestResult
    ''' part and backs currentPage, availablePage and invoiceChainElement.
    ''' </summary>
    Public queryResults As QueryInvoiceChainDigestResponse
    Public invoiceChaindigestResult As InvoiceChainDigestResultType

    Public auditData As AuditDataType
    ''' <summary>
    ''' Rebuilt only when a reply reports availablePage above zero. Otherwise it keeps its earlier
    ''' value, which is Nothing on a new object.
    ''' </summary>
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
    ''' These three pass-through properties throw NullReferenceException until a reply has set
    ''' invoiceChaindigestResult.
    ''' </summary>
    Public ReadOnly Property currentPage As Integer
        Get
            Return Me.invoiceChaindigestResult.currentPage
        End Get
    End Property

    Public ReadOnly Property availablePage As Integer
        Get
            Return Me.invoiceChaindigestResult.availablePage
        End Get
    End Property

    Public ReadOnly Property invoiceChainElement As InvoiceChainElementType()
        Get
            Return Me.invoiceChaindigestResult.invoiceChainElement
        End Get
    End Property

    ''' <summary>
    ''' CreateEmptyObject must come first, because it creates the header and user objects that
    ''' Utils.SetHeader and Utils.SetUser then fill, and it sets the shared Utils.utcDate to the
    ''' current UTC time.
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

    Sub SetQuery()

    End Sub

    Sub SetParams()

    End Sub

    ''' <summary>
    ''' response and errorresponse carry XmlIgnore and are left out. Public fields such as
    ''' queryResults, digestList or GeneralError are not marked, so they are written as well once
    ''' they hold a value.
    ''' </summary>
    Public Function GenXML() As String
        Dim info As XmlSerializer
        info = New XmlSerializer(GetType(SzlaQueryInvoiceChainDigestRequest))

        Using writer = New StringWriterWithEncoding(Encoding.UTF8)
            info.Serialize(writer, Me)
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>
    ''' After Utils.Send, a non-empty args.response is parsed as the reply. Otherwise
    ''' args.errorresponse is stored and checked, even when it is empty. If it is Nothing,
    ''' SetErrorObject throws on ToLower.
    ''' </summary>
    Public Sub Send(xmldata As String)
        Dim args As SendRequestEventArgs = New SendRequestEventArgs()

        args.uri = "queryInvoiceChainDigest"
        args.xmldata = xmldata
        Utils.Send(args)

        If (Not String.IsNullOrEmpty(args.response)) Then
            Me.response = args.response
        Else
            Me.errorresponse = args.errorresponse
        End If
    End Sub

    Private Sub SetResponseObject()
        Dim info As XmlSerializer
        info = New XmlSerializer(GetType(QueryInvoiceChainDigestResponse))

        Using reader As TextReader = New StringReader(Me.response)
            Me.queryResults = CType(info.Deserialize(reader), QueryInvoiceChainDigestResponse)
            Me.invoiceChaindigestResult = Me.queryResults.invoiceChainDigestResult
            ' With availablePage 0 there is nothing to project. Otherwise each chain element
            ' becomes an InvoiceDigestType copying just five fields: number, operation, both tax
            ' numbers and insDate. Every other digest field keeps its default, and
            ' getDigestListDelimited prints those defaults. invoiceChainElement must not be
            ' Nothing here, or Select throws.
            If (Me.invoiceChaindigestResult.availablePage > 0) Then
                Me.digestList = Me.invoiceChainElement.Select(Function(e) New InvoiceDigestType With {.invoiceNumber = e.invoiceChainDigest.invoiceNumber, .invoiceOperation = e.invoiceChainDigest.invoiceOperation, .supplierTaxNumber = e.invoiceChainDigest.supplierTaxNumber, .customerTaxNumber = e.invoiceChainDigest.customerTaxNumber, .insDate = e.invoiceChainDigest.insDate}).ToArray
            End If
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
    ''' Header names are joined with the delimiter, as the rows are. Each row ends with
    ''' the index and no trailing delimiter, e.g. "...;T1;3". An enum value with no defined name
    ''' gives an empty field. Any exception, including a digestList of Nothing, returns "" instead
    ''' of partial text.
    ''' </summary>
    Public Function getDigestListDelimited( _
         Optional header As Boolean = True, _
         Optional delimiter As String = ";"
        ) As String

        Try
            Dim stringBuilder As New System.Text.StringBuilder
            If (header) Then
                ' Replace swaps every ";" in the fixed names for the chosen delimiter; for
                ' example, vbTab gives tab-separated names. Values are neither quoted nor escaped,
                ' so a delimiter inside a value shifts the later columns.
                stringBuilder.Append("invoiceNumber;invoiceOperation;invoiceCategory;invoiceIssueDate;customerTaxNumber;".Replace(";", delimiter))
                stringBuilder.Append("paymentMethod;invoiceAppearance;source;invoiceDelivery;currency;".Replace(";", delimiter))
                stringBuilder.AppendLine("invoiceNetAmount;invoiceVatAmountHUF;transactionId;index".Replace(";", delimiter))
            End If
            ' The header holds fourteen names and each row fourteen values, in the same order.
            For Each digest As InvoiceDigestType In Me.digestList
                stringBuilder.Append(digest.invoiceNumber + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(ManageInvoiceOperationType), digest.invoiceOperation) + delimiter)
                stringBuilder.Append([Enum].GetName(GetType(InvoiceCategoryType), digest.invoiceCategory) + delimiter)
                ' ToShortDateString follows the current culture, so the same date prints
                ' differently on other machines.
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

    Public Function getInvoiceResultDelimited( _
         Optional header As Boolean = True, _
         Optional delimiter As String = ";"
        ) As String

        Dim stringBuilder As New System.Text.StringBuilder()
        Try
            With Me.invoiceChaindigestResult
            End With
            Return stringBuilder.ToString
        Catch ex As Exception
            Return ""
        End Try


    End Function

    Public Class result
        Inherits AuditDataType
        Public Property modifyWithoutMaster As Boolean = False
        Public Property compressedContentIndicator As Boolean = False

        Public Sub New()
        End Sub
    End Class
End Class
