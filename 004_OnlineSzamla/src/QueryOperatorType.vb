Option Strict On
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")>  _
Public Enum QueryOperatorType

    '''<remarks/>
    EQ

    '''<remarks/>
    GT

    '''<remarks/>
    GTE

    '''<remarks/>
    LT

    '''<remarks/>
    LTE
End Enum
