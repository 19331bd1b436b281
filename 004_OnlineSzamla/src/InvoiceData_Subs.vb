' Declares two XML data holders in the API namespace. The first carries a queried invoice as raw
' bytes, with audit data and a compression flag. The second links an invoice to an earlier invoice
' number, with a modification marker. Both consist only of field-backed properties, so
' XmlSerializer alone sets their XML shape from the attributes, and nothing here reads,
' decompresses or checks the values.
Imports System.Xml.Serialization

''' <summary>
''' SerializableAttribute also allows runtime serialization of these objects, and
''' DebuggerStepThrough makes the debugger step over their accessors instead of into them.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class InvoiceDataResultType

    ''' <summary>
    ''' XmlSerializer converts these bytes to and from base64 text, so callers only ever see decoded
    ''' bytes. When the array is Nothing, the element is left out of the output.
    ''' </summary>
    Private invoiceDataField() As Byte

    Private auditDataField As AuditDataType

    Private compressedContentIndicatorField As Boolean

    ''' <summary>
    ''' Assigning False restates the Boolean default. The property has no Specified companion and no
    ''' DefaultValue, so XmlSerializer always writes the element, as false when it was never set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.compressedContentIndicatorField = False
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
    Public Property invoiceData() As Byte()
        Get
            Return Me.invoiceDataField
        End Get
        Set(ByVal value As Byte())
            Me.invoiceDataField = value
        End Set
    End Property

    Public Property auditData() As AuditDataType
        Get
            Return Me.auditDataField
        End Get
        Set(ByVal value As AuditDataType)
            Me.auditDataField = value
        End Set
    End Property

    Public Property compressedContentIndicator() As Boolean
        Get
            Return Me.compressedContentIndicatorField
        End Get
        Set(ByVal value As Boolean)
            Me.compressedContentIndicatorField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api")> _
Public Class InvoiceReferenceDataType

    ''' <summary>
    ''' Plain string, stored exactly as it was read or assigned. Nothing here checks its format or
    ''' that it is non-empty.
    ''' </summary>
    Private originalInvoiceNumberField As String

    Private modifyWithoutMasterField As Boolean

    ''' <summary>
    ''' Holds either a boxed Integer or a boxed Date. The runtime type of the value picks the
    ''' element name when it is written.
    ''' </summary>
    Private itemField As Object

    Public Sub New()
        MyBase.New()
        Me.modifyWithoutMasterField = False
    End Sub

    Public Property originalInvoiceNumber() As String
        Get
            Return Me.originalInvoiceNumberField
        End Get
        Set(ByVal value As String)
            Me.originalInvoiceNumberField = value
        End Set
    End Property

    Public Property modifyWithoutMaster() As Boolean
        Get
            Return Me.modifyWithoutMasterField
        End Get
        Set(ByVal value As Boolean)
            Me.modifyWithoutMasterField = value
        End Set
    End Property

    ''' <summary>
    ''' Choice between two elements. An Integer such as 3 is written as modificationIndex with the
    ''' value 3, and a Date is written as modificationTimestamp. On reading, whichever of the two
    ''' elements appears sets Item to the matching type. Assigning any other type makes
    ''' serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("modificationIndex", GetType(Integer)), _
     System.Xml.Serialization.XmlElementAttribute("modificationTimestamp", GetType(Date))> _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Object)
            Me.itemField = value
        End Set
    End Property
End Class
