''' <summary>
''' Enum kept out of exported schemas by IncludeInSchema False; its members serialize under their
''' exact names.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data", IncludeInSchema:=False)> _
Public Enum ItemChoiceType

    productCodeOwnValue

    productCodeValue
End Enum
