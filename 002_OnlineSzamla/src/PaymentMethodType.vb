' Payment method codes; the brackets only escape identifiers, so each serializes as its bare
' upper-case name.
Imports System.Xml.Serialization

<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data")> _
Public Enum PaymentMethodType

    [TRANSFER]

    [CASH]

    [CARD]

    [VOUCHER]

    [OTHER]
End Enum
