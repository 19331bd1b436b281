''' <summary>
''' Tags a property with an integer order, fixed at construction and read back through Order.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public Class PropertyOrderAttribute
    Inherits Attribute
    Public Sub New(ByVal order As Int32)
        _order = order
    End Sub

    Private _order As Int32
    Public ReadOnly Property Order() As Int32
        Get
            Return _order
        End Get
    End Property
End Class 
