' Shows a text file, a string or XML in RichTextBox1. Assigning fileName, szoveg or XMLString
' stores the value and displays it at once, since none of them has a getter. XML from a file or a
' string reaches the stream overload of XML2Rtb as a MemoryStream. That overload walks the nodes
' with an XmlTextReader and builds colored, indented RTF, escaping text through RtfEscape.
Imports System
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class frmFileViewer
    Private fileNamefield As String = String.Empty
    Private szovegfield As String = String.Empty
    Private XMLstringfield As String = String.Empty




    Public WriteOnly Property fileName As String
        Set(value As String)
            fileNamefield = value
            OpenFile(fileNamefield)
        End Set
    End Property

    Public WriteOnly Property szoveg As String
        Set(value As String)
            szovegfield = value
            ShowText(szovegfield)
        End Set
    End Property
    Public WriteOnly Property XMLString As String
        Set(value As String)
            XMLstringfield = value
            ShowXML(XMLstringfield)
        End Set
    End Property

    Private Sub OpenFile(filename As String)
        ' The extension test uppercases the path, so "a.xml" and "A.XML" both pass; any other
        ' extension shows a message and nothing is read.
        If Path.GetExtension(filename.ToUpper) <> ".XML" And Path.GetExtension(filename.ToUpper) <> ".TXT" Then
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
    Private Sub ShowXML(myString As String)
        Dim utf8 As New UTF8Encoding()

        Dim Bytes As Byte() = utf8.GetBytes(myString)
        Dim ms As New MemoryStream(Bytes)
        XML2Rtb(ms, RichTextBox1)


    End Sub
    Private Sub ShowText(myString As String)
        RichTextBox1.Text = myString

    End Sub
    Private Sub XML2Rtb(ByVal filename As String, ByVal rtb As RichTextBox)
        Dim fileReader As New BinaryReader(File.OpenRead(filename))

        Dim fileBytes As Byte() = fileReader.ReadBytes(CInt(fileReader.BaseStream.Length))
        fileReader.Close()

        Dim ms As New MemoryStream(fileBytes, 0, fileBytes.Length)

        ' Add some information to the file stream 
        ms.Write(fileBytes, 0, fileBytes.Length)
        ' The Write above copies the bytes onto themselves and leaves Position at the end, so the
        ' stream overload has to rewind to 0.
        XML2Rtb(ms, RichTextBox1)
    End Sub

    ''' <summary>
    ''' isStartElement marks an open tag with no child yet, so a following element starts on a new
    ''' line. justOnOpeningElement marks text after the tag, so the closing tag stays on that line
    ''' unindented. Example: &lt;a&gt;&lt;b&gt;x&lt;/b&gt;&lt;/a&gt; gives &lt;a&gt;, then a tab and
    ''' &lt;b&gt;x&lt;/b&gt;, then &lt;/a&gt;.
    ''' </summary>
    Private Sub XML2Rtb(ByVal ms As MemoryStream, ByVal rtb As RichTextBox)
        Dim sb As New System.Text.StringBuilder()
        Dim isStartElement As Boolean = False
        Dim justOnOpeningElement As Boolean = False
        Dim level As Integer = 0 ' for the indenting
        sb.AppendLine("{\rtf1\ansi\deff0{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}{\f1\fnil Microsoft Sans Serif;}}\viewkind4\uc1\pard\lang2052\f0\fs20")
        ' adds the color table
        sb.AppendLine("{\colortbl;\red0\green0\blue0;\red0\green0\blue255;\red165\green42\blue42;}")
        ms.Position = 0
        Dim xmlR As New XmlTextReader(ms)
        ' Node types without a case, such as comments, whitespace and CDATA, are dropped;
        ' malformed XML makes Read throw XmlException to the caller.
        While xmlR.Read()
            Select Case xmlR.NodeType
                Case XmlNodeType.XmlDeclaration
                    sb.Append("\cf2<?xml ")
                    sb.Append(xmlR.Value)
                    sb.AppendLine("?>\par")
                Case XmlNodeType.Element

                    If isStartElement Then
                        sb.Append("\par")
                    End If
                    isStartElement = True
                    justOnOpeningElement = False
                    ' Read before the attribute loop moves the reader onto attribute nodes, where
                    ' IsEmptyElement would no longer describe the element.
                    Dim isEmpty As Boolean = xmlR.IsEmptyElement
                    If (level > 0) Then
                        sb.Append(New [String](ControlChars.Tab, level))
                    End If
                    level += 1
                    sb.Append("\cf2<")
                    sb.Append("\cf3")
                    sb.Append(RtfEscape(xmlR.Name))
                    If xmlR.AttributeCount > 0 Then
                        For i As Integer = 0 To xmlR.AttributeCount - 1
                            ' set position to the next attribute
                            xmlR.MoveToAttribute(i)
                            sb.Append(" \cf2")
                            sb.Append(" " + RtfEscape(xmlR.Name))
                            sb.Append("=\b")
                            sb.Append(" """ + RtfEscape(xmlR.Value) + """\b0 ")
                        Next
                    End If
                    ' An empty element like <x/> undoes the level increase and ends its line, so
                    ' no extra \par or deeper indent follows.
                    If isEmpty Then
                        level -= 1
                        isStartElement = False
                        sb.AppendLine("\cf2/>\par")
                    Else
                        sb.Append("\cf2>")
                    End If
                Case XmlNodeType.Text
                    sb.Append("\cf1\b ")
                    sb.Append(RtfEscape(xmlR.Value))
                    sb.Append("\b0 ")
                    justOnOpeningElement = True

                Case XmlNodeType.EndElement
                    If level > 0 Then
                        level -= 1
                        If Not justOnOpeningElement Then
                            sb.Append(New [String](ControlChars.Tab, level))
                        End If
                    End If
                    isStartElement = False
                    justOnOpeningElement = False
                    sb.Append("\cf2</\cf3")
                    sb.Append(RtfEscape(xmlR.Name))
                    sb.AppendLine("\cf2>\par")
            End Select
        End While

        ' End the RTF string
        sb.AppendLine("\par}")
        rtb.Rtf = sb.ToString()
    End Sub

    Private Function RtfEscape(value As String) As String
        Dim escaped As New StringBuilder
        ' Backslashes are escaped before braces, because the other order would double the
        ' backslashes added for braces.
        For Each c As Char In value.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
            If AscW(c) > 127 Then escaped.Append("\u" & (AscW(c) - If(AscW(c) > 32767, 65536, 0)) & "?") Else escaped.Append(c)
        Next
        Return escaped.ToString
    End Function

    Private Function PrettyXML(XMLString As String) As String

        ' Create a StringWriter to output to a string
        Dim StringWriter As New StringWriter()
        Dim xmlDoc As XmlDocument
        Dim xmlWriter As XmlTextWriter

        ' Create an XmlTextWriter with the above StringWriter
        Dim XmlTextWriter As New XmlTextWriter(StringWriter)
        XmlTextWriter.Formatting = Formatting.Indented
        XmlTextWriter.Indentation = 4
        xmlWriter = XmlTextWriter

        ' Load the document and save it with the XmlTextWriter as the output
        xmlDoc = New XmlDocument()
        ' Malformed input makes LoadXml throw XmlException; otherwise the document is saved
        ' through the four-space writer and its text is returned.
        xmlDoc.LoadXml(XMLString)
        xmlDoc.Save(xmlWriter)
        Return StringWriter.ToString()

    End Function


End Class
