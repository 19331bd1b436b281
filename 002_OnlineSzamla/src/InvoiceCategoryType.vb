' Invoice category codes for the data namespace; the bracketed NORMAL still serializes as plain
' NORMAL.
Imports System.Xml.Serialization

<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data")> _
Public Enum InvoiceCategoryType

    [NORMAL]

    SIMPLIFIED

    AGGREGATE
End Enum
