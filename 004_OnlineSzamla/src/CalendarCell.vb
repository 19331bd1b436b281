Imports System.Windows.Forms

Public Class CalendarCell
    Inherits DataGridViewTextBoxCell
    ''' <summary>
    ''' Format "d" shows the current culture's short date, matching the editing control's Short
    ''' format.
    ''' </summary>
    Public Sub New()
        ' Use the short date format.
        Me.Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Set the value of the editing control to the current cell value.
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' This cast holds because EditType makes the grid create a CalendarEditingControl as the
        ' editor.
        Dim ctl As CalendarEditingControl = DirectCast(DataGridView.EditingControl, CalendarEditingControl)
        ' Use the default row value when Value property is null.
        If Me.Value Is Nothing OrElse IsDBNull(Me.Value) Then
            ' A DateTimePicker always holds some date. An empty cell is therefore shown blank with
            ' a single-space custom format instead.
            ctl.Format = DateTimePickerFormat.Custom
            ctl.CustomFormat = " "
        Else
            ctl.Value = CType(Me.Value, DateTime)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' Return the type of the editing contol that CalendarCell uses.
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Return the type of the value that CalendarCell contains.
            Return GetType([DateTime])
        End Get
    End Property

End Class
