Option Strict On
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Enum TakeoverType

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("01")>  _
    Item01

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_aa")>  _
    Item02_aa

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_ab")>  _
    Item02_ab

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_b")>  _
    Item02_b

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_c")>  _
    Item02_c

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_d")>  _
    Item02_d

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_ea")>  _
    Item02_ea

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_eb")>  _
    Item02_eb

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_fa")>  _
    Item02_fa

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_fb")>  _
    Item02_fb

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_ga")>  _
    Item02_ga

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("02_gb")>  _
    Item02_gb
End Enum
