Option Strict On
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Enum MarginSchemeType

    '''<remarks/>
    TRAVEL_AGENCY

    '''<remarks/>
    SECOND_HAND

    '''<remarks/>
    ARTWORK

    '''<remarks/>
    ANTIQUES
End Enum
