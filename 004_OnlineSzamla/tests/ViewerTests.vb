Imports System.Windows.Forms
Imports OnlineSzamla

Public Class ViewerTests

    <Fact>
    Public Sub XmlTextViewerShowsTheDeclarationAccentsAndEmptyElements()
        ' Setting XMLString fills RichTextBox1: the declaration and root are not indented, each
        ' child gets one tab, accented and brace or backslash text is kept, and the empty element
        ' stays as <e/>.
        Dim viewer As New frmFileViewer With {.XMLString = "<?xml version=""1.0""?><a><n>Árvíztűrő {\}</n><e/><b>x</b></a>"}
        Dim lines = CType(viewer.Controls.Find("RichTextBox1", True)(0), RichTextBox).Text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Lines are trimmed at the end before comparing, so trailing whitespace does not count.
        Assert.Equal({"<?xml version=""1.0""?>", "<a>", vbTab & "<n>Árvíztűrő {\}</n>", vbTab & "<e/>", vbTab & "<b>x</b>", "</a>"}, lines.Select(Function(line) line.TrimEnd()))
    End Sub

    <Fact>
    Public Sub QueryConditionCombosOfferTheValuesOfTheirType()
        Using form As New frmQueryParams
            ' The form is shown so that its controls exist, and RadioButton2 is checked before
            ' conditions are chosen.
            form.Show()
            CType(form.Controls.Find("RadioButton2", True)(0), RadioButton).Checked = True
            Dim conditions = CType(form.Controls.Find("ComboBox1", True)(0), ComboBox)
            Dim grid = CType(form.Controls.Find("DataGridView1", True)(0), DataGridView)
            For Each name In {"A fizetés módja", "A számla pénzneme"}
                conditions.SelectedIndex = conditions.FindStringExact(name)
                ' Each condition chosen in ComboBox1 becomes a grid row when Button1 is clicked.
                CType(form.Controls.Find("Button1", True)(0), Button).PerformClick()
            Next
            ' Finds the row whose feltetel cell holds the name and returns the items of its ertek
            ' combo cell.
            Dim values = Function(name As String) CType(grid.Rows.Cast(Of DataGridViewRow)().Single(Function(row) row.Cells("feltetel").Value.ToString() = name).Cells("ertek"), DataGridViewComboBoxCell).Items.Cast(Of String)()
            ' The payment method combo must offer exactly the PaymentMethodType names, in enum
            ' order.
            Assert.Equal([Enum].GetNames(GetType(PaymentMethodType)), values("A fizetés módja"))
            Assert.Contains("EUR", values("A számla pénzneme"))
        End Using
    End Sub

End Class
