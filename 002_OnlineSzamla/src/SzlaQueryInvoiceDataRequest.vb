' Builds, sends and reads queryInvoiceData requests. The caller puts an empty query object into
' Item with SetQuery or SetParams, fills it, serializes the request with GenXML and passes the
' string to Send. Send stores the reply through response or errorresponse. The response setter
' deserializes it and caches the results list, the first result's invoice result, its audit data
' and the digest list in public fields. The page properties, invoiceXML and the delimited-text
' helpers read only those cached fields, so they fail or return stale data until a successful
' response has been set.
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api"), _
 System.Xml.Serialization.XmlRootAttribute(ElementName:="QueryInvoiceDataRequest", Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=False), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(QueryInvoiceStatusRequest))> _
Public Class SzlaQueryInvoiceDataRequest
    Inherits QueryInvoiceDataRequest
    Implements NavInterface

    Private rsbyte As Byte() = Nothing
    Private xmldata As String = Nothing
    Private _response As String = String.Empty
    Private _errorresponse As String = String.Empty

    ''' <summary>
    ''' These fields are filled only by SetResponseObject and are never cleared, so a later reply
    ''' without results leaves the earlier values in place.
    ''' </summary>
    Public InvoiceData As QueryInvoiceDataResponse
    Public queryResults As InvoiceQueryResultListType
    Public invoiceResult As InvoiceResultType
    Public auditData As AuditDataType
    Public digestList() As InvoiceDigestType
    Public Class result
        Inherits AuditDataType
        Public Property modifyWithoutMaster As Boolean = False
        Public Property compressedContentIndicator As Boolean = False
    End Class

    Public GeneralError As GeneralErrorResponse
    ''' <summary>
    ''' XmlIgnore keeps the reply strings out of the request XML; setting one parses it immediately.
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

    Public ReadOnly Property ValidationMessages As TechnicalValidationResultType()
        Get
            ' Throws NullReferenceException when no XML error reply has been parsed.
            Return GeneralError.technicalValidationMessages
        End Get
    End Property

    Public ReadOnly Property currentPage() As Integer
        Get
            ' Both page properties require a parsed response; before one is set, queryResults is
            ' Nothing and they throw.
            Return queryResults.currentPage
        End Get
    End Property

    Public ReadOnly Property availablePage() As Integer
        Get
            Return queryResults.availablePage
        End Get
    End Property


    Public ReadOnly Property invoiceXML() As String
        Get
            ' Returns an empty string when no invoice result was cached; otherwise it gunzips the
            ' bytes if flagged, decodes them as UTF-8 and reformats them with Utils.PrettyXML.
            If Not invoiceResult Is Nothing Then
                Dim invoiceBytes As Byte() = invoiceResult.invoice
                If invoiceResult.compressedContentIndicator Then invoiceBytes = DecompressInvoice(invoiceBytes)
                Dim xmlS As String = Utils.PrettyXML(System.Text.Encoding.UTF8.GetString(invoiceBytes))
                Return xmlS
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Decompresses the whole GZip payload into memory; data that is not GZip makes GZipStream
    ''' throw InvalidDataException.
    ''' </summary>
    Private Shared Function DecompressInvoice(ByVal data As Byte()) As Byte()
        Using input As New MemoryStream(data)
            Using gz As New GZipStream(input, CompressionMode.Decompress)
                Using output As New MemoryStream()
                    gz.CopyTo(output)
                    Return output.ToArray()
                End Using
            End Using
        End Using
    End Function


    ''' <summary>
    ''' Alap konstruktor
    ''' </summary>
    Public Sub New()
        MyBase.New()
        CreateEmptyObject()
        ' Same order as the manage request: CreateEmptyObject makes header and user before Utils
        ' fills them.
        Utils.SetHeader(header)
        Utils.SetSoftware(software)
        Utils.SetUser(user, header)
    End Sub

    ''' <summary>
    ''' Object inicializálás, benne XML felépítésének meghatározása
    ''' </summary>
    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        header = New BasicHeaderType()
        user = New UserHeaderType()
        ' Sets the shared UTC time that other objects also read and overwrite.
        Utils.utcDate = DateTime.UtcNow
    End Sub

    ''' <summary>
    ''' Each setter replaces Item, discarding any query built before.
    ''' </summary>
    Public Sub SetQuery()
        Me.Item = New InvoiceQueryType()
    End Sub

    Public Sub SetParams()
        Me.Item = New InvoiceQueryParamsType()
    End Sub

    ''' <summary>
    ''' XML string generálása
    ''' </summary>
    Public Function GenXML() As String
        Dim Result As String
        ' Serializes with this fixed type, so a subclass instance is written with this class's
        ' root element.
        Dim xmls As New XmlSerializer(GetType(SzlaQueryInvoiceDataRequest))
        Using strW As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            xmls.Serialize(strW, Me)
            Result = strW.ToString
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' XML küldése a queryInvoiceData API-ra
    ''' </summary>
    Public Sub Send(ByVal xmldata As String)
        Dim eventArgs As New SendRequestEventArgs()
        eventArgs.uri = "queryInvoiceData"
        eventArgs.xmldata = xmldata


        Utils.Send(eventArgs)

        ' A non-empty response takes precedence; otherwise the error text is stored even when
        ' empty.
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
        Dim xmls As New XmlSerializer(GetType(QueryInvoiceDataResponse))

        Using reader As TextReader = New StringReader(response)
            InvoiceData = DirectCast(xmls.Deserialize(reader), QueryInvoiceDataResponse)
            ' Assumes the reply contains queryResults; a reply without it makes the next line
            ' throw.
            Me.queryResults = Me.InvoiceData.queryResults
            ' Only the first query result is used, and only when at least one page is available
            ' and the result array exists.
            If Me.queryResults.availablePage > 0 AndAlso Not Me.queryResults.queryResult Is Nothing Then
                Me.invoiceResult = Me.queryResults.queryResult(0).invoiceResult
                ' Audit data is copied only when an invoice result exists; the digest list comes
                ' from the same first entry either way.
                If Me.invoiceResult IsNot Nothing Then
                    Me.auditData = Me.invoiceResult.auditData
                End If
                Me.digestList = Me.queryResults.queryResult(0).invoiceDigestList
            End If
        End Using

    End Sub

    Private Sub SetErrorObject()
        ' Every XML error body is read as a general error; non-XML text is kept only in
        ' errorresponse.
        If errorresponse.ToLower.Contains("<?xml") Then
            Dim xmls As New XmlSerializer(GetType(GeneralErrorResponse))
            Using reader As TextReader = New StringReader(errorresponse)
                GeneralError = DirectCast(xmls.Deserialize(reader), GeneralErrorResponse)
            End Using
        End If
    End Sub

    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        Return Me.GeneralError.technicalValidationMessages.ToArray()

    End Function


    Public Function getDigestListArray() As InvoiceDigestType()
        ' Returns the cached array itself, not a copy, or Nothing when no results were parsed.
        Return Me.digestList
    End Function


    Public Function getDigestListDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Try
            Dim sB As New Text.StringBuilder()
            ' The header row always uses semicolons, whatever delimiter is passed.
            If header Then
                sB.Append("invoiceNumber;invoiceOperation;invoiceCategory;invoiceIssueDate;customerTaxNumber;")
                sB.Append("paymentMethod;invoiceAppearance;source;invoiceDelivery;currency;")
                sB.AppendLine("invoiceNetAmount;invoiceVatAmountHUF;transactionId;index")
            End If
            ' Any exception, including a Nothing digest list, discards partial output and returns
            ' an empty string.
            For Each invoicedigest As InvoiceDigestType In Me.digestList
                sB.Append(invoicedigest.invoiceNumber & delimiter)
                ' Enum.GetName gives Nothing for undefined values, which appends as empty. Dates
                ' use the current culture's short format.
                sB.Append([Enum].GetName(GetType(OperationType), invoicedigest.invoiceOperation) & delimiter)
                sB.Append([Enum].GetName(GetType(InvoiceCategoryType), invoicedigest.invoiceCategory) & delimiter)
                sB.Append(invoicedigest.invoiceIssueDate.ToShortDateString & delimiter)
                sB.Append(invoicedigest.customerTaxNumber & delimiter)
                sB.Append([Enum].GetName(GetType(PaymentMethodType), invoicedigest.paymentMethod) & delimiter)
                sB.Append([Enum].GetName(GetType(InvoiceAppearanceType), invoicedigest.invoiceAppearance) & delimiter)
                sB.Append([Enum].GetName(GetType(SourceType), invoicedigest.source) & delimiter)
                sB.Append(invoicedigest.invoiceDelivery.ToShortDateString & delimiter)
                sB.Append(invoicedigest.currency & delimiter)
                ' Amounts use the current culture, so with a comma decimal separator and a ","
                ' delimiter the value 12,5 splits into two fields.
                sB.Append(invoicedigest.invoiceNetAmount.ToString & delimiter)
                sB.Append(invoicedigest.invoiceVatAmountHUF.ToString & delimiter)
                sB.Append(invoicedigest.transactionId & delimiter)
                sB.AppendLine(invoicedigest.index.ToString)
            Next
            Return sB.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function getInvoiceResultDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String

        Dim sB As New Text.StringBuilder

        Try
            ' Writes a fixed semicolon header line, then one data line whose fields use the given
            ' delimiter.
            With invoiceResult
                sB.AppendLine("insdate;insCusUser;source;transactionId;originalInvoiceNumber;modificationIssueDate;modificationTimestamp;modifyWithoutMaster;lastModificationReference;compressedContentIndicator")
                ' A missing auditData or invoiceReference throws inside the Try, and the method
                ' returns an empty string. The & operator turns Nothing into empty text and
                ' Booleans into True or False.
                sB.Append(.auditData.insdate & delimiter)
                sB.Append(.auditData.insCusUser & delimiter)
                sB.Append(.auditData.source & delimiter)
                sB.Append(.auditData.transactionId & delimiter)
                sB.Append(.invoiceReference.originalInvoiceNumber & delimiter)
                sB.Append(.invoiceReference.modificationIssueDate & delimiter)
                sB.Append(.invoiceReference.modificationTimestamp & delimiter)
                sB.Append(.invoiceReference.modifyWithoutMaster & delimiter)
                sB.Append(.invoiceReference.lastModificationReference & delimiter)
                sB.Append(.compressedContentIndicator)
            End With


            Return sB.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
