Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            Console.WriteLine("Használat: OnlineSzamlaExample <parancs> [paraméterek]")
            Console.WriteLine("  token")
            Console.WriteLine("  create|modify|storno <számla.xml>")
            Console.WriteLine("  annul <érvénytelenítés.xml>")
            Console.WriteLine("  status <tranzakció azonosító>")
            Console.WriteLine("  transactions <ettől> <eddig>      (pl. 2020-01-01T00:00:00.000Z)")
            Console.WriteLine("  invoice <számlaszám>")
            Console.WriteLine("  check <számlaszám>")
            Console.WriteLine("  digest <kiállítás ettől> <eddig>   (pl. 2020-01-15)")
            Console.WriteLine("  chain <számlaszám> <adószám>")
            Console.WriteLine("  taxpayer <adószám>")
            Return 1
        End If

        Utils.Initparams()
        Utils.initUSer()

        Select Case args(0).ToLower()
            Case "token"
                Dim token As String = ExchangeToken()
                If token Is Nothing Then Return 2
                Console.WriteLine(token)
            Case "create", "modify", "storno"
                Dim token As String = ExchangeToken()
                If token Is Nothing Then Return 2
                Dim request As New SzlaManageInvoiceRequest
                request.AddSzamlaXmlfromFile(args(1), CInt([Enum].Parse(GetType(ManageInvoiceOperationType), args(0).ToUpper())))
                request.exchangeToken = token
                request.Send(request.GenXML())
                If request.Transaction Is Nothing Then Return WriteError(request)
                Console.WriteLine(request.Transaction.transactionId)
            Case "annul"
                Dim token As String = ExchangeToken()
                If token Is Nothing Then Return 2
                Dim request As New SzlaManageAnnulmentRequest
                request.AddSzamlaXmlfromFile(args(1))
                request.exchangeToken = token
                request.Send(request.GenXML())
                If request.Transaction Is Nothing Then Return WriteError(request)
                Console.WriteLine(request.Transaction.transactionId)
            Case "status"
                Dim request As New SzlaQueryTransactionStatus
                request.SetTransactionID(args(1))
                request.returnOriginalRequest = True
                request.Send(request.GenXML())
                If request.InvoiceStatus Is Nothing Then Return WriteError(request)
                Console.WriteLine("index;invoiceNumber;invoiceStatus;messageType;validationResult;validationErrorCode;message")
                For Each item As SzlaQueryTransactionStatus.StatusResultType In request.getProcessingResult()
                    Console.WriteLine(String.Join(";", item.index, item.invoiceNumber, item.invoiceStatus, item.messageType, item.validationResult, item.validationErrorCode, item.message))
                Next
            Case "transactions"
                Dim request As New SzlaQueryTransactionList
                request.page = 1
                request.insDate = New DateTimeIntervalParamType With {.dateTimeFrom = args(1), .dateTimeTo = args(2)}
                request.Send(request.GenXML())
                If request.queryResults Is Nothing Then Return WriteError(request)
                Console.Write(request.getTransactionDelimited())
            Case "invoice"
                Dim request As New SzlaQueryInvoiceDataRequest
                request.SetQuery()
                request.invoiceNumberQuery.invoiceNumber = args(1)
                request.invoiceNumberQuery.invoiceDirection = InvoiceDirectionType.OUTBOUND
                request.Send(request.GenXML())
                If request.InvoiceData Is Nothing Then Return WriteError(request)
                Console.Write(request.getInvoiceResultDelimited())
                Console.WriteLine(request.invoiceXML)
            Case "check"
                Dim request As New SzlaQueryInvoiceCheckRequest
                request.invoiceNumberQuery = New InvoiceNumberQueryType With {.invoiceNumber = args(1), .invoiceDirection = InvoiceDirectionType.OUTBOUND}
                request.Send(request.GenXML())
                If request.CheckInvoice Is Nothing Then Return WriteError(request)
                Console.WriteLine(request.isFoundInvoice)
            Case "digest"
                Dim request As New SzlaQueryInvoiceDigestrequest
                request.page = 1
                request.invoiceDirection = InvoiceDirectionType.OUTBOUND
                request.SetParams()
                request.SetIssueDate()
                Dim issueDate As DateIntervalParamType = request.invoiceQueryParams.mandatoryQueryParams.Item
                issueDate.dateFrom = Date.Parse(args(1))
                issueDate.dateTo = Date.Parse(args(2))
                request.Send(request.GenXML())
                If request.queryResults Is Nothing Then Return WriteError(request)
                Console.Write(request.getDigestListDelimited())
            Case "chain"
                Dim request As New SzlaQueryInvoiceChainDigestRequest
                request.page = 1
                request.invoiceChainQuery = New InvoiceChainQueryType With {.invoiceNumber = args(1), .invoiceDirection = InvoiceDirectionType.OUTBOUND, .taxNumber = args(2)}
                request.Send(request.GenXML())
                If request.queryResults Is Nothing Then Return WriteError(request)
                Console.Write(request.getDigestListDelimited())
            Case "taxpayer"
                Dim request As New SzlaQueryTaxpayer
                request.SetTaxNumber(args(1))
                request.Send(request.GenXML())
                If request.TaxPayer Is Nothing Then Return WriteError(request)
                Console.WriteLine(request.getTayPayerDatasDelimited())
            Case Else
                Console.WriteLine("Ismeretlen parancs: " & args(0))
                Return 1
        End Select
        Return 0
    End Function

    Private Function ExchangeToken() As String
        Dim request As New SzlaTokenExchangeRequest
        request.Send(request.GenXML())
        If request.Token Is Nothing Then
            WriteError(request)
            Return Nothing
        End If
        Return request.decodedExchangeToken
    End Function

    Private Function WriteError(ByVal request As Object) As Integer
        Console.Write(Utils.writeErrorMessagesDelimited(request))
        Return 2
    End Function

End Module
