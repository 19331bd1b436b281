' Shows an XML file or a compiled XSD schema as a tree in TreeView1, then turns the leaves under a
' chosen node into dotted paths in a two-column DataTable that the grid edits and that can be read
' from or written to XML. XML files go through XMLTreeDisplay and addTreeNode. Schemas go through
' XSDTreeDisplay and then the mutually recursive ProcessElement, ProcessSchemaObject and
' ProcessItemCollection. The table dt is shared by the grid, loading, saving and generation.
' nodepath is scratch state that is rebuilt for each leaf and reset once its row is added. Toolbar
' buttons are enabled according to the active tab and whether dt has rows.
Imports System.Xml
Imports System.IO
Imports System.Xml.Schema

Public Class frmViewer
    ''' <summary>
    ''' Dotted path of the leaf being recorded, built by GetParent or iterateNode and emptied after
    ''' each row is added so the next leaf starts clean.
    ''' </summary>
    Dim nodepath As String = String.Empty
    ''' <summary>
    ''' Columns are added in the constructor and bound to DataGridView1. Rows are always added as
    ''' (path, ""), so column 1 starts blank for the user to fill in.
    ''' </summary>
    Dim dt As New DataTable
    Dim sb As New System.Text.StringBuilder
    Dim dictnamefield As String = String.Empty
    ''' <summary>
    ''' Created on first use by getOptionalFont and then shared by every node for an element with
    ''' minOccurs 0.
    ''' </summary>
    Dim optionalFont As Font
    ''' <summary>
    ''' Setting the name loads that file into dt at once, which also rebinds the grid, switches tabs
    ''' and changes the button states.
    ''' </summary>
    Public WriteOnly Property dictname As String
        Set(ByVal value As String)
            dictnamefield = value
            GetSzotarXml(dictnamefield)
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        ' Column order matters: DataSourceChanged addresses columns by index and makes column 0
        ' read-only and column 1 editable.
        dt.Columns.Add("QualifyedPath", GetType(String))
        dt.Columns.Add("FieldName", GetType(String))
        ' The table name is the element name that ReadXml matches and that WriteXml and
        ' WriteXmlSchema emit, so files saved here can be read back.
        dt.TableName = "InvoiceDictionary"
    End Sub
    Private Sub XMLTreeDisplay(ByVal XMLFileName As Object)

        Try
            TabPage1.Text = "XML szerkezet"
            Cursor = Cursors.WaitCursor

            Dim xmlDoc As New XmlDocument
            ' With no resolver the loader does not fetch external resources referenced by the
            ' file, such as a DTD.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(XMLFileName)
            TreeView1.Nodes.Clear()

            TreeView1.Nodes.Add(New TreeNode(xmlDoc.DocumentElement.Name))
            Dim tNode As New TreeNode
            tNode = TreeView1.Nodes(0)

            ' addTreeNode walks the DOM and folds each leaf's text into its parent's label.
            addTreeNode(xmlDoc.DocumentElement, tNode)
            TreeView1.ExpandAll()

            DataGridView1.DataSource = dt
            ' These widths are set after the assignment above has raised DataSourceChanged, so
            ' they override its 800-pixel width.
            DataGridView1.Columns(0).Width = 400
            DataGridView1.Columns(1).Width = 100

        Catch xmlex As XmlException
            MessageBox.Show(xmlex.Message)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Restores the cursor on both the success path and the error path.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors child nodes recursively, though attributes are not included. A node with no children
    ''' is removed and its OuterXml is appended to its parent's label. For example,
    ''' &lt;Amount&gt;12&lt;/Amount&gt; first yields "Amount" with a "#text" child, and that child
    ''' then collapses into "Amount : 12".
    ''' </summary>
    Private Sub addTreeNode(ByVal xmlNode As XmlNode, ByVal treeNode As TreeNode)
        If xmlNode.HasChildNodes Then

            Dim xNodes As XmlNodeList = xmlNode.ChildNodes

            For x As Integer = 0 To xNodes.Count - 1

                Dim xNode As XmlNode = xmlNode.ChildNodes(x)

                treeNode.Nodes.Add(New TreeNode(xNode.Name))
                ' The node just added is the last one, and that node is the one the recursion may
                ' later remove.
                Dim tNode As TreeNode = treeNode.Nodes(treeNode.Nodes.Count - 1)

                addTreeNode(xNode, tNode)
            Next

        Else

            treeNode.Parent.Text &= " : " + xmlNode.OuterXml.Trim
            treeNode.Remove()

        End If
    End Sub

    ''' <summary>
    ''' Walks up the DOM to the first ancestor named "Invoice" and prepends each name on the way.
    ''' Amount under Header under Invoice gives "Amount", then "Header.Amount", and that path is
    ''' stored once. The Invoice name itself is left out. The node needs such an ancestor, or the
    ''' walk runs past the document to Nothing.
    ''' </summary>
    Public Sub GetParent(ByVal xmlnode As XmlNode)
        If xmlnode.Name = "Invoice" Then
            ' Ordinal, case-sensitive duplicate check done by a linear scan of all rows.
            Dim exists As Boolean = dt.AsEnumerable().Where(Function(x) x.Field(Of String)("QualifyedPath").Equals(nodepath)).Count > 0
            If exists = False Then
                dt.Rows.Add(nodepath, "")
            End If
            nodepath = String.Empty
        Else

            nodepath = xmlnode.Name + IIf(String.IsNullOrEmpty(nodepath), nodepath, "." + nodepath)
            GetParent(xmlnode.ParentNode)
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim dlg As New OpenFileDialog()
        dlg.Title = "Open XML Document"
        dlg.Filter = "XSD fájl (*.xsd)|*.xsd| XML fájl(*.xml)|*.xml"
        dlg.FileName = Application.StartupPath + "\\..\\..\\example.xml"

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' EndsWith ignores case here, so any name not ending in "xml" is opened as a
            ' schema.
            If dlg.FileName.EndsWith("xml", StringComparison.OrdinalIgnoreCase) Then
                XMLTreeDisplay(dlg.FileName)
            Else

                XSDTreeDisplay(dlg.FileName)
            End If
        End If

    End Sub

    Private Sub frmViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 1024
    End Sub

    ''' <summary>
    ''' Prints each restriction based on ENUMTYPE to the console, with its allowed values. It reads
    ''' test.xsd from the current directory. It expects the restriction's grandparent to carry a
    ''' name attribute and every child to carry a value attribute.
    ''' </summary>
    Private Sub ReadXSD()
        Dim xDoc As New XmlDocument()
        xDoc.Load("test.xsd")

        Dim ns As New XmlNamespaceManager(xDoc.NameTable)
        ns.AddNamespace("xsd", "http://www.w3.org/2001/XMLSchema")
        ' XPath cannot match schema elements without a prefix, so the "xsd" prefix registered
        ' above must map to the XMLSchema namespace.
        Dim nodes As XmlNodeList = xDoc.SelectNodes("//xsd:restriction[@base=""ENUMTYPE""]", ns)

        For Each node As XmlNode In nodes
            Console.WriteLine("Element " + node.ParentNode.ParentNode.Attributes.GetNamedItem("name").Value)
            For Each child As XmlNode In node.ChildNodes
                Console.WriteLine("  " + child.Attributes.GetNamedItem("value").Value)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes enumeration facets to the console, but only for simple types whose content is a
    ''' restriction. Lists, unions and complex types write nothing.
    ''' </summary>
    Sub ListEnumerations(ByVal schemaType As XmlSchemaType)

        If TypeOf schemaType Is XmlSchemaSimpleType Then
            Dim simpleType As XmlSchemaSimpleType
            simpleType = schemaType
            If TypeOf (simpleType.Content) Is XmlSchemaSimpleTypeRestriction Then
                Dim restrictions As XmlSchemaSimpleTypeRestriction = _
                  simpleType.Content

                ' Display all the enumerations
                Dim f As XmlSchemaFacet
                For Each f In restrictions.Facets
                    If TypeOf (f) Is XmlSchemaEnumerationFacet Then
                        Dim enumeration As XmlSchemaEnumerationFacet = f
                        Console.WriteLine("Enumeration value is ""{0}""", _
                          enumeration.Value)
                    End If
                Next f
            End If
        End If
    End Sub

    Public Sub XSDTreeDisplay(ByVal XSDFilename As String)
        TabPage1.Text = "XSD szerkezet"
        Dim sc As New XmlSchemaSet
        ' Compile problems go to ValidationCallback as message boxes. Failures to read the file
        ' throw from Add and are caught below.
        AddHandler sc.ValidationEventHandler, AddressOf ValidationCallback
        Try
            sc.Add(Nothing, XSDFilename)
            sc.Compile()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return
        End Try
        ' Checking before Clear keeps the previous tree on screen when compilation did not
        ' complete.
        If Not sc.IsCompiled Then Return

        TreeView1.Nodes.Clear()
        ' For each schema, add a new root node.
        For Each Schema As XmlSchema In sc.Schemas
            ' SourceUri is a string, so it is parsed as a Uri to get a local path. The file-name
            ' label contains ".xsd", which TreeView1_MouseUp uses to recognise these root nodes.
            Dim Source As New Uri(Schema.SourceUri)
            Dim root As New TreeNode(IO.Path.GetFileName(Source.LocalPath))
            TreeView1.Nodes.Add(root)
            TraverseSOM(Schema, root)
        Next


    End Sub

    ''' <summary>
    ''' Warnings and errors each get their own message box, so a schema with many issues shows many
    ''' boxes.
    ''' </summary>
    Private Sub ValidationCallback(ByVal sender As Object, ByVal args As ValidationEventArgs)
        If (args.Severity = XmlSeverityType.Warning) Then
            MessageBox.Show("WARNING: " & args.Message)
        Else
            If (args.Severity = XmlSeverityType.Error) Then
                MessageBox.Show("ERROR: " & args.Message)
            End If
        End If
    End Sub

    Private Function getOptionalFont() As Font
        If optionalFont Is Nothing Then optionalFont = New Font(TreeView1.Font, FontStyle.Regular)
        Return optionalFont
    End Function

    ''' <summary>
    ''' Only global elements are walked. Named types and attributes appear only through the elements
    ''' that use them.
    ''' </summary>
    Private Sub TraverseSOM(ByVal Schema As XmlSchema, ByVal tnode As TreeNode)

        ' Loop through the global elements and add them to the tree.
        For Each e As XmlSchemaElement In Schema.Elements.Values
            ProcessElement(e, tnode)
        Next
        TreeView1.ExpandAll()
    End Sub

    ''' <summary>
    ''' Adds one node for the element. Complex types recurse into their content particle. Simple
    ''' types get their base type, default value and facets in the tooltip. A color left at Nothing
    ''' is Color.Empty, so the node keeps the tree's default color.
    ''' </summary>
    Private Sub ProcessElement(ByVal elem As XmlSchemaElement, ByVal treenode As TreeNode, Optional ByVal color As Color = Nothing)
        ' Check whether the element is a schema-defined type.
        If elem.ElementSchemaType.GetType Is GetType(XmlSchemaComplexType) Then
            Dim Complex As XmlSchemaComplexType = elem.ElementSchemaType
            For Each de As DictionaryEntry In Complex.AttributeUses
            Next
            Dim treeelem As New TreeNode(elem.Name)
            If elem.Annotation IsNot Nothing Then

                ' Tag keeps the documentation text, and the tooltip starts from the same text so
                ' type information can be appended after it.
                treeelem.Tag = getAnnotation(elem.Annotation)
                treeelem.ToolTipText = treeelem.Tag
                
            End If

            ' Optional elements are shown with a regular font
            If elem.MinOccurs = 0 Then
                treeelem.NodeFont = getOptionalFont()
            End If

            If color.IsEmpty = False Then
                treeelem.ForeColor = color
            End If

            ' MaxOccursString is set only when maxOccurs is written in the schema, so even
            ' maxOccurs="1" adds "[]". That suffix then becomes part of the paths iterateNode
            ' stores.
            If elem.MaxOccursString IsNot Nothing Then
                treeelem.Text += "[]"
            End If
            treenode.Nodes.Add(treeelem)

            ' ProcessSchemaObject expands only elements, choices and sequences. Empty content and
            ' other particle kinds add no children.
            ProcessSchemaObject(Complex.ContentTypeParticle, treeelem)
        Else
            ' This is a simple type: show its base type and restrictions in the tooltip
            Dim simple As XmlSchemaSimpleType = elem.ElementSchemaType
            Dim treeelem As New TreeNode(elem.Name)
            If elem.Annotation IsNot Nothing Then
                treeelem.Tag = getAnnotation(elem.Annotation)
                treeelem.ToolTipText = treeelem.Tag
              
            End If

            ' List and union types are not restrictions, so TryCast yields Nothing and the tooltip
            ' holds only the annotation.
            Dim restr As XmlSchemaSimpleTypeRestriction = TryCast(simple.Content, XmlSchemaSimpleTypeRestriction)
            If restr IsNot Nothing Then

                If restr.BaseTypeName.Name = "anySimpleType" Then
                    ' Uses the runtime datatype class name with its "Datatype_" prefix removed, so
                    ' a class named Datatype_X shows as "[X]".
                    treeelem.ToolTipText += "[" + elem.ElementType.GetType().Name.Replace("Datatype_", "") + "]"

                Else
                    treeelem.ToolTipText += "[" + restr.BaseTypeName.Name + "]"
                End If

                ' The default value goes on the same line as the base type. The facet lines from
                ' getRestriction follow the line break.
                If elem.DefaultValue IsNot Nothing Then
                    treeelem.ToolTipText += " : " + elem.DefaultValue + vbCrLf
                Else
                    treeelem.ToolTipText += vbCrLf
                End If
                treeelem.ToolTipText += getRestriction(restr.Facets)
            End If

            ' Optional elements are shown with a regular font
            If elem.MinOccurs = 0 Then
                treeelem.NodeFont = getOptionalFont()
            End If

            If color.IsEmpty = False Then
                treeelem.ForeColor = color
            End If

            If elem.MaxOccursString IsNot Nothing Then
                treeelem.Text += "[]"
            End If
            treenode.Nodes.Add(treeelem)
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on exact runtime type. Only elements receive the color; choices and sequences
    ''' choose their own.
    ''' </summary>
    Private Sub ProcessSchemaObject(ByVal obj As XmlSchemaObject, ByVal treenode As TreeNode, Optional ByVal color As Color = Nothing)
        If obj.GetType Is GetType(XmlSchemaElement) Then
            ProcessElement(obj, treenode, color)
        End If
        If obj.GetType Is GetType(XmlSchemaChoice) Then
            ProcessChoice(obj, treenode)
        End If
        If obj.GetType Is GetType(XmlSchemaSequence) Then
            ProcessSequence(obj, treenode)
        End If
    End Sub

    ''' <summary>
    ''' Direct element items of a choice are drawn in red.
    ''' </summary>
    Private Sub ProcessChoice(ByVal choice As System.Xml.Schema.XmlSchemaChoice, ByVal treenode As TreeNode)
        ' Call the helper routine to process the choice items.
        ProcessItemCollection(choice.Items, treenode, Color.Red)
    End Sub

    ''' <summary>
    ''' Forwards the same color to each item in collection order, so child nodes keep the schema's
    ''' order.
    ''' </summary>
    Private Sub ProcessItemCollection(ByVal objs As XmlSchemaObjectCollection, ByVal treenode As TreeNode, Optional ByVal color As Color = Nothing)
        Dim enumerator As System.Xml.Schema.XmlSchemaObjectEnumerator
        enumerator = objs.GetEnumerator()
        ' Loop through the objects and add them to the treenode.

        Dim obj As XmlSchemaObject
        While (enumerator.MoveNext())
            obj = enumerator.Current
            ProcessSchemaObject(obj, treenode, color)
        End While
    End Sub

    Private Sub ProcessSequence( _
 ByVal sequence As System.Xml.Schema.XmlSchemaSequence, _
 ByVal treenode As TreeNode)
        ' Call the helper routine to process the sequence.
        Dim color As New Color
        ProcessItemCollection(sequence.Items, treenode, color)
    End Sub

    ''' <summary>
    ''' Concatenates the text of every xs:documentation item, one line per markup node. For example,
    ''' two documentation entries "A" and "B" give "A", newline, "B", newline. Other annotation
    ''' items are skipped.
    ''' </summary>
    Private Function getAnnotation(ByVal Annotation As XmlSchemaAnnotation) As String

        Dim ret As String = String.Empty
        Dim enumerator As System.Xml.Schema.XmlSchemaObjectEnumerator
        enumerator = Annotation.Items.GetEnumerator()

        While (enumerator.MoveNext())
            Dim currentDoc As XmlSchemaDocumentation = TryCast(enumerator.Current, XmlSchemaDocumentation)
            If currentDoc Is Nothing Then Continue While
            Dim nodes() As XmlNode = currentDoc.Markup
            For Each node As XmlNode In nodes
                ret += node.InnerText + vbCrLf
            Next
        End While
        Return ret
    End Function

    ''' <summary>
    ''' Enumeration facets add their value on its own line. Other facets add their class name with
    ''' "XmlSchema" and "Facet" removed, so a max-length facet of 10 becomes "MaxLength:10".
    ''' </summary>
    Private Function getRestriction(ByVal facets As XmlSchemaObjectCollection) As String
        Dim ret As String = String.Empty
        Dim enumerator As System.Xml.Schema.XmlSchemaObjectEnumerator
        enumerator = facets.GetEnumerator()
        While (enumerator.MoveNext())
            Dim obj As XmlSchemaObject = enumerator.Current
            If obj.GetType Is GetType(XmlSchemaEnumerationFacet) Then
                ret += CType(obj, XmlSchemaEnumerationFacet).Value + vbCrLf
            Else
                ret += CType(obj, XmlSchemaFacet).GetType.Name.Replace("XmlSchema", "").Replace("Facet", "") + ":"
                ret += CType(obj, XmlSchemaFacet).Value.ToString + vbCrLf
            End If
        End While
        Return ret
    End Function

    ' A recursive procedure for converting an XmlNode to a treenode.
    Private Function ConvertXmlNodeToTreeNode(ByVal xmlNode As System.Xml.XmlNode, ByVal treenodes As System.Windows.Forms.TreeNodeCollection)
        Dim newTreeNode As System.Windows.Forms.TreeNode = treenodes.Add(xmlNode.Name)

        ' Set the display text of the new tree node.
        Select Case xmlNode.NodeType
            ' A VB Case with no statements does not fall through to the next Case, so processing
            ' instructions keep the name given at Add.
            Case XmlNodeType.ProcessingInstruction
            Case XmlNodeType.XmlDeclaration
                newTreeNode.Text = "<?" + xmlNode.Name + " " + xmlNode.Value + "?>"
            Case XmlNodeType.Element
                newTreeNode.Text = "<" + xmlNode.Name + ">"
            Case XmlNodeType.Attribute
                newTreeNode.Text = ("ATTRIBUTE: " + xmlNode.Name)
            ' Text nodes likewise keep the DOM name "#text" as their label.
            Case XmlNodeType.Text
            Case XmlNodeType.CDATA
                newTreeNode.Text = (xmlNode.Value)
            Case XmlNodeType.Comment
                newTreeNode.Text = ("<!--" + xmlNode.Value + "-->")
            Case Else
        End Select

        ' Call the procedure recursively on each attribute.
        If Not (xmlNode.Attributes Is Nothing) Then
            For Each attribute As System.Xml.XmlAttribute In xmlNode.Attributes
                ' Attribute nodes hold their value as child text nodes, so the recursion adds
                ' those values beneath each attribute.
                ConvertXmlNodeToTreeNode(attribute, newTreeNode.Nodes)
            Next
        End If

        ' Call the procedure recursively on each child node.
        For Each childNode As System.Xml.XmlNode In xmlNode.ChildNodes
            ConvertXmlNodeToTreeNode(childNode, newTreeNode.Nodes)
        Next

    End Function

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Asks for confirmation only when the table already has rows.
        If dt.Rows.Count > 0 AndAlso MessageBox.Show("Felülírja a beolvasott szótár adatokat?", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return
        ' Rows are cleared only after a file is chosen, so cancelling keeps the table.
        OpenFileDialog1.Title = "Szótár XML kiválasztása"
        OpenFileDialog1.Filter = "XML fájl(*.xml)|*.xml"
        OpenFileDialog1.FileName = Application.StartupPath + "\ISzotar.xml"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' This check is case-sensitive, unlike the one in ToolStripButton1_Click, so a name
            ' ending in ".XML" is ignored.
            If OpenFileDialog1.FileName.EndsWith("xml") Then
                ' ReadXml adds rows to what is already there, so the table is emptied first to
                ' avoid duplicates.
                dt.Rows.Clear()
                GetSzotarXml(OpenFileDialog1.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads rows into dt using its existing columns. On failure it shows the message and leaves
    ''' the bindings and buttons unchanged.
    ''' </summary>
    Private Sub GetSzotarXml(ByVal filename As String)
        Try
            dt.ReadXml(filename)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return
        End Try
        DataGridView1.DataSource = dt
        ' Changing tabs runs TabControl1_SelectedIndexChanged, which enables ToolStripButton2. The
        ' lines below then disable it again, so it stays off until the tab changes once more.
        TabControl1.SelectedTab = TabPage2
        ToolStripButton1.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton3.Enabled = True
    End Sub


    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The overwrite prompt depends on fixed files under InvoiceDefs in the startup folder, not
        ' on the name chosen below.
        If IO.File.Exists(Application.StartupPath + "\InvoiceDefs\ISzotar.xsd") OrElse IO.File.Exists(Application.StartupPath + "\InvoiceDefs\ISzotar.xml") Then
            If MessageBox.Show("Felülírja a mentett szótár adatokat?", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return
        End If
        SaveFileDialog1.Filter = "XML fájl|*.xml"
        SaveFileDialog1.Title = "Szótár fájl mentése"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The schema goes beside the data file, so "out.xml" also produces "out.xsd".
            dt.WriteXmlSchema(SaveFileDialog1.FileName.ToString.Replace(".xml", ".xsd"), True)
            dt.WriteXml(SaveFileDialog1.FileName, True)
        End If
    End Sub

    ''' <summary>
    ''' Holds the selection from before a right-click moved it.
    ''' </summary>
    Dim m_OldSelectNode As TreeNode
    ''' <summary>
    ''' Right-clicking selects the node under the pointer and shows the menu. The first three menu
    ''' items are hidden for schema file roots and for leaves. Items are addressed by index, so the
    ''' designer's item order matters.
    ''' </summary>
    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        ' 右键菜单
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim curSelNode As TreeNode
            Dim Target As New Point(e.X, e.Y)
            curSelNode = TreeView1.GetNodeAt(Target)
            If Not curSelNode Is Nothing Then
                If curSelNode.Text.ToLower.Contains(".xsd") OrElse curSelNode.GetNodeCount(False) = 0 Then
                    ContextMenuStrip1.Items.Item(0).Visible = False
                    ContextMenuStrip1.Items.Item(1).Visible = False
                    ContextMenuStrip1.Items.Item(2).Visible = False
                Else
                    ContextMenuStrip1.Items.Item(0).Visible = True
                    ContextMenuStrip1.Items.Item(1).Visible = True
                    ContextMenuStrip1.Items.Item(2).Visible = True
                End If
                m_OldSelectNode = TreeView1.SelectedNode
                ' The menu handlers act on SelectedNode, so the selection must move before the
                ' menu opens.
                TreeView1.SelectedNode = curSelNode
                ContextMenuStrip1.Show(TreeView1, Target)
            End If
        End If
    End Sub

    Private Sub NodeMásolásToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeMásolásToolStripMenuItem.Click
        ' Clone copies the whole subtree, so TreeView2 gets an independent copy of the branch.
        Dim n As TreeNode = TreeView1.SelectedNode.Clone
        TreeView2.Nodes.Clear()
        TreeView2.Nodes.Add(n)
        TreeView2.ExpandAll()
    End Sub

    Private Sub SzótárGenerálásToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SzótárGenerálásToolStripMenuItem.Click
        If dt.Rows.Count > 0 AndAlso MessageBox.Show("Felülírja az eddigi szótár adatokat?", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Return
        ' Rows are cleared before the selection check, so with no selected node the table ends up
        ' empty.
        dt.Rows.Clear()

        If TreeView1.SelectedNode Is Nothing Then Return
        nodepath = String.Empty
        iterateNode(TreeView1.SelectedNode)
        DataGridView1.DataSource = dt
        TabControl1.SelectedTab = TabPage2


    End Sub

    ''' <summary>
    ''' Adds one row for each leaf under the node, using the leaf's path from the selected node
    ''' down. With "a.xsd\Invoice\Header\Amount" and Header selected, the dotted path is cut after
    ''' ".Header." minus one, giving "Header.Amount". When the selected node is the top node there
    ''' is no leading dot: IndexOf returns -1, and adding 1 keeps the whole path.
    ''' </summary>
    Private Sub iterateNode(ByVal treeNode As TreeNode)

        If treeNode.GetNodeCount(False) > 0 Then
            For Each n As TreeNode In treeNode.Nodes
                iterateNode(n)
            Next
        Else
            nodepath = treeNode.FullPath.Replace("\", ".")
            nodepath = nodepath.Substring(nodepath.IndexOf("." + TreeView1.SelectedNode.Text + ".") + 1)
            ' Left keeps the characters before " : ", so "Invoice.Header.Amount : 12" is stored
            ' as "Invoice.Header.Amount".
            If nodepath.IndexOf(" : ") > 0 Then nodepath = Strings.Left(nodepath, nodepath.IndexOf(" : "))
            ' Leaves with identical paths, such as repeated XML elements, produce only one row.
            Dim exists As Boolean = dt.AsEnumerable().Where(Function(x) x.Field(Of String)("QualifyedPath").Equals(nodepath)).Count > 0
            If exists = False Then
                dt.Rows.Add(nodepath, "")
            End If
            nodepath = String.Empty

        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabPage1 Then
            ToolStripButton1.Enabled = True
            ToolStripButton2.Enabled = False
            ToolStripButton3.Enabled = False
        End If
        If TabControl1.SelectedTab Is TabPage2 Then
            ToolStripButton1.Enabled = False
            ToolStripButton2.Enabled = True
            If dt.Rows.Count > 0 Then
                ToolStripButton3.Enabled = True
            Else
                ToolStripButton3.Enabled = False
            End If

        End If
        ' These three assignments repeat the branches above and set the final state. Button 1 is
        ' enabled only on TabPage1, button 2 only on TabPage2, and button 3 only on TabPage2 when
        ' rows exist.
        ToolStripButton1.Enabled = TabControl1.SelectedTab Is TabPage1
        ToolStripButton2.Enabled = TabControl1.SelectedTab Is TabPage2
        ToolStripButton3.Enabled = TabControl1.SelectedTab Is TabPage2 AndAlso dt.Rows.Count > 0
    End Sub

    Private Sub DataGridView1_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DataSourceChanged
        ' Runs on every new DataSource assignment, keeping the path column read-only and only
        ' FieldName editable.
        DataGridView1.Columns(0).Width = 800
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(0).ReadOnly = True
        DataGridView1.Columns(1).ReadOnly = False
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MindetÖsszecsukToolStripMenuItem.Click
        ' The Handles clause binds this to the collapse-all menu item, whatever the method is
        ' named.
        TreeView1.CollapseAll()

    End Sub

    Private Sub MindetKinyitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MindetKinyitToolStripMenuItem.Click
        TreeView1.ExpandAll()
    End Sub

    Private Sub KiMindetÖsszecsukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KiválaszottÖsszecsukToolStripMenuItem.Click
        ' SelectedNode has already been set by the right-click in TreeView1_MouseUp.
        TreeView1.SelectedNode.Collapse()
    End Sub

    Private Sub KiválasztottKinyitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KiválasztottKinyitToolStripMenuItem.Click
        TreeView1.SelectedNode.ExpandAll()
    End Sub
End Class
