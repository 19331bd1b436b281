Imports System.ComponentModel
Imports System.Collections 

''' <summary>
''' As a type converter, this makes an object expandable in a property grid and lists its child
''' properties by PropertyOrderAttribute order instead of the default ordering.
''' </summary>
Public Class PropertySorter 
   Inherits ExpandableObjectConverter 

   Public Sub New() 
   End Sub 

   Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean 
      Return True 
   End Function 

   Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As Attribute()) As PropertyDescriptorCollection 
      Dim pdc As PropertyDescriptorCollection
      pdc = TypeDescriptor.GetProperties(value, attributes)
      Dim orderedProperties As New ArrayList()
      For Each pd As PropertyDescriptor In pdc
         ' Properties without the attribute get order 0, so they come before positively ordered
         ' ones and are sorted by name among themselves.
         Dim attr As Attribute = pd.Attributes(GetType(PropertyOrderAttribute))
         If attr IsNot Nothing Then
            Dim poa As PropertyOrderAttribute = CType(attr, PropertyOrderAttribute)
            orderedProperties.Add(New PropertyOrderPair(pd.Name, poa.Order))
         Else
            orderedProperties.Add(New PropertyOrderPair(pd.Name, 0))
         End If
      Next
      ' Example: B with order 2, unattributed A and C with order 1 sort to A(0), C(1), B(2).
      orderedProperties.Sort()
      Dim propertyNames As New ArrayList
      For Each perchange As PropertyOrderPair In orderedProperties
         propertyNames.Add(perchange.Name)
      Next
      ' Sorting the collection by this name array lists the properties in exactly that sequence.
      Return pdc.Sort(CType(propertyNames.ToArray(GetType(String)), String()))
   End Function 
End Class 

Public Class PropertyOrderPair 
   Implements IComparable 
   Private _order As Integer 
   Private _name As String 
   Public ReadOnly Property Name() As String 
      Get 
         Return _name 
      End Get 
   End Property 
   Public Sub New(ByVal name As String, ByVal order As Integer) 
      _order = order 
      _name = name 
   End Sub 
   ''' <summary>
   ''' Lower order sorts first, and equal orders fall back to culture-sensitive String.Compare on
   ''' the names; the cast throws if obj is not a PropertyOrderPair.
   ''' </summary>
   Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo 
      Dim peceedingOrder As Integer 
      Dim ip As PropertyOrderPair = CType(obj, PropertyOrderPair)
      peceedingOrder = ip._order 
      If peceedingOrder = _order Then
         Dim peceedingName As String = ip._name 
         Return [String].Compare(Me._name, peceedingName) 
      Else If peceedingOrder > _order Then 
         Return -1 
      Else 
         Return 1 
      End If 
   End Function 
End Class 
