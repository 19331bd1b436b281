''' <summary>
''' Builds an invoice data document by filling a generated, XML-serializable object tree from
''' DataSet rows and serializing it to a UTF-8 XML string. LoadInvoiceDictionary reads a map from
''' column names to dotted property paths, and CreateInvoiceXML uses that map to route table 0 into
''' the invoice head and summary, table 1 into invoice lines and table 2 into per-VAT-rate
''' summaries. The constructor puts either an annulment item or an exchange item into Item, and
''' CreateAnnulXML and CreateInvoiceXML each cast Item to their own type, so the constructor's
''' operation must match the method called. Without a loaded map, no column matches and only
''' default-initialised objects are serialized.
''' </summary>
<System.Diagnostics.DebuggerStepThrough(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data", IsNullable:=False)> _
Public Class Invoice
    Inherits InvoiceType

    ''' <summary>
    ''' Maps a column name to a dotted property path such as "X.invoiceHead.a.b"; it stays empty
    ''' until LoadInvoiceDictionary replaces it.
    ''' </summary>
    Private ISzotar As New Dictionary(Of String, String)
    ''' <summary>
    ''' Alap konstruktor, Új számla létrehozására
    ''' </summary>
    Public Sub New()
        CreateEmptyObject()
    End Sub

    ''' <summary>
    ''' Konstruktor meghatározott művelet (létrehozás, módosítás, sztornó, érvénytelenítés) létrehozására 
    ''' </summary>
    Public Sub New(operation As OperationType)
        CreateEmptyObject(operation)
    End Sub

    ''' <summary>
    ''' Object inicializálás, benne XML felépítésének meghatározása
    ''' </summary>
    Private Sub CreateEmptyObject(Optional ByVal operation As OperationType = OperationType.CREATE)
        ' The shared Utils.utcDate stamped here later becomes the annulment timestamp, so
        ' constructing another object that also sets it (such as the request classes) before
        ' CreateAnnulXML changes that time.
        If operation = OperationType.ANNUL Then
            Dim Annul As New InvoiceAnnulmentType
            Me.Item = Annul
            Utils.utcDate = DateTime.UtcNow
        Else
            Dim U As New InvoiceExchangeType()
            With U
                .invoiceHead = New InvoiceHeadType()
                .invoiceSummary = New SummaryType()
                .productFeeSummary = New List(Of ProductFeeSummaryType)().ToArray()
                ' A CREATE invoice gets no invoiceReference element; the other non-annul
                ' operations get an empty one that mapped columns can fill.
                If operation <> OperationType.CREATE Then
                    .invoiceReference = New InvoiceReferenceType()
                End If
                ' The summary always holds exactly one SummaryNormalType at index 0;
                ' CreateInvoiceXML depends on this when it rewrites "summaryNormal." paths to
                ' "Items(0)." and casts Items(0).
                Dim S As New SummaryNormalType()
                Dim L As New List(Of SummaryNormalType)()
                L.Add(S)
                .invoiceSummary.Items = L.ToArray()
            End With

            Me.Item = U
        End If
    End Sub

    ''' <summary>
    ''' XML string generálása
    ''' </summary>
    Public Function GenXML() As String
        Dim Result As String
        Dim xmls As New Xml.Serialization.XmlSerializer(GetType(Invoice))
        ' The writer is given UTF-8, and XmlSerializer writes the text writer's Encoding into the
        ' XML declaration.
        Using strW As IO.StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            xmls.Serialize(strW, Me)
            Result = strW.ToString
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' Object Property értékbeállítása
    ''' </summary>
    Public Sub SetObjProperty(Parent As Object, QualifyedPath As String, Value As Object)
        ' A DBNull leaves the target property at its current value. DataRow values use DBNull
        ' rather than Nothing, and a Nothing value would throw on GetType. Strings are trimmed, so
        ' "  AB " is stored as "AB".
        If Value Is DBNull.Value Then Exit Sub
        If Value.GetType Is GetType(String) Then Value = DirectCast(Value, String).Trim

        Utils.SetPropertyEx(Parent, QualifyedPath, Value, True)
    End Sub

    ''' <summary>
    ''' Invoice Dictionary feltöltése DataTableből
    ''' </summary>
    Public Sub LoadInvoiceDictionary(ByVal file As String)
        ' The map is built in a local dictionary and swapped in only at the end, so if reading
        ' fails the previous map stays in use.
        Dim ISzt As New Dictionary(Of String, String)
        Dim DT = New DataTable()
        ' A DataTable cannot infer a schema on ReadXml, so the two columns and the table name
        ' define the shape the file's row elements must have.
        DT.Columns.Add("QualifyedPath", GetType(String))
        DT.Columns.Add("FieldName", GetType(String))

        'DataSet uri eliminálás
        DT.TableName = "InvoiceDictionary"
        DT.ReadXml(file)
        If DT.Rows.Count > 0 Then
            For Each row As DataRow In DT.Rows
                ' Rows with an empty or null FieldName are skipped; a repeated FieldName makes Add
                ' throw, and the old map is then kept.
                If Not String.IsNullOrEmpty(row("FieldName").ToString) Then
                    ISzt.Add(row("FieldName"), row("QualifyedPath"))
                End If
            Next
        End If

        ISzotar = ISzt

    End Sub

    ''' <summary>
    ''' XML Generálása Invoice Data Adatbázisból
    ''' </summary>
    Public Function CreateAnnulXML(ByVal ds As DataSet) As String
        ' Throws InvalidCastException unless the object was constructed with ANNUL.
        Dim U As InvoiceAnnulmentType = DirectCast(Me.Item, InvoiceAnnulmentType)
        ' Only the first row of the first table is read, and it must have a csorszam column.
        U.annulmentReference = ds.Tables(0).Rows(0)("csorszam")
        ' The "s" format yields yyyy-MM-ddTHH:mm:ss, and the suffix adds zero milliseconds and the
        ' UTC marker.
        U.annulmentTimestamp = Utils.utcDate.ToString("s") & ".000Z"
        U.annulmentReason = "Technikai hiba XML generálásnál"


        Return GenXML()
    End Function

    ''' <summary>
    ''' The DataSet must have at least three tables; a missing table makes the indexer throw.
    ''' </summary>
    Public Function CreateInvoiceXML(ByVal ds As DataSet) As String
        Dim Invoice As InvoiceExchangeType = DirectCast(Me.Item, InvoiceExchangeType)
        ' Every row of table 0 writes into the same head and summary, so with several rows the
        ' later non-null values overwrite earlier ones.
        For Each RowIN As DataRow In ds.Tables(0).Rows
            For Each ColumnIN As DataColumn In RowIN.Table.Columns
                Dim name As String = ColumnIN.ColumnName
                If ISzotar.ContainsKey(name) AndAlso ISzotar(name).Contains(".invoiceHead") Then
                    ' Everything after the first dot becomes the path on the exchange object:
                    ' "X.invoiceHead.a.b" sets invoiceHead.a.b.
                    SetObjProperty(Invoice, ISzotar(name).Substring(ISzotar(name).IndexOf(".") + 1), RowIN(name))
                End If
                If ISzotar.ContainsKey(name) AndAlso ISzotar(name).Contains(".invoiceSummary") Then
                    ' Trace for "X.invoiceSummary.summaryNormal.net": the cut gives
                    ' "invoiceSummary.summaryNormal.net", dropping up to the next dot gives
                    ' "summaryNormal.net", and the replace yields "Items(0).net" on
                    ' invoiceSummary.
                    Dim Szam As String = ISzotar(name).Substring(ISzotar(name).IndexOf(".invoiceSummary") + 1)
                    Szam = Szam.Substring(Szam.IndexOf(".") + 1)
                    SetObjProperty(Invoice.invoiceSummary, Szam.Replace("summaryNormal.", "Items(0)."), RowIN(name))
                End If
            Next
        Next
        Dim LinesList As List(Of LineType) = New List(Of LineType)()
        'Számlái sorok feltöltése
        For Each RowLINE As DataRow In ds.Tables(1).Rows
            Dim Li As LineType = New LineType()
            Dim Line As LineAmountsNormalType = New LineAmountsNormalType()
            Li.Item = Line
            ' Each line starts with a 0.27 vatPercentage. A mapped, non-null vatPercentage value
            ' replaces this default below.
            Dim vatRate As New VatRateType
            vatRate.ItemElementName = ItemChoiceType1.vatPercentage
            vatRate.Item = 0.27D
            Dim vat As VatRateType = vatRate
            ' vat, vatRate and the line's lineVatRate are one object, so the later assignment to
            ' vatRate.Item changes this line's rate.
            DirectCast(Li.Item, LineAmountsNormalType).lineVatRate = vat
            For Each ColumnLINE As DataColumn In RowLINE.Table.Columns
                Dim name As String = ColumnLINE.ColumnName
                If ISzotar.ContainsKey(name) AndAlso ISzotar(name).Contains(".line") Then
                    ' For "X.line.a.b" the text after ".line" and its following dot, "a.b", is
                    ' resolved against the LineType.
                    Dim Szam As String = ISzotar(name).Substring(ISzotar(name).IndexOf(".line") + 1)
                    Szam = Szam.Substring(Szam.IndexOf(".") + 1)
                    If Szam.Contains(".vatPercentage") Then
                        ' The value is converted with the invariant culture, so the string "0.05"
                        ' becomes 0.05 on any machine culture; Continue For keeps vatPercentage
                        ' paths out of the generic setter.
                        If RowLINE(name) IsNot DBNull.Value Then vatRate.Item = Convert.ToDecimal(RowLINE(name), System.Globalization.CultureInfo.InvariantCulture)
                        Continue For
                    End If
                    SetObjProperty(Li, Szam.Replace(".vatPercentage", ".ItemElementName"), RowLINE(name))
                End If
            Next
            LinesList.Add(Li)
        Next
        ' With an empty table 1, invoiceLines keeps its previous value.
        If LinesList.Count > 0 Then Invoice.invoiceLines = LinesList.ToArray
        'Összesitő ÁFATárolók
        Dim VatTarList As List(Of SummaryByVatRateType) = New List(Of SummaryByVatRateType)()
        ' Each row of table 2 gets its own summary with the same default rate; here a
        ' vatPercentage path goes through SetObjProperty like any other column.
        For Each RowSUMM As DataRow In ds.Tables(2).Rows
            Dim VatTar As SummaryByVatRateType = New SummaryByVatRateType()
            Dim vatRate As New VatRateType
            vatRate.ItemElementName = ItemChoiceType1.vatPercentage
            vatRate.Item = 0.27D
            Dim vat As VatRateType = vatRate
            VatTar.vatRate = vat
            For Each ColumnSUMM As DataColumn In RowSUMM.Table.Columns
                Dim name As String = ColumnSUMM.ColumnName
                If ISzotar.ContainsKey(name) AndAlso ISzotar(name).Contains(".summaryByVatRate") Then
                    Dim Szam As String = ISzotar(name).Substring(ISzotar(name).IndexOf(".summaryByVatRate") + 1)
                    Szam = Szam.Substring(Szam.IndexOf(".") + 1)
                    SetObjProperty(VatTar, Szam, RowSUMM(name))
                End If
            Next
            VatTarList.Add(VatTar)
        Next
        ' The VAT summaries are attached only when at least one invoice line was built; with an
        ' empty table 1 they are discarded.
        If LinesList.Count > 0 Then DirectCast(Invoice.invoiceSummary.Items(0), SummaryNormalType).summaryByVatRate = VatTarList.ToArray

        Return GenXML()
    End Function

End Class
