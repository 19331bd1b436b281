''' <summary>
''' Data class for the API result, mapped by its XmlType attribute to the schema namespace named
''' there. It holds a function code, an error code and a message for XML serialization. Each
''' property reads or writes its own backing field with no checks.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class BasicResultType

    Private funcCodeField As FunctionCodeType

    Private errorCodeField As String

    Private messageField As String

    Public Property funcCode() As FunctionCodeType
        Get
            Return Me.funcCodeField
        End Get
        Set(value As FunctionCodeType)
            Me.funcCodeField = value
        End Set
    End Property

    Public Property errorCode() As String
        Get
            Return Me.errorCodeField
        End Get
        Set(value As String)
            Me.errorCodeField = value
        End Set
    End Property

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(value As String)
            Me.messageField = value
        End Set
    End Property
End Class
