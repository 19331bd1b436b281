' Shows a file, a plain string or an XML string in RichTextBox1, depending on which write-only
' property is set. TXT files and plain strings go in as text; XML files and XML strings become a
' byte MemoryStream that XML2Rtb walks node by node, building RTF with colored, indented tags and
' bold text values. Whichever property is set last decides what the box shows.
Imports System.IO

Public Class frmFileViewer

    Private fileNamefield As String = String.Empty
    Private szovegfield As String = String.Empty
    Private XMLstringfield As String = String.Empty

    ''' <summary>
    ''' Setting the name loads the file straight away; there is no getter, so the path is only kept
    ''' in the field.
    ''' </summary>
    Public WriteOnly Property fileName() As String
        Set(ByVal value As String)
            fileNamefield = value
            OpenFile(fileNamefield)
        End Set
    End Property

    Public WriteOnly Property szoveg() As String
        Set(ByVal value As String)
            szovegfield = value
            ShowText(szovegfield)
        End Set
    End Property

    Public WriteOnly Property XMLString() As String
        Set(ByVal value As String)
            XMLstringfield = value

            ShowXML(XMLstringfield)
        End Set
    End Property

#Region " Functions On Files "
    Private Sub OpenFile(ByVal filename As String)
        ' Extensions are compared upper-cased, so "a.xml" passes too; a wrong extension or a
        ' missing file puts a message in the box instead of throwing.
        If (Path.GetExtension(filename.ToUpper) <> ".XML") And (Path.GetExtension(filename.ToUpper) <> ".TXT") Then
            RichTextBox1.Text = "A fájl kiterjesztése TXT vagy XML lehet"
            Exit Sub
        End If
        If Not File.Exists(filename) Then
            RichTextBox1.Text = "Érvénytelen fájl név"
            Exit Sub
        End If
        If Path.GetExtension(filename.ToUpper) = ".XML" Then
            XML2Rtb(filename, RichTextBox1)
        Else
            RichTextBox1.Text = File.ReadAllText(filename)

        End If

    End Sub

    Private Sub ShowXML(ByVal myString As String)
        ' XmlTextReader reads from a stream here, so the string is first encoded as UTF-8 bytes.
        Dim utf8 As New System.Text.UTF8Encoding()
        Dim byteSourceText As [Byte]() = utf8.GetBytes(myString)

        Dim ms As New MemoryStream(byteSourceText)

        XML2Rtb(ms, RichTextBox1)
    End Sub

    Private Sub ShowText(ByVal myString As String)
        RichTextBox1.Text = myString

    End Sub

#End Region

