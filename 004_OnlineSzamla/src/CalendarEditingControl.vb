Imports System.Windows.Forms
''' <summary>
''' The grid hosts this picker as the editor for CalendarCell. The blank state is Custom format with
''' CustomFormat " ", and the first arrow key or any value change leaves it.
''' </summary>
Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl
    Public Sub New()
        valueIsChanged = False
        Me.Format = DateTimePickerFormat.[Short]
    End Sub

    ' Implements the IDataGridViewEditingControl.EditingControlFormattedValue 
    ' property.
    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' A blanked picker (Delete) gives an empty string, so ending the edit keeps the cell empty.
            If Me.Format = DateTimePickerFormat.Custom AndAlso Me.CustomFormat = " " Then Return String.Empty
            Return Me.Value.ToShortDateString()
        End Get
        Set(ByVal value As Object)
            Try
                ' This will throw an exception of the string is 
                ' null, empty, or not in the format of a date.
                Me.Value = DateTime.Parse(CStr(value))
            Catch
                ' In the case of an exception, just use the default
                ' value so we're not left with a null value.
                Me.Value = DateTime.Now
            End Try

        End Set
    End Property

    ' Implements the 
    ' IDataGridViewEditingControl.GetEditingControlFormattedValue method.
    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return EditingControlFormattedValue
    End Function

    ' Implements the 
    ' IDataGridViewEditingControl.ApplyCellStyleToEditingControl method.
    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    ' Implements the IDataGridViewEditingControl.EditingControlRowIndex 
    ' property.
    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.EditingControlWantsInputKey 
    ' method.
    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            ' These keys must stay in the picker, so arrows change date parts instead of moving to
            ' another cell.
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.[End], Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                ' Other keys go to the picker unless the grid asks for them.
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    ' Implements the IDataGridViewEditingControl.PrepareEditingControlForEdit 
    ' method.
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' No preparation needs to be done.
    End Sub

    ' Implements the IDataGridViewEditingControl
    ' .RepositionEditingControlOnValueChange property.
    Public ReadOnly Property RepositionEditingControlOnValueChange() As [Boolean] Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' False means value changes never make the grid resize or move the editor.
            Return False
        End Get
    End Property


    ' Implements the IDataGridViewEditingControl
    ' .EditingControlDataGridView property.
    Private dataGridViewControl As DataGridView
    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property


    ' Implements the IDataGridViewEditingControl
    ' .EditingControlValueChanged property.
    Private valueIsChanged As Boolean
    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property


    ' Implements the IDataGridViewEditingControl
    ' .EditingPanelCursor property.
    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Private rowIndexNum As Integer

    ' Handles the DateTimePicker.ValueChanged event by notifying the 
    ' DataGridView that the value of its in-place editing control has changed.
    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        valueIsChanged = True
        ' Any value change leaves the blank state, so a chosen date becomes visible.
        Format = DateTimePickerFormat.[Short]
        ' Marking the cell dirty makes the grid commit the new value when editing ends.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal eventargs As KeyEventArgs)
        Select Case eventargs.KeyCode
            ' Delete blanks the display and writes Nothing into the cell directly. The formatted
            ' value would otherwise still carry a date.
            Case Keys.Delete
                Format = DateTimePickerFormat.Custom
                CustomFormat = " "
                Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
                Me.EditingControlDataGridView.CurrentCell.Value = Nothing
            Case Keys.Left, Keys.Right
                ' On a blank picker, the first Left or Right shows today's date. Setting Value
                ' raises OnValueChanged when the date differs, which marks the cell dirty.
                If Format = DateTimePickerFormat.Custom Then
                    ' This is the first arrow key press, 
                    ' change the format back to the default format.
                    Format = DateTimePickerFormat.[Short]
                    Value = DateTime.Now
                Else
                    ' The DateTimePicker already has focus, so allow the
                    ' arrow key to be passed to the control. 
                End If

            Case Keys.Down, Keys.Up
                ' Same as Left and Right: the first Up or Down on a blank picker shows today
                ' instead of stepping the hidden date.
                If Format = DateTimePickerFormat.Custom Then
                    ' This is the first arrow key press, 
                    ' change the format back to the default format.
                    Format = DateTimePickerFormat.[Short]
                    Value = DateTime.Now
                Else
                    ' The DateTimePicker already has focus, so allow the
                    ' arrow key to be passed to the control and incremented.

                End If

        End Select
        ' The base call runs for every key, including Delete, so the picker still handles the key
        ' itself.
        MyBase.OnKeyDown(eventargs)
    End Sub

End Class
