' Holds the three decimal amounts of a simplified-invoice VAT summary as a plain XML-serializable
' data class in the schema's data namespace. Each property only reads or writes its backing field,
' with no validation, rounding or conversion.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization



'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/data")>  _
Public Class SummarySimplifiedType
    
    ''' <summary>
    ''' Decimal has no Specified companion here, so XmlSerializer always writes these elements and
    ''' emits 0 when a value was never set.
    ''' </summary>
    Private vatContentField As Decimal
    
    Private vatContentGrossAmountField As Decimal
    
    ''' <summary>
    ''' Kept apart from the gross amount; nothing in the class derives one amount from the other.
    ''' </summary>
    Private vatContentGrossAmountHUFField As Decimal
    
    '''<remarks/>
    Public Property vatContent() As Decimal
        Get
            Return Me.vatContentField
        End Get
        Set
            Me.vatContentField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vatContentGrossAmount() As Decimal
        Get
            Return Me.vatContentGrossAmountField
        End Get
        Set
            Me.vatContentGrossAmountField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vatContentGrossAmountHUF() As Decimal
        Get
            Return Me.vatContentGrossAmountHUFField
        End Get
        Set
            Me.vatContentGrossAmountHUFField = value
        End Set
    End Property
End Class
