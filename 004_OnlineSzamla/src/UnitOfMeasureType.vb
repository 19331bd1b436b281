Option Strict On
Option Explicit On

Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Enum UnitOfMeasureType

    '''<remarks/>
    PIECE

    '''<remarks/>
    KILOGRAM

    '''<remarks/>
    TON

    '''<remarks/>
    KWH

    '''<remarks/>
    DAY

    '''<remarks/>
    HOUR

    '''<remarks/>
    MINUTE

    '''<remarks/>
    MONTH

    '''<remarks/>
    LITER

    '''<remarks/>
    KILOMETER

    '''<remarks/>
    CUBIC_METER

    '''<remarks/>
    METER

    '''<remarks/>
    LINEAR_METER

    '''<remarks/>
    CARTON

    '''<remarks/>
    PACK

    '''<remarks/>
    OWN
End Enum
