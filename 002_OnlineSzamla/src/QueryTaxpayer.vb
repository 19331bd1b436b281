' Root messages for a taxpayer lookup in the API namespace. The request sends a single tax number.
' The response returns an optional validity flag and optional taxpayer data, and inherits common
' fields from BasicResponseType. Setters raise PropertyChanged through the inherited
' RaisePropertyChanged.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


'''<summary>
'''QueryTaxpayerRequest
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class QueryTaxpayerRequest
    Inherits BasicRequestType
    
    ''' <summary>
    ''' Sent exactly as stored; no format or checksum check happens here.
    ''' </summary>
    Private taxNumberField As String
    
    '''<remarks/>
    Public Property taxNumber() As String
        Get
            Return Me.taxNumberField
        End Get
        Set
            Me.taxNumberField = value
            Me.RaisePropertyChanged("taxNumber")
        End Set
    End Property
End Class

'''<summary>
'''QueryTaxpayerResponse
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api", IsNullable:=false)>  _
Public Class QueryTaxpayerResponse
    Inherits BasicResponseType
    
    ''' <summary>
    ''' Read this together with taxpayerValiditySpecified, because False here may only mean the
    ''' element was absent.
    ''' </summary>
    Private taxpayerValidityField As Boolean
    
    ''' <summary>
    ''' The serializer writes taxpayerValidity only while this flag is True. When reading, the flag
    ''' is True only if the element was present. For example, when the element is missing, the
    ''' result is Specified False and Validity False, which means unknown rather than invalid.
    ''' </summary>
    Private taxpayerValidityFieldSpecified As Boolean
    
    ''' <summary>
    ''' Null when the response has no taxpayerData element.
    ''' </summary>
    Private taxpayerDataField As TaxpayerDataType
    
    '''<remarks/>
    Public Property taxpayerValidity() As Boolean
        Get
            Return Me.taxpayerValidityField
        End Get
        Set
            Me.taxpayerValidityField = value
            Me.RaisePropertyChanged("taxpayerValidity")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property taxpayerValiditySpecified() As Boolean
        Get
            Return Me.taxpayerValidityFieldSpecified
        End Get
        Set
            Me.taxpayerValidityFieldSpecified = value
            Me.RaisePropertyChanged("taxpayerValiditySpecified")
        End Set
    End Property
    
    '''<remarks/>
    Public Property taxpayerData() As TaxpayerDataType
        Get
            Return Me.taxpayerDataField
        End Get
        Set
            Me.taxpayerDataField = value
            Me.RaisePropertyChanged("taxpayerData")
        End Set
    End Property
End Class
