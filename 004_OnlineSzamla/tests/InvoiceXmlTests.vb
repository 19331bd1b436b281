Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports OnlineSzamla

''' <summary>
''' Checks the XML that InvoiceData builds from the Invoice.xml data set for create, storno and
''' annulment, and with a dictionary made by the viewer.
''' </summary>
Public Class InvoiceXmlTests

    ''' <summary>
    ''' Elements in the built XML are looked up under this namespace, because Descendants matches
    ''' full names and a bare local name would find nothing.
    ''' </summary>
    Private Shared ReadOnly ns As XNamespace = "http://schemas.nav.gov.hu/OSA/2.0/data"

    ''' <summary>
    ''' Reads Invoice.xml into a new DataSet on each call, so no test sees rows that another test
    ''' has changed.
    ''' </summary>
    Private Shared Function InvoiceDataSet() As DataSet
        Dim ds As New DataSet
        ds.ReadXml(DataFile("Invoice.xml"))
        Return ds
    End Function

    <Fact>
    Public Sub CreateInvoiceXmlFillsHeadLinesAndVatSummaryThroughDictionary()
        Dim invoice As New InvoiceData(ManageInvoiceOperationType.CREATE)
        ' The dictionary is loaded before CreateInvoiceXML is called; the third test shows that
        ' its FieldName column decides which data set field fills which element path.
        invoice.LoadInvoiceDictionary(DataFile("InvoiceDictionary.xml"))

        Dim xml = XDocument.Parse(invoice.CreateInvoiceXML(InvoiceDataSet()))

        Assert.Equal("Minta Kft.", xml.Descendants(ns + "supplierName").Single().Value)
        ' Lines come out in data set row order, Csavar with 1000 and then Anya with 500, and their
        ' sum 1000 + 500 = 1500 is the single VAT-rate net amount.
        Assert.Equal({"Csavar", "Anya"}, xml.Descendants(ns + "lineDescription").Select(Function(e) e.Value))
        Assert.Equal({"1000", "500"}, xml.Descendants(ns + "lineNetAmount").Select(Function(e) e.Value))
        Assert.Equal("1500", xml.Descendants(ns + "vatRateNetAmount").Single().Value)
    End Sub

    <Fact>
    Public Sub CreateInvoiceXmlGivesTheStornoModificationIndexOne()
        Dim invoice As New InvoiceData(ManageInvoiceOperationType.STORNO)
        invoice.LoadInvoiceDictionary(DataFile("InvoiceDictionary.xml"))

        ' STORNO is given both to the constructor and to the call; the result must point at the
        ' original SZ-2024-000 with modification index 1.
        Dim xml = XDocument.Parse(invoice.CreateInvoiceXML(InvoiceDataSet(), ManageInvoiceOperationType.STORNO))

        Assert.Equal("SZ-2024-000", xml.Descendants(ns + "originalInvoiceNumber").Single().Value)
        Assert.Equal("1", xml.Descendants(ns + "modificationIndex").Single().Value)
    End Sub

    <Fact>
    Public Sub DictionaryPathGeneratedByTheViewerDrivesCreateInvoiceXml()
        Dim invoiceFile = Path.GetTempFileName(), dictionaryFile = Path.GetTempFileName()
        File.WriteAllText(invoiceFile, ServiceTestBase.Sample("SZ-2024-001.xml"))
        Dim viewer As New frmViewer
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' Reflection calls the private XMLTreeDisplay with a temp file that holds the sample
        ' invoice, which fills TreeView1 without showing the form.
        GetType(frmViewer).GetMethod("XMLTreeDisplay", flags).Invoke(viewer, {invoiceFile})
        Dim tree = CType(viewer.Controls.Find("TreeView1", True)(0), TreeView)
        ' The root node is selected before the private dictionary menu handler runs, and the
        ' handler's table is then read from DataGridView1.
        tree.SelectedNode = tree.Nodes(0)
        GetType(frmViewer).GetMethod("SzótárGenerálásToolStripMenuItem_Click", flags).Invoke(viewer, {Nothing, EventArgs.Empty})
        Dim dictionary = CType(CType(viewer.Controls.Find("DataGridView1", True)(0), DataGridView).DataSource, DataTable)
        ' The row whose QualifyedPath contains invoiceNetAmount is tied to the data set field
        ' netto_osszesen, which is why 1500 is expected in that element.
        dictionary.Select("QualifyedPath LIKE '*.invoiceNetAmount*'")(0)("FieldName") = "netto_osszesen"
        dictionary.WriteXml(dictionaryFile)

        Dim invoice As New InvoiceData(ManageInvoiceOperationType.CREATE)
        invoice.LoadInvoiceDictionary(dictionaryFile)
        Dim xml = XDocument.Parse(invoice.CreateInvoiceXML(InvoiceDataSet()))

        Assert.Equal("1500", xml.Descendants(ns + "invoiceNetAmount").Single().Value)
    End Sub

    <Fact>
    Public Sub CreateAnnulXmlReturnsAnnulmentOfFirstHeaderRow()
        ' A parameterless InvoiceData is enough here: the root must be InvoiceAnnulment in the
        ' annul namespace, with reference SZ-2024-001 and code ERRATIC_DATA.
        Dim xml = XDocument.Parse(New InvoiceData().CreateAnnulXML(InvoiceDataSet()))

        Dim annul As XNamespace = "http://schemas.nav.gov.hu/OSA/2.0/annul"
        Assert.Equal(annul + "InvoiceAnnulment", xml.Root.Name)
        Assert.Equal("SZ-2024-001", xml.Root.Element(annul + "annulmentReference").Value)
        Assert.Equal("ERRATIC_DATA", xml.Root.Element(annul + "annulmentCode").Value)
    End Sub

End Class