#Region " XML equipments "

    Private Sub XML2Rtb(ByVal filename As String, ByVal rtb As RichTextBox)
        Dim buff As [Byte]()
        Using fin As BinaryReader = New BinaryReader(File.OpenRead(filename))
            buff = fin.ReadBytes(CInt(fin.BaseStream.Length))
        End Using
        Dim ms As New MemoryStream(buff, 0, buff.Length)

        ms.Write(buff, 0, buff.Length)

        XML2Rtb(ms, RichTextBox1)
    End Sub

    Private Sub XML2Rtb(ByVal ms As MemoryStream, ByVal rtb As RichTextBox)

        Dim sb As New Text.StringBuilder()
        Dim closeOpenNode As Boolean = False
        Dim textNode As Boolean = False
        Dim indentCount As Integer = 0

        ' Color table entries: 1 black for text values, 2 blue for brackets and attribute names, 3
        ' brown-red for element names; \cf selects them by index.
        sb.AppendLine("{\rtf1\ansi\deff0{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}{\f1\fnil Microsoft Sans Serif;}}\viewkind4\uc1\pard\lang2052\f0\fs20")
        sb.AppendLine("{\colortbl;\red0\green0\blue0;\red0\green0\blue255;\red165\green42\blue42;}")

        ' Rewinding matters: the file overload writes the buffer into its stream, which leaves
        ' Position at the end.
        ms.Position = 0
        Dim xr As New Xml.XmlTextReader(ms)
        xr.XmlResolver = Nothing

        While xr.Read()
            Select Case xr.NodeType

                Case Xml.XmlNodeType.XmlDeclaration
                    sb.Append("\cf2<?xml ")
                    sb.Append(RtfEscape(xr.Value))
                    sb.AppendLine("?>\par")
                Case Xml.XmlNodeType.Element

                    ' closeOpenNode is true while a start tag has been written without ending its
                    ' line, so a child start tag begins a new line; for <a><b>x</b></a> this gives
                    ' "<a>", then a tab and "<b>x</b>", then "</a>".
                    If closeOpenNode Then
                        sb.Append("\par")
                    End If
                    closeOpenNode = True
                    textNode = False
                    If indentCount > 0 Then
                        sb.Append(New [String](ControlChars.Tab, indentCount))
                    End If
                    indentCount += 1

                    sb.Append("\cf2<")
                    sb.Append("\cf3")
                    sb.Append(RtfEscape(xr.Name))
                    If xr.AttributeCount > 0 Then
                        For i As Integer = 0 To xr.AttributeCount - 1
                            xr.MoveToAttribute(i)
                            sb.Append(" \cf2")
                            sb.Append(" " & RtfEscape(xr.Name))
                            sb.Append("=\b")
                            sb.Append(" """ & RtfEscape(xr.Value) & """\b0 ")
                        Next [i]
                    End If
                    xr.MoveToElement()
                    ' A self-closing element ends its own line and opens no level, so the indent
                    ' added above is taken back.
                    If xr.IsEmptyElement Then
                        indentCount -= 1
                        closeOpenNode = False
                        sb.AppendLine("\cf2/>\par")
                    Else
                        sb.Append("\cf2>")
                    End If
                ' Only Text nodes are shown; whitespace, comments, CDATA and processing
                ' instructions fall outside the Select and are dropped, so layout comes only from
                ' this method.
                Case Xml.XmlNodeType.Text
                    sb.Append("\cf1\b ")
                    sb.Append(RtfEscape(xr.Value))
                    sb.Append("\b0 ")
                    textNode = True
                Case Xml.XmlNodeType.EndElement

                    If indentCount > 0 Then
                        indentCount -= 1
                        ' After text the end tag stays on the text's line, so no tab is written.
                        If Not textNode Then
                            sb.Append(New [String](ControlChars.Tab, indentCount))
                        End If
                    End If
                    closeOpenNode = False
                    textNode = False
                    sb.Append("\cf2</\cf3")
                    sb.Append(RtfEscape(xr.Name))
                    sb.AppendLine("\cf2>\par")
            End Select
        End While

        sb.AppendLine("\par}")

        rtb.Rtf = sb.ToString
    End Sub

    Private Function RtfEscape(ByVal s As String) As String
        Dim esc As New Text.StringBuilder()
        For Each c As Char In s
            Select Case c
                Case "\"c, "{"c, "}"c
                    esc.Append("\"c).Append(c)
                Case Else
                    Dim code As Integer = AscW(c)
                    If code > 127 Then
                        If code > 32767 Then code -= 65536
                        esc.Append("\u").Append(code).Append("?"c)
                    Else
                        esc.Append(c)
                    End If
            End Select
        Next
        Return esc.ToString()
    End Function

    ''' <summary>
    ''' Reformats XML by loading it into an XmlDocument and saving it through a writer that indents
    ''' by four spaces; malformed input makes LoadXml throw.
    ''' </summary>
    Private Function PrettyXML(ByVal XMLString As String) As String
        ' Load the XmlDocument with the XML.
        Dim sWriter As New StringWriter()

        Dim xmlDoc As Xml.XmlDocument

        Dim xmlTextWriter As Xml.XmlTextWriter = New Xml.XmlTextWriter(sWriter)
        ' Format the XML using Indentation
        xmlTextWriter.Formatting = Xml.Formatting.Indented
        xmlTextWriter.Indentation = 4
        Dim writer As Xml.XmlTextWriter = xmlTextWriter

        xmlDoc = New Xml.XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(XMLString)
        ' Write the XML into a formatting XmlTextWriter
        xmlDoc.Save(writer)

        Return sWriter.ToString()
    End Function

#End Region


End Class
