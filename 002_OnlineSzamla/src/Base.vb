' Plain data classes that XmlSerializer maps to and from XML elements in an API namespace: a
' request header with an id, a timestamp and two version enums, and a description of the calling
' software. Each property setter stores the value and then raises PropertyChanged with the
' property's name, so bound listeners see every assignment, including ones that leave the value
' unchanged. The deserializer goes through the same setters, so it raises these events as well. No
' value is validated or formatted here; callers fill the objects in and hand them to the
' serializer.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


'''<summary>
'''BasicHeaderType
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class BasicHeaderType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Stored exactly as given, with no format or uniqueness check; uniqueness, if needed, is up to
    ''' the caller.
    ''' </summary>
    Private requestIdField As String
    
    ''' <summary>
    ''' Kept as a string rather than a Date, so the serializer writes it verbatim and the caller
    ''' must produce the expected timestamp text itself.
    ''' </summary>
    Private timestampField As String
    
    ''' <summary>
    ''' Starts at Item10, so a new header carries that request version without the caller setting
    ''' it. The property has no DefaultValue attribute, so the element is written even at this
    ''' value.
    ''' </summary>
    Private requestVersionField As RequestVersionType = RequestVersionType.Item10
    
    ''' <summary>
    ''' Starts at Item10, which matches the property's DefaultValue. XmlSerializer leaves an element
    ''' out when it equals its DefaultValue, so a header left at Item10 has no headerVersion
    ''' element. When reading, a missing element leaves this Item10 in place.
    ''' </summary>
    Private headerVersionField As HeaderVersionType = HeaderVersionType.Item10
    
    '''<remarks/>
    Public Property requestId() As String
        Get
            Return Me.requestIdField
        End Get
        Set
            Me.requestIdField = value
            ' The event fires after the field is stored, so handlers that read the property see
            ' the new value.
            Me.RaisePropertyChanged("requestId")
        End Set
    End Property
    
    '''<remarks/>
    Public Property timestamp() As String
        Get
            Return Me.timestampField
        End Get
        Set
            Me.timestampField = value
            Me.RaisePropertyChanged("timestamp")
        End Set
    End Property
    
    '''<remarks/>
    Public Property requestVersion() As RequestVersionType
        Get
            Return Me.requestVersionField
        End Get
        Set
            Me.requestVersionField = value
            Me.RaisePropertyChanged("requestVersion")
        End Set
    End Property
    
    '''<remarks/>
    <System.ComponentModel.DefaultValueAttribute(HeaderVersionType.Item10)>  _
    Public Property headerVersion() As HeaderVersionType
        Get
            Return Me.headerVersionField
        End Get
        Set
            Me.headerVersionField = value
            Me.RaisePropertyChanged("headerVersion")
        End Set
    End Property
    
    '''<summary>
    '''Occurs when a property value changes.
    '''</summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<summary>
    '''Raises the PropertyChanged Event
    '''</summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' RaiseEvent does nothing when no handler is attached, so no null check is needed. The
        ' sender is always this instance.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

'''<summary>
'''SoftwareType
'''</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api")>  _
Public Class SoftwareType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private softwareIdField As String
    
    Private softwareNameField As String
    
    ''' <summary>
    ''' An enum field cannot be null, so its presence in XML is tracked separately by
    ''' softwareOperationFieldSpecified.
    ''' </summary>
    Private softwareOperationField As SoftwareOperationType
    
    ''' <summary>
    ''' XmlSerializer writes softwareOperation only while this flag is True. Setting
    ''' softwareOperation alone does not set the flag, so callers must set both. When reading, the
    ''' flag becomes True only if the element was present.
    ''' </summary>
    Private softwareOperationFieldSpecified As Boolean
    
    Private softwareMainVersionField As String
    
    Private softwareDevNameField As String
    
    Private softwareDevContactField As String
    
    Private softwareDevCountryCodeField As String
    
    Private softwareDevTaxNumberField As String
    
    '''<remarks/>
    Public Property softwareId() As String
        Get
            Return Me.softwareIdField
        End Get
        Set
            Me.softwareIdField = value
            Me.RaisePropertyChanged("softwareId")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareName() As String
        Get
            Return Me.softwareNameField
        End Get
        Set
            Me.softwareNameField = value
            Me.RaisePropertyChanged("softwareName")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareOperation() As SoftwareOperationType
        Get
            Return Me.softwareOperationField
        End Get
        Set
            Me.softwareOperationField = value
            Me.RaisePropertyChanged("softwareOperation")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property softwareOperationSpecified() As Boolean
        Get
            Return Me.softwareOperationFieldSpecified
        End Get
        Set
            Me.softwareOperationFieldSpecified = value
            Me.RaisePropertyChanged("softwareOperationSpecified")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareMainVersion() As String
        Get
            Return Me.softwareMainVersionField
        End Get
        Set
            Me.softwareMainVersionField = value
            Me.RaisePropertyChanged("softwareMainVersion")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareDevName() As String
        Get
            Return Me.softwareDevNameField
        End Get
        Set
            Me.softwareDevNameField = value
            Me.RaisePropertyChanged("softwareDevName")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareDevContact() As String
        Get
            Return Me.softwareDevContactField
        End Get
        Set
            Me.softwareDevContactField = value
            Me.RaisePropertyChanged("softwareDevContact")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareDevCountryCode() As String
        Get
            Return Me.softwareDevCountryCodeField
        End Get
        Set
            Me.softwareDevCountryCodeField = value
            Me.RaisePropertyChanged("softwareDevCountryCode")
        End Set
    End Property
    
    '''<remarks/>
    Public Property softwareDevTaxNumber() As String
        Get
            Return Me.softwareDevTaxNumberField
        End Get
        Set
            Me.softwareDevTaxNumberField = value
            Me.RaisePropertyChanged("softwareDevTaxNumber")
        End Set
    End Property
    
    '''<summary>
    '''Occurs when a property value changes.
    '''</summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    '''<summary>
    '''Raises the PropertyChanged Event
    '''</summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The event is raised once per setter call, with the property name that setter passes.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
