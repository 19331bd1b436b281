''' <summary>
''' Function result codes OK and ERROR; ERROR is bracketed because Error is a Visual Basic keyword.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum FunctionCodeType

    OK

    [ERROR]
End Enum
