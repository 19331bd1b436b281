''' <summary>
''' Takeover codes whose XML text begins with digits, so each member carries an Item prefix and an
''' XmlEnumAttribute giving the real text.
''' </summary>
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/data")> _
Public Enum TakeoverType

    ''' <summary>
    ''' Item01 reads and writes as 01; XML text not listed in these attributes makes deserialization
    ''' throw.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("01")> _
    Item01

    ''' <summary>
    ''' Names differ from their text only by the Item prefix; for example, Item02_aa is 02_aa.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("02_aa")> _
    Item02_aa

    <System.Xml.Serialization.XmlEnumAttribute("02_ab")> _
    Item02_ab

    <System.Xml.Serialization.XmlEnumAttribute("02_b")> _
    Item02_b

    <System.Xml.Serialization.XmlEnumAttribute("02_c")> _
    Item02_c

    <System.Xml.Serialization.XmlEnumAttribute("02_d")> _
    Item02_d

    <System.Xml.Serialization.XmlEnumAttribute("02_ea")> _
    Item02_ea

    <System.Xml.Serialization.XmlEnumAttribute("02_eb")> _
    Item02_eb

    <System.Xml.Serialization.XmlEnumAttribute("02_fa")> _
    Item02_fa

    <System.Xml.Serialization.XmlEnumAttribute("02_fb")> _
    Item02_fb

    <System.Xml.Serialization.XmlEnumAttribute("02_ga")> _
    Item02_ga

    <System.Xml.Serialization.XmlEnumAttribute("02_gb")> _
    Item02_gb
End Enum
