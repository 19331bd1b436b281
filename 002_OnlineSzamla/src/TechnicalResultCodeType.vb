' Technical codes CRITICAL (0) and ERROR (1); the status query maps both to business ERROR.
Imports System.Xml.Serialization

<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum TechnicalResultCodeType

    CRITICAL

    [ERROR]
End Enum
