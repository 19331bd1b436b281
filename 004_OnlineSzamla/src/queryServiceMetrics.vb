' Maps the service-metrics responses of the metrics namespace to classes for XmlSerializer.
' QueryServiceMetricsListResponse and QueryServiceMetricsResponse are root wrappers that only
' inherit their body types. The list response carries metric definitions, each with a name, a type
' and per-language descriptions. The full response holds a result, an optional last-update time
' and metrics, and each metric pairs a definition with a series of value and timestamp entries.
' MetricDefinitionType is thus shared by both responses, and every property is a plain field
' passthrough with no checks.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization



''' <summary>
''' Root wrapper for the list response; deserialize with this type so the top-level element matches,
''' since the body type carries no root mapping.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics", IsNullable:=false),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class QueryServiceMetricsListResponse
    Inherits QueryServiceMetricsListResponseType
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class QueryServiceMetricsListResponseType
    
    ''' <summary>
    ''' XmlElement on the array property writes each definition as a repeated sibling
    ''' metricDefinition element with no wrapping element, and a Nothing array writes none.
    ''' </summary>
    Private metricDefinitionField() As MetricDefinitionType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("metricDefinition")>  _
    Public Property metricDefinition() As MetricDefinitionType()
        Get
            Return Me.metricDefinitionField
        End Get
        Set
            Me.metricDefinitionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class MetricDefinitionType
    
    Private metricNameField As String
    
    Private metricTypeField As MetricTypeType
    
    ''' <summary>
    ''' Repeated metricDescription elements, one per entry; nothing here enforces one description
    ''' per language or rejects duplicates.
    ''' </summary>
    Private metricDescriptionField() As MetricDescriptionType
    
    '''<remarks/>
    Public Property metricName() As String
        Get
            Return Me.metricNameField
        End Get
        Set
            Me.metricNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property metricType() As MetricTypeType
        Get
            Return Me.metricTypeField
        End Get
        Set
            Me.metricTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("metricDescription")>  _
    Public Property metricDescription() As MetricDescriptionType()
        Get
            Return Me.metricDescriptionField
        End Get
        Set
            Me.metricDescriptionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class MetricDescriptionType
    
    Private languageField As LanguageType
    
    ''' <summary>
    ''' Free text in the language held by the sibling field; the two are linked only by sitting in
    ''' the same object.
    ''' </summary>
    Private localizedDescriptionField As String
    
    '''<remarks/>
    Public Property language() As LanguageType
        Get
            Return Me.languageField
        End Get
        Set
            Me.languageField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property localizedDescription() As String
        Get
            Return Me.localizedDescriptionField
        End Get
        Set
            Me.localizedDescriptionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics", IsNullable:=false),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class QueryServiceMetricsResponse
    Inherits QueryServiceMetricsResponseType
    
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class QueryServiceMetricsResponseType
    
    Private resultField As BasicResultType
    
    ''' <summary>
    ''' Date is a value type, so XmlSerializer cannot tell an unset value from a real one and relies
    ''' on the Specified flag below.
    ''' </summary>
    Private metricsLastUpdateTimeField As Date
    
    ''' <summary>
    ''' Follows the XmlSerializer Specified pattern: the metricsLastUpdateTime element is written
    ''' only when this is True, and on reading it becomes True when the element is present. Setting
    ''' the date while leaving this False drops the element from the output.
    ''' </summary>
    Private metricsLastUpdateTimeFieldSpecified As Boolean
    
    ''' <summary>
    ''' Repeated metric elements, one per metric; each carries a full definition object of its own
    ''' rather than a reference by name to the list response.
    ''' </summary>
    Private metricField() As MetricType
    
    '''<remarks/>
    Public Property result() As BasicResultType
        Get
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property metricsLastUpdateTime() As Date
        Get
            Return Me.metricsLastUpdateTimeField
        End Get
        Set
            Me.metricsLastUpdateTimeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property metricsLastUpdateTimeSpecified() As Boolean
        Get
            Return Me.metricsLastUpdateTimeFieldSpecified
        End Get
        Set
            Me.metricsLastUpdateTimeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("metric")>  _
    Public Property metric() As MetricType()
        Get
            Return Me.metricField
        End Get
        Set
            Me.metricField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class MetricType
    
    ''' <summary>
    ''' Same definition type as in the list response, nested here as a single element so that each
    ''' metric is self-describing.
    ''' </summary>
    Private metricDefinitionField As MetricDefinitionType
    
    ''' <summary>
    ''' Time series for the metric as repeated metricValues elements in document order; the class
    ''' keeps that order and neither sorts nor dedupes by timestamp.
    ''' </summary>
    Private metricValuesField() As MetricValueType
    
    '''<remarks/>
    Public Property metricDefinition() As MetricDefinitionType
        Get
            Return Me.metricDefinitionField
        End Get
        Set
            Me.metricDefinitionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("metricValues")>  _
    Public Property metricValues() As MetricValueType()
        Get
            Return Me.metricValuesField
        End Get
        Set
            Me.metricValuesField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/2.0/metrics")>  _
Public Class MetricValueType
    
    ''' <summary>
    ''' Decimal with no Specified flag, so it is always written, as 0 when unset.
    ''' </summary>
    Private valueField As Decimal
    
    ''' <summary>
    ''' Kept as a string, so no date parsing happens on read and a malformed timestamp does not fail
    ''' deserialization here.
    ''' </summary>
    Private timestampField As String
    
    '''<remarks/>
    Public Property value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property timestamp() As String
        Get
            Return Me.timestampField
        End Get
        Set
            Me.timestampField = value
        End Set
    End Property
End Class
