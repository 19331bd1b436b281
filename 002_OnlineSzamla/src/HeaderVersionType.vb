''' <summary>
''' Header version enum whose only member, Item10, serializes as the text 1.0 through
''' XmlEnumAttribute.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum HeaderVersionType
    <System.Xml.Serialization.XmlEnumAttribute("1.0")> _
    Item10
End Enum
