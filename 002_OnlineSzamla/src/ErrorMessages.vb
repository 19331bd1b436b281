'''<summary>
'''Hiba válasz
'''</summary>
Public Class ErrorMessages
    Inherits BasicResultType

    ''' <summary>
    ''' The four validation fields are plain storage: unlike the inherited properties, their setters
    ''' raise no PropertyChanged event, so bound views are not told when they change.
    ''' </summary>
    Private _validationResultCode As BusinessResultCodeType
    Private _validationResult As String
    Private _validationMessage As String
    Private _validationErrorCode As String

    Public Property validationResultCode() As BusinessResultCodeType
        Get
            Return _validationResultCode
        End Get
        Set(ByVal value As BusinessResultCodeType)
            _validationResultCode = value
        End Set
    End Property

    Public Property validationResult() As String
        Get
            Return _validationResult
        End Get
        Set(ByVal value As String)
            _validationResult = value
        End Set
    End Property

    Public Property validationMessage() As String
        Get
            Return _validationMessage
        End Get
        Set(ByVal value As String)
            _validationMessage = value
        End Set
    End Property

    Public Property validationErrorCode() As String
        Get
            Return _validationErrorCode
        End Get
        Set(ByVal value As String)
            _validationErrorCode = value
        End Set
    End Property

    ''' <summary>
    ''' The empty constructor leaves validationResultCode at its enum default and the three strings
    ''' at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
