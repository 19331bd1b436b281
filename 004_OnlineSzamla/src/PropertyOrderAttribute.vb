''' <summary>
''' Attribute for properties only; it stores an integer order given at construction and exposes it
''' read-only.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class PropertyOrderAttribute
    Inherits System.Attribute

    Private _order As Integer

    Public Sub New(ByVal order As Integer)
        _order = order
    End Sub

    Public ReadOnly Property Order() As Integer
        Get
            Return _order
        End Get
    End Property
End Class
