''' <summary>
''' Parses a console command, builds the matching online invoice request or local tool call, and
''' prints the result. Each network command follows the same path: fill the request object, call
''' Send with its own GenXML output, then test one result property for Nothing. The create, modify,
''' storno and annul commands first get an exchange token through ExchangeToken. The settings
''' commands keep the parameter XML in the single-column OnlineSzamlaSettings table that the three
''' SQL constants address.
''' </summary>
Module Program

    ''' <summary>
    ''' The column is xml and NOT NULL, so a saved setting must be a non-null, well-formed XML
    ''' value.
    ''' </summary>
    Private Const SettingsTableSql As String = "CREATE TABLE OnlineSzamlaSettings (navonlineparam xml NOT NULL)"
    Private Const SettingsLoadSql As String = "SELECT navonlineparam FROM OnlineSzamlaSettings"
    ''' <summary>
    ''' Both statements run as one batch, so after a successful save the table holds only the newly
    ''' inserted row.
    ''' </summary>
    Private Const SettingsSaveSql As String = "DELETE FROM OnlineSzamlaSettings; INSERT INTO OnlineSzamlaSettings (navonlineparam) VALUES (@navonlineparam)"

    ''' <summary>
    ''' The exit code is 0 on success and 1 for missing arguments, an unknown command or a cancelled
    ''' parameter dialog. It is 2 when the token exchange fails or a request returns no result.
    ''' </summary>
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
            Console.WriteLine("  settings [<SQL kapcsolat>]         (beállítások ablak; a Mentés gomb menti)")
            Console.WriteLine("  settingsdb <SQL kapcsolat>         (az OnlineSzamlaSettings tábla létrehozása)")
            Console.WriteLine("  viewer [<szótár.xml>]")
            Console.WriteLine("  file <fájl.xml|txt>")
            Console.WriteLine("  text <szöveg>")
            Console.WriteLine("  xmltext <fájl.xml>")
            Console.WriteLine("  queryparams")
            Console.WriteLine("  validate <fájl.xml>|- [<séma.xsd>]  (- : az XML a bemenetről; séma nélkül a testXSDpath beállítás)")
            Console.WriteLine("  mail [<melléklet> ...]")
            Console.WriteLine("  invoicexml <szótár.xml> <számla.xml> [CREATE|MODIFY|STORNO]")
            Console.WriteLine("  annulxml <számla.xml>")
            Return 1
        End If

        ' Both calls run before every command, including the purely local viewer and validation
        ' tools.
        Utils.Initparams()
        Utils.initUSer()

        ' Commands match case-insensitively, so "Token" and "TOKEN" both select the token branch.
        Select Case args(0).ToLower()
            Case "token"
                Dim token As String = ExchangeToken()
                If token Is Nothing Then Return 2
                Console.WriteLine(token)
            Case "create", "modify", "storno"
                Dim token As String = ExchangeToken()
                If token Is Nothing Then Return 2
                Dim request As New SzlaManageInvoiceRequest
                ' The command name, upper-cased, is the enum member name. For example, "storno"
                ' parses to ManageInvoiceOperationType.STORNO and is passed on as its integer
                ' value.
                request.AddSzamlaXmlfromFile(args(1), CInt([Enum].Parse(GetType(ManageInvoiceOperationType), args(0).ToUpper())))
                ' The token is assigned after the invoice is added and before GenXML builds the
                ' request XML.
                request.exchangeToken = token
                request.Send(request.GenXML())
                ' A missing Transaction counts as failure, and WriteError prints the messages and
                ' supplies exit code 2.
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
                ' The header's column order is the same as the order in the String.Join call
                ' below.
                Console.WriteLine("index;invoiceNumber;invoiceStatus;messageType;validationResult;validationErrorCode;message")
                For Each item As SzlaQueryTransactionStatus.StatusResultType In request.getProcessingResult()
                    Console.WriteLine(String.Join(";", item.index, item.invoiceNumber, item.invoiceStatus, item.messageType, item.validationResult, item.validationErrorCode, item.message))
                Next
            Case "transactions"
                Dim request As New SzlaQueryTransactionList
                ' Only page 1 is requested, so later pages of a long result are not fetched.
                request.page = 1
                ' Both bounds are passed as the raw argument strings, in the format shown in the
                ' usage text.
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
                ' SetParams and SetIssueDate run first, then the mandatory parameter's Item is
                ' cast to a date interval and its bounds are set.
                Dim issueDate As DateIntervalParamType = request.invoiceQueryParams.mandatoryQueryParams.Item
                ' Date.Parse uses the current culture. An ISO value such as 2020-01-15 parses the
                ' same way in any culture.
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
            Case "settings"
                ' With a connection string, the stored parameters are loaded from the table first.
                ' The settings window then gets both the load and the save statement.
                If args.Length > 1 Then
                    Utils.Initparams(args(1), SettingsLoadSql)
                    Utils.Settings(Nothing, args(1), {SettingsLoadSql, SettingsSaveSql})
                Else
                    Utils.Settings(Nothing)
                End If
            Case "settingsdb"
                ' CREATE TABLE is not guarded. If the table already exists, SQL Server raises an
                ' error, and nothing here catches it.
                Using conn As New SqlClient.SqlConnection(args(1)), command As New SqlClient.SqlCommand(SettingsTableSql, conn)
                    conn.Open()
                    command.ExecuteNonQuery()
                End Using
            Case "viewer"
                ' With no dictionary argument, an empty string is passed.
                Utils.ShowViewer(If(args.Length > 1, args(1), ""))
            Case "file"
                Utils.FileViewer(args(1))
            Case "text"
                Utils.StringViewer(args(1))
            Case "xmltext"
                Utils.XMLStringViewer(IO.File.ReadAllText(args(1)))
            Case "queryparams"
                Dim form As New frmQueryParams
                ' If the dialog closes with anything other than OK, nothing is printed and the
                ' exit code is 1.
                If form.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return 1
                Console.WriteLine("simpleQuery: " & form.simpleQuery)
                For Each item As Param In form.RetParams
                    Console.WriteLine(item.XMLname & " = " & item.Value)
                Next
            Case "validate"
                ' The schema path comes from the third argument when one is given, otherwise from
                ' Utils.XSDFilePath.
                Dim xsd As String = If(args.Length > 2, args(2), Utils.XSDFilePath)
                ' "-" reads all of standard input as the XML text instead of naming a file.
                If args(1) = "-" Then
                    Console.WriteLine(Utils.XsdXmlStringSchemaValidate(Console.In.ReadToEnd(), xsd))
                Else
                    Console.WriteLine(Utils.XsdXmlSchemaValidate(args(1), xsd))
                End If
            Case "mail"
                Dim mail As New SMTPEmail(True)
                ' Every argument after the command becomes an attachment. With none, the list is
                ' empty.
                mail.AddAttachments(args.Skip(1).ToList())
                mail.Send()
            Case "invoicexml"
                ' The operation defaults to CREATE. A fourth argument is upper-cased and parsed as
                ' a member name, so "modify" gives MODIFY.
                Dim operation As ManageInvoiceOperationType = If(args.Length > 3, [Enum].Parse(GetType(ManageInvoiceOperationType), args(3).ToUpper()), ManageInvoiceOperationType.CREATE)
                ' The same operation goes to the constructor and to CreateInvoiceXML. The
                ' constructor adds invoiceReference for non-CREATE operations, and
                ' CreateInvoiceXML fills the reference and line modification references for
                ' STORNO.
                Dim invoice As New InvoiceData(operation)
                ' The dictionary must be loaded before CreateInvoiceXML. Columns without a mapping
                ' are ignored.
                invoice.LoadInvoiceDictionary(args(1))
                Dim ds As New DataSet
                ' ReadXml infers the tables from the file. CreateInvoiceXML reads tables 0, 1 and
                ' 2 as header, lines and VAT summaries.
                ds.ReadXml(args(2))
                Console.WriteLine(invoice.CreateInvoiceXML(ds, operation))
            Case "annulxml"
                Dim ds As New DataSet
                ds.ReadXml(args(1))
                ' Only column csorszam of the first row of the first table is read, and the
                ' timestamp comes from Utils.utcDate.
                Console.WriteLine(New InvoiceData().CreateAnnulXML(ds))
            Case Else
                Console.WriteLine("Ismeretlen parancs: " & args(0))
                Return 1
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Returns Nothing after printing the error messages, and each caller turns that into exit code
    ''' 2. On success it returns decodedExchangeToken.
    ''' </summary>
    Private Function ExchangeToken() As String
        Dim request As New SzlaTokenExchangeRequest
        request.Send(request.GenXML())
        If request.Token Is Nothing Then
            WriteError(request)
            Return Nothing
        End If
        Return request.decodedExchangeToken
    End Function

    ''' <summary>
    ''' The parameter is typed Object so that any request type can be passed. The result is always
    ''' 2, so callers can write Return WriteError(request).
    ''' </summary>
    Private Function WriteError(ByVal request As Object) As Integer
        Console.Write(Utils.writeErrorMessagesDelimited(request))
        Return 2
    End Function

End Module
