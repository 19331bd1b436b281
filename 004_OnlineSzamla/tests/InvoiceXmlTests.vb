Imports OnlineSzamla

Public Class InvoiceXmlTests

    Private Shared Function InvoiceDataSet() As DataSet
        Dim ds As New DataSet
        ds.ReadXml(DataFile("Invoice.xml"))
        Return ds
    End Function

    <Fact>
    Public Sub CreateInvoiceXmlFillsHeadLinesAndVatSummaryThroughDictionary()
        Dim invoice As New InvoiceData(ManageInvoiceOperationType.CREATE)
        invoice.LoadInvoiceDictionary(DataFile("InvoiceDictionary.xml"))

        Dim xml = XDocument.Parse(invoice.CreateInvoiceXML(InvoiceDataSet()))

        Dim ns As XNamespace = "http://schemas.nav.gov.hu/OSA/2.0/data"
        Assert.Equal("Minta Kft.", xml.Descendants(ns + "supplierName").Single().Value)
        Assert.Equal({"Csavar", "Anya"}, xml.Descendants(ns + "lineDescription").Select(Function(e) e.Value))
        Assert.Equal({"1000", "500"}, xml.Descendants(ns + "lineNetAmount").Select(Function(e) e.Value))
        Assert.Equal("1500", xml.Descendants(ns + "vatRateNetAmount").Single().Value)
    End Sub

    <Fact>
    Public Sub CreateAnnulXmlReturnsAnnulmentOfFirstHeaderRow()
        Dim xml = XDocument.Parse(New InvoiceData().CreateAnnulXML(InvoiceDataSet()))

        Dim ns As XNamespace = "http://schemas.nav.gov.hu/OSA/2.0/annul"
        Assert.Equal(ns + "InvoiceAnnulment", xml.Root.Name)
        Assert.Equal("SZ-2024-001", xml.Root.Element(ns + "annulmentReference").Value)
        Assert.Equal("ERRATIC_DATA", xml.Root.Element(ns + "annulmentCode").Value)
    End Sub

End Class
