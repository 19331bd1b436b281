''' <summary>
''' Declares the frmSetProperty form class with an empty body and no members.
''' </summary>
Public Class frmSetProperty
End Class
