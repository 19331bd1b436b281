' Holds the function code, error code and message of a basic result, marked for XML serialization
' under the OSA 1.0 api namespace. Each setter stores its value first and then raises
' PropertyChanged with that property's own name, so any bound view reads the new value.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

<GeneratedCode("xsd", "4.0.30319.33440"), _
 DebuggerStepThrough(), _
 DesignerCategory("code"), _
 XmlType([Namespace]:="http://schemas.nav.gov.hu/OSA/1.0/api"), _
 Serializable()> _
Public Class BasicResultType
    Implements INotifyPropertyChanged

    Private funcCodeField As FunctionCodeType

    Private errorCodeField As String

    Private messageField As String

    Public Property funcCode() As FunctionCodeType
        Get
            Return Me.funcCodeField
        End Get
        Set(ByVal value As FunctionCodeType)
            Me.funcCodeField = value
            Me.RaisePropertyChanged("funcCode")
        End Set
    End Property

    Public Property errorCode() As String
        Get
            Return Me.errorCodeField
        End Get
        Set(ByVal value As String)
            Me.errorCodeField = value
            Me.RaisePropertyChanged("errorCode")
        End Set
    End Property

    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            Me.messageField = value
            Me.RaisePropertyChanged("message")
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' With no handler attached, RaiseEvent does nothing, so setters also work on an instance
        ' nobody listens to; the arguments carry only the property name, and the sender is this
        ' instance.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
