
''' <summary>
''' Holds one parameter's names, answer type and value; Default starts False, Value Nothing.
''' </summary>
Public Class Param
    Public Property Name As String
    Public Property Type As Emuns.AnswerType
    Public Property XMLname As String
    Public Property SimpleType As String
    Public Property [Default] As Boolean = False
    Public Property Value As Object = Nothing
End Class
