' Defines the annulment payload for the annul namespace. InvoiceAnnulment is the root element that
' XmlSerializer reads and writes, and InvoiceAnnulmentType carries the four fields. The root class
' only inherits and adds nothing, so a caller fills an InvoiceAnnulment and serializes that,
' because the base type alone has no root mapping. Every property is a direct passthrough to its
' field.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization



''' <summary>
''' AnonymousType together with XmlRoot maps this class to the top-level element rather than to a
''' named schema type, so serialize this class and not its base.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/annul", IsNullable:=false),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://schemas.nav.gov.hu/OSA/2.0/annul")>  _
Public Class InvoiceAnnulment
    Inherits InvoiceAnnulmentType
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/annul")>  _
Public Class InvoiceAnnulmentType
    
    Private annulmentReferenceField As String
    
    ''' <summary>
    ''' Held as text rather than Date, so the timestamp is written exactly as assigned and its
    ''' format is not checked here.
    ''' </summary>
    Private annulmentTimestampField As String
    
    Private annulmentCodeField As AnnulmentCodeType
    
    Private annulmentReasonField As String
    
    '''<remarks/>
    Public Property annulmentReference() As String
        Get
            Return Me.annulmentReferenceField
        End Get
        Set
            Me.annulmentReferenceField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property annulmentTimestamp() As String
        Get
            Return Me.annulmentTimestampField
        End Get
        Set
            Me.annulmentTimestampField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property annulmentCode() As AnnulmentCodeType
        Get
            Return Me.annulmentCodeField
        End Get
        Set
            Me.annulmentCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property annulmentReason() As String
        Get
            Return Me.annulmentReasonField
        End Get
        Set
            Me.annulmentReasonField = value
        End Set
    End Property
End Class
