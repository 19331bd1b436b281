''' <summary>
''' Segédosztály, mely egy 'String' típusú objektum, osztályba való becsomagolására szolgál, a listaba való felvitelhez/ kiíratáshoz
''' </summary>
''' <remarks></remarks>

Public Class CStringItem
    ''' <summary>
    ''' The wrapped string is exposed as Name so lists can display it. It may be Nothing.
    ''' </summary>
    Public Sub New(ByVal str As String)
        _str = str
    End Sub
    Private _str As String
    Public Property Name() As String
        Get
            Return _str
        End Get
        Set(ByVal value As String)
            _str = value
        End Set
    End Property
End Class
