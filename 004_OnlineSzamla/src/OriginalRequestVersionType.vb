Option Strict On
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Enum OriginalRequestVersionType

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1.0")>  _
    Item10

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1.1")>  _
    Item11

    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2.0")>  _
    Item20
End Enum
