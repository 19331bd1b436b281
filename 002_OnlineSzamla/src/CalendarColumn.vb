''' <summary>
''' Lets a DataGridView column show and edit dates through a DateTimePicker. The column's template
''' is a CalendarCell, and the cell reports CalendarEditingControl as its editor type, so the grid
''' creates that picker and the cell then loads its value into it. An empty cell is shown in the
''' picker by a custom format of a single space, which blanks the display; the cell, the
''' formatted-value method and the Delete key all use that same marker, and any date change switches
''' back to the short format. Edits reach the grid by marking the current cell dirty.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn
    Public Sub New()
        MyBase.New(New CalendarCell())
    End Sub

#Region "Column Properties Override"
    ''' <summary>
    ''' Nothing is accepted; any other template must have a type to which a CalendarCell can be
    ''' assigned, otherwise InvalidCastException is thrown before the base template changes.
    ''' </summary>
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(CalendarCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
#End Region
End Class

Public Class CalendarCell
    Inherits DataGridViewTextBoxCell
    Public Sub New()
        Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The base call runs first so the grid's editing control, created from EditType, is
        ' already in place; the cast relies on that.
        Dim ctl As CalendarEditingControl = DirectCast(DataGridView.EditingControl, CalendarEditingControl)
        ' A null or DBNull value blanks the picker with the single-space custom format instead of
        ' showing a date; otherwise the stored value is converted with CDate.
        If Me.Value Is Nothing OrElse IsDBNull(Me.Value) Then
            ctl.Format = DateTimePickerFormat.Custom
            ctl.CustomFormat = " "
        Else
            ctl.Value = CDate(Me.Value)
        End If
    End Sub
#Region "Properties Override"
    ''' <summary>
    ''' The grid builds its editing control from this type, which is what makes the cast in
    ''' InitializeEditingControl hold.
    ''' </summary>
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(DateTime)
        End Get
    End Property
#End Region
End Class

Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl
    Public Sub New()
        Format = System.Windows.Forms.DateTimePickerFormat.Short
    End Sub

#Region "IDataGridViewEditingControl Members"
    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer
    Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        ' A blanked picker gives an empty string; otherwise this gives a short date string.
        If Me.Format = DateTimePickerFormat.Custom AndAlso Me.CustomFormat = " " Then
            Return String.Empty
        End If
        Return Me.Value.ToShortDateString()
    End Function
    ''' <summary>
    ''' Unlike GetEditingControlFormattedValue, this getter returns a short date even when the
    ''' picker is blanked.
    ''' </summary>
    Public Property EditingControlFormattedValue() As Object Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.Value.ToShortDateString()
        End Get
        Set(value As Object)
            Try
                Me.Value = DateTime.Parse(CStr(value))
            Catch
                ' In the case of an exception, just use the default value so we're not left with a null value.
                Me.Value = DateTime.Now
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Maps the cell style onto the picker: font for the box, fore color for the calendar text and
    ''' back color for the month background.
    ''' </summary>
    Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex() As Integer Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property
    Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.[End], Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return Not dataGridViewWantsInputKey
        End Select
    End Function
    Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' No preparation needs to be done.
    End Sub
    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property
    Public Property EditingControlDataGridView() As System.Windows.Forms.DataGridView Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            dataGridViewControl = value
        End Set
    End Property
    Public Property EditingControlValueChanged() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property
    Public ReadOnly Property EditingPanelCursor() As Cursor Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property
#End Region

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        valueIsChanged = True
        ' Restoring the short format un-blanks a picker that Delete or an empty cell set to the
        ' single-space format, and marking the cell dirty makes the grid treat the edit as
        ' pending.
        Me.Format = System.Windows.Forms.DateTimePickerFormat.Short
        EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal eventargs As KeyEventArgs)
        Select Case eventargs.KeyCode
            Case Keys.Delete
                ' Sets the value of the cell to be blank
                Format = DateTimePickerFormat.Custom
                CustomFormat = " "
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
                EditingControlDataGridView.CurrentCell.Value = Nothing
            Case Keys.Up
                ' In the case of an empty cell the day will be displayed 
                ' when the user presses the up arrow key.
                If Format = DateTimePickerFormat.Custom Then
                    Format = DateTimePickerFormat.Short
                    Value = DateTime.Now
                    Exit Select
                End If
            Case Keys.Down
                ' In the case of an empty cell the day will be displayed 
                ' when the user presses the down arrow key.
                If Format = DateTimePickerFormat.Custom Then
                    Format = DateTimePickerFormat.Short
                    Value = DateTime.Now
                End If
        End Select
        MyBase.OnKeyDown(eventargs)
    End Sub
End Class
