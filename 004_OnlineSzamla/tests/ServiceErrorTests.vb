Imports OnlineSzamla

''' <summary>
''' The service's error answers as the library reads them (Utils.writeErrorMessages, status results).
''' </summary>
<Collection("OnlineSzamla.config")>
Public Class ServiceErrorTests
    Inherits ServiceTestBase

    ''' <summary>
    ''' Runs a token exchange with the current shared credentials, requires that no token comes
    ''' back, and returns the one error message; Single throws if there are none or several.
    ''' </summary>
    Private Shared Function TokenError() As ErrorMessages
        Dim request As New SzlaTokenExchangeRequest()
        request.Send(request.GenXML())
        Assert.Null(request.Token)
        Return Utils.writeErrorMessages(request).Single()
    End Function

    <Fact>
    Public Sub WrongPasswordIsRefusedByTheService()
        ' Replaces the password that the base constructor set up, so the service refuses the token
        ' request.
        Utils.password = "RosszJelszo"
        Dim err = TokenError()
        Assert.Equal(FunctionCodeType.ERROR, err.funcCode)
        Assert.Equal("INVALID_SECURITY_USER", err.errorCode)
    End Sub

    <Fact>
    Public Sub UnknownExchangeTokenIsRefused()
        Dim request As New SzlaManageInvoiceRequest()
        request.AddSzamlaXML(Create(NewNumber()).Item1)
        ' The request carries a token the service never issued, so no transaction is created.
        request.exchangeToken = "ismeretlen"
        request.Send(request.GenXML())
        Assert.Null(request.Transaction)
        Assert.Equal("INVALID_EXCHANGE_TOKEN", Utils.writeErrorMessages(request).Single().errorCode)
    End Sub

    <Fact>
    Public Sub ServiceExceptionIsReadFromTheManageRequest()
        Dim request As New SzlaManageInvoiceRequest()
        ' The body is cut off inside a tag, so the service answers with a general exception whose
        ' error code is OPERATION_FAILED.
        request.Send("<ManageInvoiceRequest")
        Assert.NotNull(request.GeneralException)
        Assert.Equal("OPERATION_FAILED", Utils.writeErrorMessages(request).Single().errorCode)
    End Sub

    <Fact>
    Public Sub ModifyOfAnUnknownInvoiceIsAborted()
        Dim unknown = NewNumber()
        ' In the modify sample SZ-2024-001 is replaced by a fresh number, so the modify points at
        ' an invoice the service has never seen; the status is ABORTED with a BUSINESS message
        ' naming that number.
        Dim request = SendInvoices(Tuple.Create(Sample("SZ-2024-003_MODIFY.xml", "SZ-2024-001", unknown), 1))
        Dim result = Status(request.Transaction.transactionId).Single()
        Assert.Equal(InvoiceStatusType.ABORTED, result.invoiceStatus)
        Assert.Equal("BUSINESS", result.messageType)
        Assert.Contains(unknown, result.message)
    End Sub

    <Fact>
    Public Sub UnknownTaxpayerIsNotValid()
        Dim request As New SzlaQueryTaxpayer()
        ' For 11111111 the service still returns a taxpayer element, but isValidTaxpayer is False.
        request.SetTaxNumber("11111111")
        request.Send(request.GenXML())
        Assert.NotNull(request.TaxPayer)
        Assert.False(request.isValidTaxpayer)
    End Sub

End Class
