' Implements a dialog in which the user builds a list of query conditions in a grid and hands them
' back to the caller. Setparams fills the condition catalogue according to the radio buttons,
' binds it to ComboBox1 and seeds the grid with rows for the catalogue's default conditions.
' Committing a choice in the combo or pressing Button1 adds one row, and Button2 removes a
' non-default row. Button3 copies each row's answer into the matching Param, collects the Params
' in RetParams and closes with OK. Rows are tied to catalogue entries only by the displayed Name
' text, so names must be unique within each set.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Linq
Imports System.Windows.Forms

Public Class frmQueryParams
    ''' <summary>
    ''' Current condition catalogue. Setparams rebuilds it, and Button3 writes the answers into its
    ''' items.
    ''' </summary>
    Private params As New List(Of Param)
    ''' <summary>
    ''' Filled by Button3 with the same Param instances that params holds, in grid row order.
    ''' </summary>
    Private retparamsfield As New List(Of Param)
    Public ReadOnly Property RetParams() As List(Of Param)
        Get
            Return retparamsfield
        End Get
    End Property
    ''' <summary>
    ''' True when RadioButton1 is checked. Setparams picks the detailed set when RadioButton2 is
    ''' checked and the three-item set otherwise.
    ''' </summary>
    Public ReadOnly Property simpleQuery() As Boolean
        Get
            Return Me.RadioButton1.Checked
        End Get
    End Property


    Private Sub frmQueryParams_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Setparams()
    End Sub

    ''' <summary>
    ''' Rebuilds the catalogue for the chosen mode, rebinds the combo and resets the grid. Both the
    ''' form load and every radio button switch call it.
    ''' </summary>
    Private Sub Setparams()
        params.Clear()

        ' Detailed set. The page number and the issue date range are defaults and always shown.
        ' The other conditions are optional. SimpleType names the schema type whose values a Combo
        ' cell lists.
        If RadioButton2.Checked Then
            params.Add(New Param With {.Name = "A lekérdezett lap száma", .Type = Emuns.AnswerType.Text, .XMLname = "page", .Default = True, .Value = 1})
            params.Add(New Param With {.Name = "Számlakiállítás intervallum kezdete", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceIssueDateFrom", .Default = True})
            params.Add(New Param With {.Name = "Számlakiállítás intervallum vége", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceIssueDateTo", .Default = True})
            params.Add(New Param With {.Name = "A vevő adószáma (törzsszám)", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.customerTaxNumber", .SimpleType = "TaxpayerIdType"})
            params.Add(New Param With {.Name = "A számla típusa", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.invoiceCategory", .SimpleType = "data:InvoiceCategoryType"})
            params.Add(New Param With {.Name = "A fizetés módja", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.paymentMethod", .SimpleType = "data:PaymentMethodType"})
            params.Add(New Param With {.Name = "A számla megjelenési formája", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.invoiceAppearance", .SimpleType = "data:InvoiceAppearanceType"})
            params.Add(New Param With {.Name = "Az adatszolgáltatás forrása", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.source", .SimpleType = "SourceType"})
            params.Add(New Param With {.Name = "A számlateljesítés intervallum kezdete", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceDeliveryGreaterThan"})
            params.Add(New Param With {.Name = "A számlateljesítés intervallum vége", .Type = Emuns.AnswerType.Calendar, .XMLname = "queryParams.invoiceDeliveryLessThan"})
            params.Add(New Param With {.Name = "A számla pénzneme", .Type = Emuns.AnswerType.Combo, .XMLname = "queryParams.currency", .SimpleType = "data:CurrencyType"})
            params.Add(New Param With {.Name = "Számla nettó összege nagyobb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceNetAmountGreaterThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "Számla nettó összege kisebb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceNetAmountLessThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "A számla forint alapú ÁFA összege nagyobb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceVatAmountHUFGreaterThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "A számla forint alapú ÁFA összege kisebb, mint", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.invoiceVatAmountHUFLessThan", .SimpleType = "data:MonetaryType"})
            params.Add(New Param With {.Name = "A számla adatszolgáltatás tranzakció azonosítója", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.transactionParams.transactionId", .SimpleType = "EntityIdType"})
            params.Add(New Param With {.Name = "A számla adatszolgáltatás tranzakciójának indexe", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.transactionParams.index", .SimpleType = "IndexType"})
            params.Add(New Param With {.Name = "A számla adatszolgáltatás tranzakciós művelete", .Type = Emuns.AnswerType.Text, .XMLname = "queryParams.transactionParams.operation", .SimpleType = "OperationType"})
        Else
            ' Lookup by a single invoice number. All three conditions are defaults, so the grid
            ' starts with all of them.
            params.Add(New Param With {.Name = "A lekérdezett lap száma", .Type = Emuns.AnswerType.Text, .XMLname = "page", .Default = True, .Value = 1})
            params.Add(New Param With {.Name = "A lekérdezett számla sorszáma", .Type = Emuns.AnswerType.Text, .XMLname = "invoiceQuery.invoiceNumber", .SimpleType = "data:SimpleText50NotBlankType", .Default = True})
            params.Add(New Param With {.Name = "A számla összes módosításának kérése", .Type = Emuns.AnswerType.YesNo, .XMLname = "invoiceQuery.requestAllModification", .Default = True})
        End If

        ' Unbinding first lets Items be cleared, which a data-bound combo refuses to do. It also
        ' makes reassigning the same list object take effect.
        ComboBox1.DataSource = Nothing
        ComboBox1.Items.Clear()
        ComboBox1.DataSource = params
        ComboBox1.DisplayMember = "Name"
        ComboBox1.ValueMember = "XMLname"
        ' Selects the page entry through ValueMember, which matches on XMLname.
        ComboBox1.SelectedValue = "page"


        ' Any added rows and typed answers are discarded on a mode switch, and only the Default
        ' conditions return.
        DataGridView1.Rows.Clear()
        For Each item As Param In params
            If item.Default Then
                AddRow(item.Name, item.Type, item.Value, item.SimpleType)
            End If
        Next
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when RadioButton1 is both checked and unchecked, so switching to either
    ''' mode rebuilds the lists.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Setparams()
    End Sub

    ''' <summary>
    ''' The question text is the Param Name, which Button1, Button2 and Button3 use to find the
    ''' matching catalogue entry.
    ''' </summary>
    Private Function CreateQuestionCell(ByVal question As String) As DataGridViewCell
        Dim result As New DataGridViewTextBoxCell()
        result.ValueType = GetType(String)
        result.Value = question
        Return result
    End Function
    ''' <summary>
    ''' Chooses the answer cell's kind from answerType. answerValue is used only by text cells, and
    ''' simpleType only by Combo cells.
    ''' </summary>
    Private Function CreateAnswerCell(ByVal answerType As Emuns.AnswerType, ByVal answerValue As Object, ByVal simpleType As String) As DataGridViewCell
        Dim result As DataGridViewCell

        Select Case answerType
            Case Emuns.AnswerType.YesNo
                Dim check As New DataGridViewCheckBoxCell()
                With check
                    .ValueType = GetType(Boolean)
                    ' Starts unchecked whatever answerValue is passed in.
                    .Value = False
                End With
                result = check

            Case Emuns.AnswerType.LoadFile
                Dim buttonCell As New DataGridViewButtonCell()
                With buttonCell
                    .ValueType = GetType(String)
                    .Value = "Load!"
                End With
                result = buttonCell

            Case Emuns.AnswerType.Combo
                result = New DataGridViewComboBoxCell()
                ' The values of the condition's simple type: the names of its enum, or the ISO 4217
                ' codes for data:CurrencyType, which has no enum.
                Dim valueType As Type = GetType(SourceType).Assembly.GetType(GetType(SourceType).Namespace & "." & simpleType.Substring(simpleType.IndexOf(":") + 1))
                ' For example, "data:PaymentMethodType" has its colon at index 4, so Substring(5)
                ' yields "PaymentMethodType", which is looked up in SourceType's namespace and
                ' assembly. A name without a colon gives IndexOf -1 and is kept whole. GetType
                ' returns Nothing when no such type exists.
                If valueType IsNot Nothing Then
                    CType(result, DataGridViewComboBoxCell).Items.AddRange([Enum].GetNames(valueType))
                Else
                    ' Takes the currency of every specific culture's region, removes duplicates
                    ' and sorts the codes alphabetically.
                    CType(result, DataGridViewComboBoxCell).Items.AddRange(Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.SpecificCultures).Select(Function(culture) New Globalization.RegionInfo(culture.Name).ISOCurrencySymbol).Distinct().OrderBy(Function(code) code).ToArray())
                End If
            ' Starts at the current date and time, not at answerValue.
            Case Emuns.AnswerType.Calendar
                Dim calendar As New CalendarCell
                With calendar
                    .ValueType = GetType(DateTime)
                    .Value = DateTime.Now
                End With
                result = calendar

            ' Handles Text and any other answer type. A missing value becomes an empty string,
            ' while the page condition's default of 1 is shown as given.
            Case Else
                If answerValue Is Nothing Then answerValue = ""
                Dim textCell As New DataGridViewTextBoxCell()
                With textCell
                    .ValueType = GetType(String)
                    .Value = answerValue
                End With
                result = textCell

        End Select
        Return result
    End Function

    ''' <summary>
    ''' Copies each element into a string list. Every element must be a String, as the result of
    ''' [Enum].GetNames is, or the loop's cast fails.
    ''' </summary>
    Private Function Enum2StringArray(ByVal EnumArray As Array) As List(Of String)
        Dim retList As New List(Of String)
        For Each str As String In EnumArray
            retList.Add(str)
        Next
        Return retList
    End Function

    ''' <summary>
    ''' Adds the question cell and then the answer cell, so they fill the grid's first two columns
    ''' in that order.
    ''' </summary>
    Private Sub AddRow(ByVal question As String, ByVal answerType As Emuns.AnswerType, ByVal answerValue As Object, ByVal simpleType As String)
        Dim row As New DataGridViewRow()
        row.Cells.Add(CreateQuestionCell(question))
        row.Cells.Add(CreateAnswerCell(answerType, answerValue, simpleType))

        Me.DataGridView1.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Also handles SelectionChangeCommitted, so picking from the list adds the row immediately. If
    ''' a row with the same name already exists, nothing is added, so each condition appears at most
    ''' once.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, ComboBox1.SelectionChangeCommitted
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.Cells("feltetel").Value.ToString = CType(ComboBox1.SelectedItem, Param).Name Then
                Return
            End If
        Next
        AddRow(CType(ComboBox1.SelectedItem, Param).Name, CType(ComboBox1.SelectedItem, Param).Type, CType(ComboBox1.SelectedItem, Param).Value, CType(ComboBox1.SelectedItem, Param).SimpleType)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Acts only on the first selected row. Default conditions are never removed, so the
        ' required ones stay in the grid.
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim curParam As Param = params.Find(Function(p As Param) p.Name = DataGridView1.SelectedRows(0).Cells("feltetel").Value.ToString)
            If Not curParam.Default Then
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Each row's answer is written back into its Param by name. The value is whatever the cell
        ' holds: a Boolean, a DateTime, text or the chosen combo item. The Param is then appended
        ' to RetParams in grid order.
        For Each row As DataGridViewRow In DataGridView1.Rows
            Dim index As Integer = params.FindIndex(Function(p As Param) p.Name = row.Cells("feltetel").Value.ToString)
            params(index).Value = row.Cells("ertek").Value
            RetParams.Add(params(index))
        Next
        ' Setting DialogResult closes the modal dialog and reports OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Closes without touching RetParams or the Param values.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
