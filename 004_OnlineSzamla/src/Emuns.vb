''' <summary>
''' Wraps the AnswerType enum, which numbers answer input kinds zero to four.
''' </summary>
Public Class Emuns

    Public Enum AnswerType
        Text = 0
        YesNo = 1
        LoadFile = 2
        Combo = 3
        Calendar = 4
    End Enum

End Class
