''' <summary>
''' Lets the user assemble query conditions for an invoice query in one of two modes picked by radio
''' buttons, and hands the chosen conditions back to the caller. Setparams rebuilds the condition
''' catalog for the current mode, binds it to ComboBox1 and seeds the grid with the catalog's
''' default rows. The user then adds conditions from the combo or removes non-default rows. OK
''' copies each grid row's answer into the matching Param and collects it in RetParams. Grid rows
''' are tied to catalog entries only through the display Name text in the "feltetel" column, so
''' names must be distinct within a mode.
''' </summary>
Public Class frmQueryParams

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Catalog for the current mode, rebuilt by Setparams; ComboBox1 is bound to this list, and the
    ''' OK handler writes answers into its items.
    ''' </summary>
    Private params As New List(Of Param)
    ''' <summary>
    ''' Filled only by the OK handler, in grid row order, and exposed through RetParams.
    ''' </summary>
    Private retparamsfield As New List(Of Param)


    Public ReadOnly Property RetParams() As List(Of Param)
        Get
            Return retparamsfield
        End Get
    End Property


    ''' <summary>
    ''' Builds the first catalog from whichever radio button is checked when the form opens.
    ''' </summary>
    Private Sub frmQueryParams_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Setparams()
    End Sub

    Private Sub Setparams()
        ' Cleared so that switching modes replaces the catalog instead of appending to it.
        params.Clear()

        ' RadioButton2 gives the filter conditions under queryParams; otherwise (RadioButton1) the
        ' lookup by invoice number under invoiceQuery. Default = True marks rows placed in the
        ' grid at start, which Button2 will not remove.
        If RadioButton2.Checked Then
            ' Page is a text row, so its Value of 1 becomes the initial cell text; Calendar rows
            ' ignore Value and start at the current time.
            params.Add(New Param With {.Name = "A lekérdezett lap száma", .Type = Emuns.AnswerType.Text, .XMLname = "page", .Default = True, .Value = 1})
            params.Add(New Param With {.Name = "Számlakiállítás intervallum kezdete", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceIssueDateFrom", .Default = True})
            params.Add(New Param With {.Name = "Számlakiállítás intervallum vége", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceIssueDateTo", .Default = True})
            ' CreateAnswerCell reads SimpleType only for Combo rows, so on text rows it is just
            ' carried along.
            params.Add(New Param With {.Name = "A vevő adószáma (törzsszám)", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.customerTaxNumber", .SimpleType = "TaxpayerIdType"})
            ' For Combo rows the part after "data:" names the enum whose member names fill the
            ' drop-down, here InvoiceCategoryType.
            params.Add(New Param With {.Name = "A számla típusa", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.invoiceCategory", .SimpleType = "data:InvoiceCategoryType"})
            params.Add(New Param With {.Name = "A fizetés módja", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.paymentMethod", .SimpleType = "data:PaymentMethodType"})
            params.Add(New Param With {.Name = "A számla megjelenési formája", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.invoiceAppearance", .SimpleType = "data:InvoiceAppearanceType"})
            params.Add(New Param With {.Name = "Az adatszolgáltatás forrása", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.source", .SimpleType = "SourceType"})
            params.Add(New Param With {.Name = "A számlateljesítés intervallum kezdete", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceDeliveryGreaterThan"})
            params.Add(New Param With {.Name = "A számlateljesítés intervallum vége", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceDeliveryLessThan"})
            ' CurrencyType resolves to no enum, so this row's drop-down falls back to currency
            ' codes.
            params.Add(New Param With {.Name = "A számla pénzneme", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.currency", .SimpleType = "data:CurrencyType"})
            params.Add(New Param With {.Name = "Számla nettó összege nagyobb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceNetAmountGreaterThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "Számla nettó összege kisebb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceNetAmountLessThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "A számla forint alapú ÁFA összege nagyobb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceVatAmountHUFGreaterThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "A számla forint alapú ÁFA összege kisebb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceVatAmountHUFLessThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "A számla adatszolgáltatás tranzakció azonosítója", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.transactionParams.transactionId", .SimpleType = "EntityIdType"})
            params.Add(New Param With {.Name = "A számla adatszolgáltatás tranzakciójának indexe", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.transactionParams.index", .SimpleType = "IndexType"})
            params.Add(New Param With {.Name = "A számla adatszolgáltatás tranzakciós művelete", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.transactionParams.operation", .SimpleType = "OperationType"})
        Else
            params.Add(New Param With {.Name = "A lekérdezett lap száma", .Type = Emuns.AnswerType.Text, .XMLname = "page", .Default = True, .Value = 1})
            params.Add(New Param With {.Name = "A lekérdezett számla sorszáma", .Type = Emuns.AnswerType.Text, .XMLname = "invoiceQuery.invoiceNumber", .SimpleType = "data:SimpleText50NotBlankType", .Default = True})
            params.Add(New Param With {.Name = "A számla összes módosításának kérése", .Type = Emuns.AnswerType.YesNo, .XMLname = "invoiceQuery.requestAllModification", .Default = True})
        End If

        ' DataSource is cleared first because a bound ComboBox does not allow Items.Clear, and
        ' rebinding from Nothing makes the combo pick up the rebuilt list.
        ComboBox1.DataSource = Nothing
        ComboBox1.Items.Clear()
        ComboBox1.DataSource = params
        ComboBox1.DisplayMember = "Name"
        ComboBox1.ValueMember = "XMLname"
        ' Page exists in both modes, so it is always a valid initial selection.
        ComboBox1.SelectedValue = "page"

        ' Removes rows left from the previous mode before seeding.
        DataGridView1.Rows.Clear()
        Dim elem As Param

        For Each elem In params
            If Not elem.Default Then Continue For
            AddRow(elem.Name, elem.Type, elem.Value, elem.SimpleType)
        Next

    End Sub

    ''' <summary>
    ''' Toggling the radio pair always changes RadioButton1, so this one handler covers both
    ''' directions.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Setparams()
    End Sub

    ''' <summary>
    ''' True in the invoice-number lookup mode.
    ''' </summary>
    Public ReadOnly Property simpleQuery() As Boolean
        Get
            Return RadioButton1.Checked
        End Get
    End Property


    Private Function CreateQuestionCell(ByVal question As String) As DataGridViewCell
        Dim res As New DataGridViewTextBoxCell()
        res.ValueType = GetType(String)
        res.Value = question
        Return res
    End Function

    ''' <summary>
    ''' YesNo starts unchecked, LoadFile shows a "Load!" button, Calendar starts at the current
    ''' time, and only text cells take answerValue.
    ''' </summary>
    Private Function CreateAnswerCell(ByVal answerType As Emuns.AnswerType, ByVal answerValue As Object, ByVal simpleType As String) As DataGridViewCell
        Dim res As DataGridViewCell = Nothing
        Select Case answerType
            Case OnlineSzamla.Emuns.AnswerType.YesNo
                Dim checkBoxCell As New DataGridViewCheckBoxCell()
                checkBoxCell.ValueType = GetType(Boolean)
                checkBoxCell.Value = False
                Return checkBoxCell
            Case OnlineSzamla.Emuns.AnswerType.LoadFile
                Dim buttonCell As New DataGridViewButtonCell()
                buttonCell.ValueType = GetType(String)
                buttonCell.Value = "Load!"
                Return buttonCell
            Case OnlineSzamla.Emuns.AnswerType.Combo
                res = New DataGridViewComboBoxCell()
                ' The values of the condition's simple type: the names of its enum, or the ISO 4217
                ' codes for data:CurrencyType, which has no enum.
                Dim valueType As Type = GetType(SourceType).Assembly.GetType(GetType(SourceType).Namespace & "." & simpleType.Substring(simpleType.IndexOf(":") + 1))
                If valueType IsNot Nothing Then
                    CType(res, DataGridViewComboBoxCell).Items.AddRange(System.Enum.GetNames(valueType))
                Else
                    ' Each specific culture's RegionInfo yields its ISO currency code; Distinct
                    ' and OrderBy turn these into a sorted list with each code once.
                    CType(res, DataGridViewComboBoxCell).Items.AddRange(Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures).Select(Function(culture) New Globalization.RegionInfo(culture.Name).ISOCurrencySymbol).Distinct().OrderBy(Function(code) code).ToArray())
                End If
            Case OnlineSzamla.Emuns.AnswerType.Calendar
                Dim calendaCell As New CalendarCell()
                calendaCell.ValueType = GetType(DateTime)
                calendaCell.Value = DateTime.Now

                Return calendaCell
            Case Else
                ' Nothing becomes "" so the text cell always holds a String.
                If answerValue Is Nothing Then answerValue = ""
                Dim textCell As New DataGridViewTextBoxCell()
                textCell.ValueType = GetType(String)
                textCell.Value = answerValue
                res = textCell
        End Select
        Return res
    End Function

    Private Function Enum2StringArray(ByVal EnumArray As Array) As List(Of String)
        Dim res As New List(Of String)()
        ' The String loop variable converts each array element as it is read.
        For Each elem As String In EnumArray
            res.Add(elem)
        Next
        Return res
    End Function

    ''' <summary>
    ''' Question and answer cells are added in that order, so they fill the "feltetel" and "ertek"
    ''' columns by position.
    ''' </summary>
    Private Sub AddRow(ByVal question As String, ByVal answerType As Emuns.AnswerType, ByVal answerValue As Object, ByVal simpleType As String)
        Dim newRow As New DataGridViewRow()
        newRow.Cells.Add(CreateQuestionCell(question))
        newRow.Cells.Add(CreateAnswerCell(answerType, answerValue, simpleType))

        DataGridView1.Rows.Add(newRow)
    End Sub

    ''' <summary>
    ''' Also handles the combo's commit, so choosing a condition adds it at once; a condition whose
    ''' Name already appears in the grid is not added again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, ComboBox1.SelectionChangeCommitted
        ' add
        Dim gridRow As DataGridViewRow
        For Each gridRow In DataGridView1.Rows
            If gridRow.Cells("feltetel").Value.ToString() = CType(ComboBox1.SelectedItem, Param).Name Then Exit Sub
        Next
        AddRow(CType(ComboBox1.SelectedItem, Param).Name, CType(ComboBox1.SelectedItem, Param).Type, CType(ComboBox1.SelectedItem, Param).Value, CType(ComboBox1.SelectedItem, Param).SimpleType)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If DataGridView1.SelectedRows.Count <= 0 Then Exit Sub
        ' The catalog entry is found by the Name text in the first selected row.
        Dim act As Param = params.Find(Function(p As Param) p.Name = DataGridView1.SelectedRows.Item(0).Cells("feltetel").Value.ToString())
        If act.Default Then Exit Sub
        DataGridView1.Rows.Remove(DataGridView1.SelectedRows.Item(0))
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' ok

        Dim gridRow As DataGridViewRow
        ' Each row's answer from "ertek" is stored on its catalog Param, which is then appended to
        ' RetParams.
        For Each gridRow In DataGridView1.Rows
            Dim index As Integer = params.FindIndex(Function(p As Param) p.Name = gridRow.Cells("feltetel").Value.ToString)
            params(index).Value = gridRow.Cells("ertek").Value

            RetParams.Add(params(index))
        Next
        ' Setting DialogResult closes the modal form and returns OK to the caller.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Closes the form with Cancel and leaves RetParams unchanged.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
