''' <summary>
''' Six names excluded from exported schemas via IncludeInSchema False; each serializes verbatim, so
''' renaming one changes the XML.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data", IncludeInSchema:=False)> _
Public Enum ItemChoiceType1

    marginSchemeNoVat

    marginSchemeVat

    vatDomesticReverseCharge

    vatExemption

    vatOutOfScope

    vatPercentage
End Enum
