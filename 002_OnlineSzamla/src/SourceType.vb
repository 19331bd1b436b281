''' <summary>
''' Source codes in the api namespace; OSZ is bracketed yet serializes as plain OSZ.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum SourceType

    WEB

    XML

    MGM

    OPG

    [OSZ]
End Enum
