' Builds a queryInvoiceCheck request, serializes it to UTF-8 XML, sends it and keeps the parsed
' reply. The constructor fills the inherited header, software and user parts. GenXML gives the
' text for Send, which assigns the reply or the error text to a property whose setter does the
' parsing. A successful reply lands in CheckInvoice, which isFoundInvoice reads. An XML error body
' is tried both as a GeneralErrorResponse and as a GeneralExceptionResponse.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", ElementName:="QueryInvoiceCheckRequest", IsNullable:=False)> _
Public Class SzlaQueryInvoiceCheckRequest
    Inherits QueryInvoiceCheckRequest
    Implements NavInterface

    ''' <summary>
    ''' This method is public, so calling it after construction replaces the header and user that
    ''' Utils filled with blank objects. It also resets Utils.utcDate.
    ''' </summary>
    Public Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        Utils.utcDate = Date.UtcNow
    End Sub

    <XmlIgnore()> _
    Public Property errorresponse() As String Implements NavInterface.errorresponse
        Get
            Return Me._errorresponse
        End Get
        Set(ByVal value As String)
            Me._errorresponse = value
            SetErrorObject()
        End Set
    End Property
    Private _errorresponse As String = String.Empty

    ''' <summary>
    ''' Assigning parses at once. Text that is not a QueryInvoiceCheckResponse document, including
    ''' an empty string, makes the setter throw after the text is stored.
    ''' </summary>
    <XmlIgnore()> _
   Public Property response() As String Implements NavInterface.response
        Get
            Return Me._response
        End Get
        Set(ByVal value As String)
            Me._response = value
            SetResponseObject()
        End Set
    End Property
    Private _response As String = String.Empty


    Public CheckInvoice As QueryInvoiceCheckResponse
    Public GeneralError As GeneralErrorResponse
    Public GeneralException As GeneralExceptionResponse
    ''' <summary>
    ''' Throws NullReferenceException until a successful reply has set CheckInvoice.
    ''' </summary>
    Public ReadOnly Property isFoundInvoice() As Boolean
        Get
            Return CheckInvoice.invoiceCheckResult
        End Get
    End Property


    ''' <summary>
    ''' The order matters: header and user must exist before the Utils calls fill them.
    ''' </summary>
    Public Sub New()
        CreateEmptyObject()
        Utils.SetHeader(Me.header)
        Utils.SetSoftware(Me.software)
        Utils.SetUser(Me.user, Me.header)
    End Sub

    Public Function GenXML() As String
        Dim info As XmlSerializer
        info = New XmlSerializer(GetType(SzlaQueryInvoiceCheckRequest))
        Using writer = New StringWriterWithEncoding(Encoding.UTF8)
            info.Serialize(writer, Me)
            Return writer.ToString()
        End Using

    End Function

    Public Sub Send(xmldata As String)
        Dim args As SendRequestEventArgs = New SendRequestEventArgs()

        args.uri = "queryInvoiceCheck"
        args.xmldata = xmldata
        Utils.Send(args)

        ' An empty args.response sends control to the error path. There, an args.errorresponse of
        ' Nothing throws on ToLower.
        If (Not String.IsNullOrEmpty(args.response)) Then
            Me.response = args.response
        Else
            Me.errorresponse = args.errorresponse
        End If
    End Sub

    Private Sub SetResponseObject()

        Dim info As XmlSerializer
        info = New XmlSerializer(GetType(QueryInvoiceCheckResponse))

        Using reader As TextReader = New StringReader(Me.response)
            Me.CheckInvoice = CType(info.Deserialize(reader), QueryInvoiceCheckResponse)
        End Using
    End Sub

    Private Sub SetErrorObject()
        If (Me.errorresponse.ToLower().Contains("<?xml")) Then
            Dim info As XmlSerializer
            info = New XmlSerializer(GetType(GeneralErrorResponse))

            ' Each attempt needs its own StringReader and XmlTextReader, because the first attempt
            ' consumes its reader. Clearing XmlResolver stops the reader from fetching external
            ' resources that the document names.
            Using reader As TextReader = New StringReader(Me.errorresponse)
                Using xmlReader As New XmlTextReader(reader)
                    xmlReader.XmlResolver = Nothing
                    ' A field is assigned only when the root element matches its type. A field
                    ' that does not match keeps its earlier value.
                    If info.CanDeserialize(xmlReader) Then
                        Me.GeneralError = CType(info.Deserialize(xmlReader), GeneralErrorResponse)
                    End If
                End Using
            End Using

            info = New XmlSerializer(GetType(GeneralExceptionResponse))

            Using reader As TextReader = New StringReader(Me.errorresponse)
                Using xmlReader As New XmlTextReader(reader)
                    xmlReader.XmlResolver = Nothing
                    If info.CanDeserialize(xmlReader) Then
                        Me.GeneralException = CType(info.Deserialize(xmlReader), GeneralExceptionResponse)
                    End If
                End Using
            End Using
        End If
    End Sub
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Returns a copy of the array. Throws while GeneralError or its message array is Nothing.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function
End Class
