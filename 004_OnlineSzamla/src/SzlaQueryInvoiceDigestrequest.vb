' Builds, sends and reads back a QueryInvoiceDigest request. The constructor creates the header
' and user objects and has Utils fill them along with the software block. The caller then sets the
' query parameters, calls GenXML and passes the XML to Send. Send stores the reply in response or
' errorresponse, and those setters parse the text at once into queryResults/DigestResult or
' GeneralError. The read-only accessors and the delimited-text builders read from those parsed
' objects, so they need a completed Send first.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"),  _
 System.Xml.Serialization.XmlRootAttribute("QueryInvoiceDigestRequest", [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=false)>  _
Public Class SzlaQueryInvoiceDigestrequest
    Inherits QueryInvoiceDigestRequest
    Implements NavInterface

    Dim rsbyte As Byte()
    Dim xmldata As String = Nothing

    ''' <summary>
    ''' Private, so XmlSerializer leaves it out of GenXML output; only SetQuery assigns it.
    ''' </summary>
    Private Property invoiceNumberQuery As InvoiceNumberQueryType

    ''' <summary>
    ''' CreateEmptyObject must run first so that header and user exist before the Utils setters fill
    ''' them; SetUser is also given the header it just filled.
    ''' </summary>
    Sub New()
        CreateEmptyObject()
        Utils.SetHeader(Me.header)
        Utils.SetSoftware(Me.software)
        Utils.SetUser(Me.user, Me.header)
    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType()
        Me.user = New UserHeaderType()
        ' Each new request overwrites the shared Utils.utcDate with the current UTC time, which
        ' every other request object also reads and writes.
        Utils.utcDate = Date.UtcNow
    End Sub

    Sub SetQuery()
        Me.invoiceNumberQuery = New InvoiceNumberQueryType()

    End Sub

    ''' <summary>
    ''' Must run before SetIssueDate, which dereferences mandatoryQueryParams and would throw
    ''' NullReferenceException if it were Nothing.
    ''' </summary>
    Sub SetParams()
        Me.invoiceQueryParams = New InvoiceQueryParamsType()
        Me.invoiceQueryParams.mandatoryQueryParams = New MandatoryQueryParamsType()

    End Sub

    Sub SetIssueDate()

        Dim dp As New DateIntervalParamType

        ' The interval is stored with its fields at their default values.
        Me.invoiceQueryParams.mandatoryQueryParams.Item = dp

    End Sub

    Function GenXML() As String
        ' The serializer is built for this derived type, so the root element takes the
        ' QueryInvoiceDigestRequest name and namespace from the class's XmlRoot attribute.
        Dim x As New XmlSerializer(GetType(SzlaQueryInvoiceDigestrequest))
        Using swSecond As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            x.Serialize(swSecond, Me)
            Return swSecond.ToString()
        End Using

    End Function

    ''' <summary>
    ''' Utils.Send fills the reply fields of snd; a non-empty success body takes precedence, and
    ''' only otherwise is the error text assigned. Either assignment triggers parsing through the
    ''' property setter.
    ''' </summary>
    Sub Send(xmldata As String)

        Dim snd As New SendRequestEventArgs
        snd.uri = "queryInvoiceDigest"
        snd.xmldata = xmldata
        Utils.Send(snd)
        If Not String.IsNullOrEmpty(snd.response) Then
            Me.response = snd.response
        Else
            Me.errorresponse = snd.errorresponse
        End If


    End Sub

    ''' <summary>
    ''' XmlIgnore keeps the raw reply out of GenXML output; assigning a value also runs
    ''' SetErrorObject.
    ''' </summary>
    <XmlIgnore>
    Public Property errorresponse As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set
            _errorresponse = Value
            SetErrorObject()
        End Set
    End Property
    Dim _errorresponse As String = String.Empty

    ''' <summary>
    ''' Assigning runs SetResponseObject, so text that is not a valid QueryInvoiceDigestResponse
    ''' throws from Deserialize inside the setter.
    ''' </summary>
    <XmlIgnore>
    Public Property response As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set
            _response = Value
            SetResponseObject()
        End Set
    End Property
    Dim _response As String = String.Empty

    Private Sub SetResponseObject()
        Dim x As New XmlSerializer(GetType(QueryInvoiceDigestResponse))
        Using tr As TextReader = New StringReader(response)
            Dim responses As QueryInvoiceDigestResponse = CType(x.Deserialize(tr), QueryInvoiceDigestResponse)
            Me.queryResults = responses
            ' When the reply has no digest result, DigestResult keeps whatever value it held
            ' before.
            If Not queryResults.invoiceDigestResult Is Nothing Then
                Me.DigestResult = queryResults.invoiceDigestResult
            End If


        End Using


    End Sub

    Private Sub SetErrorObject()

        Dim x As XmlSerializer


        ' The check for an XML declaration ignores case. Text without a declaration, or with another
        ' root than GeneralErrorResponse, is ignored and leaves GeneralError unchanged.
        If errorresponse.ToLower().Contains("<?xml") Then

            x = New XmlSerializer(GetType(GeneralErrorResponse))
            Using tr As XmlReader = XmlReader.Create(New StringReader(errorresponse))
                If x.CanDeserialize(tr) Then
                    Me.GeneralError = CType(x.Deserialize(tr), GeneralErrorResponse)
                End If
            End Using

        Else

        End If


    End Sub

    ''' <summary>
    ''' Requires GeneralError to have been set by a parsed error reply; otherwise the access throws.
    ''' </summary>
    Public ReadOnly Property ValidationMessages As OnlineSzamla.TechnicalValidationResultType()
        Get
            Return Me.GeneralError.technicalValidationMessages
        End Get
    End Property

    ''' <summary>
    ''' This and the next two accessors need queryResults and its invoiceDigestResult to be present
    ''' from a parsed response.
    ''' </summary>
    Public ReadOnly Property currentPage As Integer
        Get
            Return Me.queryResults.invoiceDigestResult.currentPage
        End Get
    End Property

    Public ReadOnly Property availablePage As Integer
        Get
            Return Me.queryResults.invoiceDigestResult.availablePage
        End Get
    End Property

    Public ReadOnly Property invoceDigest As InvoiceDigestType()
        Get
            Return Me.queryResults.invoiceDigestResult.invoiceDigest
        End Get
    End Property

    Function getTechnicalValidationMessages() As OnlineSzamla.TechnicalValidationResultType()

        ' ToArray returns a new array, so changes made by the caller do not reach GeneralError.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function

    Public queryResults As QueryInvoiceDigestResponse


    ''' <summary>
    ''' Extends AuditDataType with two flags that both default to False.
    ''' </summary>
    Public Class result
        Inherits AuditDataType

        Public Property modifyWithoutMaster As Boolean = False

        Public Property compressedContentIndicator As Boolean = False

    End Class
    Public InvoiceDigest As OnlineSzamla.InvoiceDigestResultType
    ''' <summary>
    ''' Set only by SetResponseObject and read by getDigestListArray and getDigestListDelimited.
    ''' </summary>
    Public DigestResult As OnlineSzamla.InvoiceDigestResultType
    Public digestList As OnlineSzamla.InvoiceDigestType()
    ''' <summary>
    ''' Replaced only when an error reply deserializes as GeneralErrorResponse.
    ''' </summary>
    Public GeneralError As OnlineSzamla.GeneralErrorResponse

    Function getDigestListArray() As InvoiceDigestType()
        Return Me.DigestResult.invoiceDigest
    End Function

    ''' <summary>
    ''' The header row is separated by the delimiter, as the data rows are.
    ''' </summary>
    Function getDigestListDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        ' Any exception, including DigestResult or its digest list being Nothing, discards the
        ' partial text and returns "Hiba".
        Try


            Dim sb As New StringBuilder

            If header Then

                ' The header is written with semicolons and then converted; with delimiter "|" it
                ' starts invoiceNumber|invoiceOperation|. Its 21 column names match the order of
                ' the 21 values written per row below.
                sb.Append("invoiceNumber;invoiceOperation;invoiceCategory;invoiceIssueDate;".Replace(";", delimiter))
                sb.Append("supplierTaxNumber;supplierName;customerTaxNumber;customerName;".Replace(";", delimiter))
                sb.Append("paymentMethod;paymentDate;invoiceAppearance;source;invoiceDeliveryDate;currency;".Replace(";", delimiter))
                sb.AppendLine("invoiceNetAmount;invoiceNetAmountHUF;invoiceVatAmount;invoiceVatAmountHUF;transactionId;index;insDate".Replace(";", delimiter))

            End If

            For Each odo In DigestResult.invoiceDigest
                sb.Append(odo.invoiceNumber & delimiter)
                ' Enum.GetName returns Nothing for an undefined value, and concatenating Nothing
                ' leaves just the delimiter, so the row gets an empty column.
                sb.Append(System.Enum.GetName(GetType(ManageInvoiceOperationType), odo.invoiceOperation) & delimiter)
                sb.Append(System.Enum.GetName(GetType(InvoiceCategoryType), odo.invoiceCategory) & delimiter)
                ' Short date format and the numeric ToString calls below follow the current
                ' culture, so output varies with the machine's regional settings.
                sb.Append(odo.invoiceIssueDate.ToShortDateString & delimiter)
                sb.Append(odo.supplierTaxNumber & delimiter)
                sb.Append(odo.supplierName & delimiter)
                sb.Append(odo.customerTaxNumber & delimiter)
                sb.Append(odo.customerName & delimiter)
                sb.Append(System.Enum.GetName(GetType(PaymentMethodType), odo.paymentMethod) & delimiter)
                sb.Append(odo.paymentDate.ToShortDateString & delimiter)
                sb.Append(System.Enum.GetName(GetType(InvoiceAppearanceType), odo.invoiceAppearance) & delimiter)
                sb.Append(System.Enum.GetName(GetType(SourceType), odo.source) & delimiter)
                sb.Append(odo.invoiceDeliveryDate.ToShortDateString & delimiter)
                sb.Append(odo.currency & delimiter)
                sb.Append(odo.invoiceNetAmount.ToString & delimiter)
                sb.Append(odo.invoiceNetAmountHUF.ToString & delimiter)
                sb.Append(odo.invoiceVatAmount.ToString & delimiter)
                sb.Append(odo.invoiceVatAmountHUF.ToString & delimiter)
                sb.Append(odo.transactionId & delimiter)
                sb.Append(odo.index.ToString & delimiter)
                ' The "s" format has no fraction or zone, so ".000Z" is appended as literal text;
                ' a time of 14:05:09 ends as T14:05:09.000Z, with no conversion to UTC.
                sb.AppendLine(odo.insDate.ToString("s") & ".000Z")

            Next
            Return sb.ToString

        Catch ex As Exception
            Return "Hiba"
        End Try

    End Function

    Function getInvoiceResultDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String

        Dim sb As New StringBuilder
        Try
            With DigestResult
                ' Uses the same semicolon-then-Replace step as the digest header; returns an empty
                ' string if an exception occurs.
                If header Then sb.AppendLine("insdate;insCusUser;source;transactionId;originalInvoiceNumber;modificationIssueDate;modificationTimestamp;modifyWithoutMaster;lastModificationReference;compressedContentIndicator".Replace(";", delimiter))
            End With

            Return sb.ToString
        Catch ex As Exception
            Return ""

        End Try

    End Function

    Public ReadOnly Property invoiceXML As String
        Get

            If Not Me.DigestResult Is Nothing Then


            Else
                invoiceXML = String.Empty
            End If


        End Get
    End Property

End Class
