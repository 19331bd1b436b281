''' <summary>
''' Válasz típus - Combo, Fájl, szöveg, igen/nem
''' </summary>
''' <remarks></remarks>
Public Class Emuns
    ''' <summary>
    ''' Member order fixes the underlying values: Text is 0 and Calendar is 4.
    ''' </summary>
    Public Enum AnswerType
        Text
        YesNo
        LoadFile
        Combo
        Calendar
    End Enum
End Class
