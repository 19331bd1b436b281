''' <summary>
''' Operation codes in the api namespace, serialized as member names CREATE through ANNUL.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum OperationType

    CREATE

    MODIFY

    STORNO

    ANNUL
End Enum
