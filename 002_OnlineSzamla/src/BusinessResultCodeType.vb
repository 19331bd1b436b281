''' <summary>
''' Business validation severity; the ordinals ERROR 0, WARN 1 and INFO 2 matter to the status
''' query's technical mapping.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum BusinessResultCodeType

    [ERROR]

    WARN

    INFO
End Enum
