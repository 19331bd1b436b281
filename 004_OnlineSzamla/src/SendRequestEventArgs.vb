''' <summary>
''' Carries one request's target uri and XML payload, plus the response text or error response text,
''' between the code that sends the request and its event handlers. Each of the four public
''' properties is a plain get and set over its own private field, with no validation or defaults.
''' </summary>
Public Class SendRequestEventArgs
    Inherits System.EventArgs

    Private _uri As String
    Private _xmldata As String
    Private _response As String
    Private _errorresponse As String
    Private _ex As Exception
    Private _wex As Net.WebException

    Public Sub New()

    End Sub

    Public Property response As String
        Get
            Return _response
        End Get
        Set(value As String)
            _response = value
        End Set
    End Property
    Public Property errorresponse As String
        Get
            Return _errorresponse
        End Get
        Set(value As String)
            _errorresponse = value
        End Set
    End Property
    Public Property uri As String
        Get
            Return _uri
        End Get
        Set(value As String)
            _uri = value
        End Set
    End Property

    Public Property xmldata As String
        Get
            Return _xmldata
        End Get
        Set(value As String)
            _xmldata = value
        End Set
    End Property

End Class
