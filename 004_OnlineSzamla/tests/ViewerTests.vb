Imports System.Windows.Forms
Imports OnlineSzamla

Public Class ViewerTests

    <Fact>
    Public Sub XmlTextViewerShowsTheDeclarationAccentsAndEmptyElements()
        Dim viewer As New frmFileViewer With {.XMLString = "<?xml version=""1.0""?><a><n>Árvíztűrő {\}</n><e/><b>x</b></a>"}
        Dim lines = CType(viewer.Controls.Find("RichTextBox1", True)(0), RichTextBox).Text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"<?xml version=""1.0""?>", "<a>", vbTab & "<n>Árvíztűrő {\}</n>", vbTab & "<e/>", vbTab & "<b>x</b>", "</a>"}, lines.Select(Function(line) line.TrimEnd()))
    End Sub

End Class
