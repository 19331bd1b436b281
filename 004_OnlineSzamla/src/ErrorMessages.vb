''' <summary>
''' Extends BasicResultType with auto-properties for a validation result code, result text, message
''' and error code.
''' </summary>
Public Class ErrorMessages
    Inherits BasicResultType


    Public Property validationResultCode() As BusinessResultCodeType

    Public Property validationResult() As String
    Public Property validationMessage() As String
    Public Property validationErrorCode() As String
End Class
