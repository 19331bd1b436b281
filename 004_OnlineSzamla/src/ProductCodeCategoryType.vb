Option Strict On
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Enum ProductCodeCategoryType

    '''<remarks/>
    VTSZ

    '''<remarks/>
    SZJ

    '''<remarks/>
    KN

    '''<remarks/>
    AHK

    '''<remarks/>
    CSK

    '''<remarks/>
    KT

    '''<remarks/>
    EJ

    '''<remarks/>
    TESZOR

    '''<remarks/>
    OWN

    '''<remarks/>
    OTHER
End Enum
