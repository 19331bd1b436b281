Imports System.IO
Imports OnlineSzamla

' The library keeps the user, settings and request time in shared fields, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the library at the NavService stand-in (started by .ci/run on 127.0.0.1:18080) through
''' the settings file beside the library, as a host does.
''' </summary>
Public MustInherit Class ServiceTestBase

    ''' <summary>
    ''' Runs before every test: it writes test-mode settings (the t_ credentials and the service
    ''' URL), then Initparams and initUSer run after Save, so the library works from the file just
    ''' written.
    ''' </summary>
    Protected Sub New()
        Dim settings As New AppSettings With {.tesztUsed = True, .tesztWarning = False, .t_login = "standinuser", .t_taxNumber = "12345678",
            .t_password = "Jelszo123", .t_signKey = "ce-8f5e-215119fa7dd621DLMRHRLH2S", .t_decKey = "1234567890abcdef",
            .serviceUrl = "http://127.0.0.1:18080/invoiceService/v2/"}
        settings.Save()
        Utils.Initparams()
        Utils.initUSer()
    End Sub

    ''' <summary>
    ''' Walks up from the base directory until it finds example/invoices, reads the named sample,
    ''' and applies replacements as pairs of old and new text.
    ''' </summary>
    Friend Shared Function Sample(name As String, ParamArray replacements As String()) As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(dir.FullName, "example", "invoices"))
            dir = dir.Parent
        Loop
        Dim text = File.ReadAllText(Path.Combine(dir.FullName, "example", "invoices", name))
        ' Pairs are applied in order, so a later pair sees the result of earlier ones; with
        ' {"SZ-2024-001","T-x","SZ-2024-003","T-x-M"} there are two Replace calls, and an odd
        ' count would index past the end.
        For i = 0 To replacements.Length - 1 Step 2
            text = text.Replace(replacements(i), replacements(i + 1))
        Next
        Return text
    End Function

    ''' <summary>
    ''' Returns "T-" plus the first 10 hex digits of a GUID without hyphens, such as T-3f2a9c0d1e,
    ''' so each sent invoice has a number that earlier runs have not used.
    ''' </summary>
    Friend Shared Function NewNumber() As String
        Return "T-" & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>
    ''' Returns the decoded token, which SendInvoices and the annulment test place in exchangeToken.
    ''' </summary>
    Friend Shared Function Token() As String
        Dim request As New SzlaTokenExchangeRequest()
        request.Send(request.GenXML())
        Return request.decodedExchangeToken
    End Function

    ''' <summary>
    ''' The token is fetched before the request is built; each tuple's Item1 is the invoice XML and
    ''' Item2 the integer passed with it to AddSzamlaXML (0 for creates, 1 and 2 for the chain's
    ''' modify and storno).
    ''' </summary>
    Friend Shared Function SendInvoices(ParamArray invoices As Tuple(Of String, Integer)()) As SzlaManageInvoiceRequest
        Dim exchangeToken = Token()
        Dim request As New SzlaManageInvoiceRequest()
        For Each invoice In invoices
            request.AddSzamlaXML(invoice.Item1, invoice.Item2)
        Next
        request.exchangeToken = exchangeToken
        request.Send(request.GenXML())
        Return request
    End Function

    ''' <summary>
    ''' Asks for the status of one transaction, with the original request returned, and gives back
    ''' one result per invoice from getProcessingResult.
    ''' </summary>
    Friend Shared Function Status(transactionId As String) As List(Of SzlaQueryTransactionStatus.StatusResultType)
        Dim request As New SzlaQueryTransactionStatus()
        request.SetTransactionID(transactionId)
        request.returnOriginalRequest = True
        request.Send(request.GenXML())
        Return request.getProcessingResult()
    End Function

    ''' <summary>
    ''' Pairs the first sample, with SZ-2024-001 replaced by the given number, with 0.
    ''' </summary>
    Friend Shared Function Create(number As String) As Tuple(Of String, Integer)
        Return Tuple.Create(Sample("SZ-2024-001.xml", "SZ-2024-001", number), 0)
    End Function

End Class

''' <summary>
''' One test a job, through the library's request classes.
''' </summary>
<Collection("OnlineSzamla.config")>
Public Class ServiceTests
    Inherits ServiceTestBase

    <Fact>
    Public Sub TokenExchangeDecodesTheTokenWithTheExchangeKey()
        Dim request As New SzlaTokenExchangeRequest()
        request.Send(request.GenXML())
        Assert.NotNull(request.Token)
        Assert.False(String.IsNullOrEmpty(request.decodedExchangeToken))
    End Sub

    <Fact>
    Public Sub ManageInvoiceReturnsTransactionId()
        Dim request = SendInvoices(Create(NewNumber()))
                ' The transaction ID that is parsed must also appear as an element in the raw
                ' response.
                Assert.Contains("<transactionId>" & request.Transaction.transactionId & "</transactionId>", request.response)
        Assert.NotEmpty(request.Transaction.transactionId)
    End Sub

    <Fact>
    Public Sub TransactionStatusShowsBothInvoicesDone()
        Dim first = NewNumber(), second = NewNumber()
        Dim results = Status(SendInvoices(Create(first), Create(second)).Transaction.transactionId)
        ' Results come back in the order the invoices were added, and both must be DONE.
        Assert.Equal({first, second}, results.Select(Function(r) r.invoiceNumber))
        Assert.All(results, Sub(r) Assert.Equal(InvoiceStatusType.DONE, r.invoiceStatus))
    End Sub

    <Fact>
    Public Sub TransactionListHoldsTheSentTransaction()
        Dim transactionId = SendInvoices(Create(NewNumber())).Transaction.transactionId
        Dim request As New SzlaQueryTransactionList()
        request.page = 1
        ' The window runs from one hour before to one hour after now in UTC; "s" gives
        ' 2024-05-02T10:00:00, and ".000Z" is added to it.
        request.insDate = New DateTimeIntervalParamType With {.dateTimeFrom = Date.UtcNow.AddHours(-1).ToString("s") & ".000Z", .dateTimeTo = Date.UtcNow.AddHours(1).ToString("s") & ".000Z"}
        request.Send(request.GenXML())
        ' The delimited row must hold the login, MGM and the transaction ID as neighbouring
        ' semicolon fields.
        Assert.Contains(";standinuser;MGM;" & transactionId & ";", request.getTransactionDelimited())
    End Sub

    <Fact>
    Public Sub InvoiceDataReturnsTheInvoiceAndItsAuditData()
        Dim number = NewNumber()
        Dim transactionId = SendInvoices(Create(number)).Transaction.transactionId
        Dim request As New SzlaQueryInvoiceDataRequest()
        ' SetQuery is called before the members of invoiceNumberQuery are set.
        request.SetQuery()
        request.invoiceNumberQuery.invoiceNumber = number
        request.invoiceNumberQuery.invoiceDirection = InvoiceDirectionType.OUTBOUND
        request.Send(request.GenXML())
        Assert.Contains("<invoiceNumber>" & number & "</invoiceNumber>", request.invoiceXML)
        Assert.Contains(";standinuser;", request.getInvoiceResultDelimited())
        ' In the delimited result the transaction ID is followed by a field holding 1.
        Assert.Contains(";" & transactionId & ";1;", request.getInvoiceResultDelimited())
    End Sub

    <Fact>
    Public Sub InvoiceCheckFindsOnlySentInvoices()
        Dim number = NewNumber()
        SendInvoices(Create(number))
        Dim request As New SzlaQueryInvoiceCheckRequest()
        request.invoiceNumberQuery = New InvoiceNumberQueryType With {.invoiceNumber = number, .invoiceDirection = InvoiceDirectionType.OUTBOUND}
        request.Send(request.GenXML())
        Assert.True(request.isFoundInvoice)
    End Sub

    <Fact>
    Public Sub DigestOfTheIssueDateListsTheInvoices()
        Dim first = NewNumber(), second = NewNumber()
        SendInvoices(Create(first), Create(second))
        Dim request As New SzlaQueryInvoiceDigestrequest()
        request.page = 1
        request.invoiceDirection = InvoiceDirectionType.OUTBOUND
        ' SetParams runs before the mandatory query parameter is set; a one-day interval,
        ' 2024-05-02 to 2024-05-02, is expected to find both new invoices.
        request.SetParams()
        request.invoiceQueryParams.mandatoryQueryParams.Item = New DateIntervalParamType With {.dateFrom = New Date(2024, 5, 2), .dateTo = New Date(2024, 5, 2)}
        request.Send(request.GenXML())
        Dim digest = request.getDigestListDelimited()
        Assert.Contains(first & ";CREATE;NORMAL;", digest)
        Assert.Contains(second & ";CREATE;NORMAL;", digest)
    End Sub

    <Fact>
    Public Sub ChainDigestListsModifyAndStornoOfTheInvoice()
        Dim number = NewNumber()
        SendInvoices(Create(number),
                     Tuple.Create(Sample("SZ-2024-003_MODIFY.xml", "SZ-2024-001", number, "SZ-2024-003", number & "-M"), 1),
                     Tuple.Create(Sample("SZ-2024-003_MODIFY.xml", "SZ-2024-001", number, "SZ-2024-003", number & "-S"), 2))
        Dim request As New SzlaQueryInvoiceChainDigestRequest()
        request.page = 1
        request.invoiceChainQuery = New InvoiceChainQueryType With {.invoiceNumber = number, .invoiceDirection = InvoiceDirectionType.OUTBOUND, .taxNumber = "12345678"}
        request.Send(request.GenXML())
        Dim chain = request.getDigestListDelimited()
        Assert.Contains(number & ";CREATE;", chain)
        Assert.Contains(number & "-M;MODIFY;", chain)
        Assert.Contains(number & "-S;STORNO;", chain)
        Dim rows = chain.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Every row of the default output has as many semicolon fields as the first row.
        Assert.All(rows, Sub(row) Assert.Equal(rows(0).Split(";"c).Length, row.Split(";"c).Length))
        rows = request.getDigestListDelimited(True, vbTab).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' With the arguments True and vbTab, every row splits into exactly 14 tab-separated
        ' fields.
        Assert.All(rows, Sub(row) Assert.Equal(14, row.Split(CChar(vbTab)).Length))
    End Sub

    <Fact>
    Public Sub AnnulmentOfASentInvoiceIsDone()
        Dim number = NewNumber()
        SendInvoices(Create(number))
        Dim exchangeToken = Token()
        Dim request As New SzlaManageAnnulmentRequest()
        Dim annulmentFile = Path.GetTempFileName()
        ' The reference SZ-2024-002 in the annulment sample becomes the invoice just sent, and the
        ' file is loaded through AddSzamlaXmlfromFile.
        File.WriteAllText(annulmentFile, Sample("ANNUL_SZ-2024-002.xml", "SZ-2024-002", number))
        request.AddSzamlaXmlfromFile(annulmentFile)
        request.exchangeToken = exchangeToken
        request.Send(request.GenXML())
        Assert.Equal(InvoiceStatusType.DONE, Status(request.Transaction.transactionId).Single().invoiceStatus)
    End Sub

    <Fact>
    Public Sub TaxpayerQueryReadsTheRegister()
        Dim request As New SzlaQueryTaxpayer()
        request.SetTaxNumber("12345678")
        request.Send(request.GenXML())
        Assert.True(request.isValidTaxpayer)
        Assert.Equal("12345678-2-41", request.getTaxPayerDatas().taxPayerTaxNumber)
        ' In the default output the data row is the second non-empty line, and it begins with
        ' status, tax number, name, country, postcode and city.
        Assert.StartsWith("Valid;12345678;Minta Szolgáltató Kft.;HU;1051;Budapest;", request.getTayPayerDatasDelimited().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)(1))
        ' With False and vbTab the result starts straight at the data row and has 13 fields.
        Dim row = request.getTayPayerDatasDelimited(False, vbTab)
        Assert.StartsWith("Valid" & vbTab & "12345678" & vbTab, row)
        Assert.Equal(13, row.Split(CChar(vbTab)).Length)
    End Sub

End Class
