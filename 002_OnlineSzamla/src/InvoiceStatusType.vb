''' <summary>
''' Processing states of a submitted invoice, copied into each StatusResultType row by the status
''' query.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Enum InvoiceStatusType

    RECEIVED

    PROCESSING

    [DONE]

    ABORTED
End Enum
