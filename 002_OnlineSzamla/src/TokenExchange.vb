' Root messages for obtaining an exchange token. The request has no members of its own, so it
' sends only what BasicRequestType carries. The response returns the token as bytes and a validity
' window given by two dates. Setters raise PropertyChanged through the inherited
' RaisePropertyChanged.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


'''<summary>
'''TokenExchangeRequest
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class TokenExchangeRequest
    Inherits BasicRequestType
End Class

'''<summary>
'''TokenExchangeResponse
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class TokenExchangeResponse
    Inherits BasicResponseType
    
    ''' <summary>
    ''' The bytes are kept exactly as received, and no decoding of them happens in this class.
    ''' </summary>
    Private encodedExchangeTokenField() As Byte
    
    ''' <summary>
    ''' A Date with no Specified flag, so it is always written. If never set, it holds
    ''' Date.MinValue.
    ''' </summary>
    Private tokenValidityFromField As Date
    
    ''' <summary>
    ''' Together with tokenValidityFrom, this gives the window in which the token is valid. A Date's
    ''' Kind affects how the serializer writes its time zone offset.
    ''' </summary>
    Private tokenValidityToField As Date
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property encodedExchangeToken() As Byte()
        Get
            Return Me.encodedExchangeTokenField
        End Get
        Set
            Me.encodedExchangeTokenField = value
            Me.RaisePropertyChanged("encodedExchangeToken")
        End Set
    End Property
    
    '''<remarks/>
    Public Property tokenValidityFrom() As Date
        Get
            Return Me.tokenValidityFromField
        End Get
        Set
            Me.tokenValidityFromField = value
            Me.RaisePropertyChanged("tokenValidityFrom")
        End Set
    End Property
    
    '''<remarks/>
    Public Property tokenValidityTo() As Date
        Get
            Return Me.tokenValidityToField
        End Get
        Set
            Me.tokenValidityToField = value
            Me.RaisePropertyChanged("tokenValidityTo")
        End Set
    End Property
End Class
