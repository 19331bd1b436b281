' Builds the queryTaxpayer request for one tax number, turns it into UTF-8 XML, sends it through
' Utils.Send and parses whatever comes back. The constructor creates new header and user blocks
' and passes them, with the software block, to SetHeader, SetSoftware and SetUser. A caller then
' sets the number with SetTaxNumber and hands GenXML's output to Send. Send assigns either
' response, whose setter deserializes the reply into TaxPayer, or errorresponse, whose setter
' turns XML error text into GeneralError or GeneralException. Every read-side member works from
' those fields, and the nested taxPayerDatas class flattens validity, name, tax number and an
' address into one object that the array and delimited-text helpers reuse.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Provides OSA 2.0 queryTaxpayer interface compatibility
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlRootAttribute(ElementName:="QueryTaxpayerRequest", Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class SzlaQueryTaxpayer : Inherits QueryTaxpayerRequest : Implements NavInterface
    Private rsbyte() As Byte = Nothing
    Private xmldata As String = Nothing
    ''' <summary>
    ''' CreateEmptyObject has to run first, because it creates the header and user objects that
    ''' SetHeader and SetUser then receive; software is passed as it stands in the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        CreateEmptyObject()
        Call SetHeader(Me.header)
        Call SetSoftware(Me.software)
        Call SetUser(user, header)
    End Sub
    Private _response As String = String.Empty
    ''' <summary>
    ''' Assigning this property, as Send does on success, deserializes the text at once through
    ''' SetResponseObject. The assignment throws if the text is not a QueryTaxpayerResponse
    ''' document. XmlIgnore keeps this property out of GenXML's output.
    ''' </summary>
    <XmlIgnore()> Public Property response() As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(ByVal value As String)
            _response = value
            Call SetResponseObject()
        End Set
    End Property

    Private _errorresponse As String = String.Empty
    ''' <summary>
    ''' Assigning this runs SetErrorObject on the new text. That method calls ToLower on the value,
    ''' so it expects a non-null string.
    ''' </summary>
    <XmlIgnore()> Public Property errorresponse() As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(ByVal value As String)
            _errorresponse = value
            Call SetErrorObject()
        End Set
    End Property
    ''' <summary>
    ''' Provides additional functionality based on response for Class
    ''' </summary>
    Public Class taxPayerDatas : Inherits DetailedAddressType
        Public Property taxPayerValidity As Boolean
        Public Property taxpayerName As String
        Public Property taxpayerAddressType As TaxpayerAddressTypeType
        Public Property taxPayerTaxNumber As String
    End Class
    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType
        Me.user = New UserHeaderType
        ' Stores the current UTC time in the shared Utils.utcDate each time a request object is
        ' created, before the constructor goes on to the header setup.
        Utils.utcDate = DateTime.UtcNow
    End Sub
    ''' <summary>
    ''' Generate XML from Class Data 
    ''' </summary>
    Public Function GenXML() As String
        ' Uses the runtime type, so the root element and namespace come from the class attributes.
        ' Properties marked XmlIgnore and read-only properties are not written by XmlSerializer.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(Me.GetType)
        Using stream As New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            serializer.Serialize(stream, Me)
            Return stream.ToString
        End Using
    End Function
    ''' <summary>
    ''' Sets the tax number to be queried
    ''' </summary>
    ''' <param name="taxNumber"></param>
    Public Sub SetTaxNumber(ByVal taxNumber As String)
        ' This inherited taxNumber is written into the request XML. It is also the value printed
        ' as the second column of getTayPayerDatasDelimited, rather than the number returned by
        ' the service.
        Me.taxNumber = taxNumber
    End Sub
    ''' <summary>
    ''' Sends the request to the NAV server
    ''' </summary>
    Public Sub Send(ByVal xmldata As String)
        Dim x As New SendRequestEventArgs
        x.uri = "queryTaxpayer"
        x.xmldata = xmldata
        Call Utils.Send(x)
        ' Utils.Send is expected to fill x.response or x.errorresponse. A non-empty response wins
        ' and is parsed; otherwise errorresponse is assigned as it is, so an empty or non-XML
        ' error leaves GeneralError and GeneralException unchanged.
        If Not String.IsNullOrEmpty(x.response) Then
            Me.response = x.response
        Else
            Me.errorresponse = x.errorresponse
        End If
    End Sub
    ''' <summary>
    ''' When response is set the object is filled in with data
    ''' </summary>
    Private Sub SetResponseObject()
        ' Replaces TaxPayer with the parsed reply, while GeneralError and GeneralException keep
        ' whatever an earlier error reply set.
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(QueryTaxpayerResponse))
        Using reader As TextReader = New StringReader(response)
            TaxPayer = CType(serializer.Deserialize(reader), QueryTaxpayerResponse)
        End Using
    End Sub
    Private Sub SetErrorObject()
        ' Case-insensitive test for an XML declaration. Text without one, such as a plain
        ' transport message, stays only in errorresponse.
        If errorresponse.ToLower.Contains("<?xml") Then
            ' Each error type gets its own StringReader and XmlTextReader, so the second
            ' CanDeserialize check starts at the beginning of the text. The root element decides
            ' which field is filled, and a mismatch leaves that field as it was.
            Dim serializerGeneralError As XmlSerializer = New XmlSerializer(GetType(GeneralErrorResponse))
            Dim readerGeneralError As TextReader = New StringReader(errorresponse)
            Using xmlTextReaderGeneralError As XmlTextReader = New XmlTextReader(readerGeneralError)
                ' With no resolver, the reader does not fetch external entities or DTDs referenced
                ' by the error text.
                xmlTextReaderGeneralError.XmlResolver = Nothing
                If serializerGeneralError.CanDeserialize(xmlTextReaderGeneralError) Then
                    Me.GeneralError = CType(serializerGeneralError.Deserialize(xmlTextReaderGeneralError), GeneralErrorResponse)
                End If
            End Using
            Dim serializerGeneralException As XmlSerializer = New XmlSerializer(GetType(GeneralExceptionResponse))
            Dim readerGeneralException As TextReader = New StringReader(errorresponse)
            Using xmlTextReaderGeneralException As XmlTextReader = New XmlTextReader(readerGeneralException)
                xmlTextReaderGeneralException.XmlResolver = Nothing
                If serializerGeneralException.CanDeserialize(xmlTextReaderGeneralException) Then
                    Me.GeneralException = CType(serializerGeneralException.Deserialize(xmlTextReaderGeneralException), GeneralExceptionResponse)
                End If
            End Using
        Else
        End If
    End Sub
    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Needs GeneralError from a parsed error reply; when none has been parsed, this raises a
        ' NullReferenceException.
        Return Me.GeneralError.technicalValidationMessages.ToArray
    End Function
    Public TaxPayer As QueryTaxpayerResponse
    Public GeneralError As GeneralErrorResponse
    Public GeneralException As GeneralExceptionResponse
    Public ReadOnly Property isValidTaxpayer As Boolean
        Get
            ' False both for an invalid taxpayer and when no reply has been parsed.
            Return If(TaxPayer IsNot Nothing, TaxPayer.taxpayerValidity, False)
        End Get
    End Property
    Public ReadOnly Property infoDate As DateTime
        Get
            ' Nothing converts to DateTime.MinValue here, so a missing reply gives the minimum
            ' date instead of an error.
            Return If(TaxPayer IsNot Nothing, TaxPayer.infoDate, Nothing)
        End Get
    End Property
    Private _decodedExchangeToken As String = String.Empty
    Public ReadOnly Property taxPayerData() As taxPayerDatas
        Get
            ' Builds a new taxPayerDatas on every read, so two reads return separate objects.
            Return getTaxPayerDatas()
        End Get
    End Property
    Public Function getTaxPayerDatas() As taxPayerDatas
        Dim _taxPayerData As New taxPayerDatas
        ' Reads TaxPayer directly, so it needs a parsed reply; without one this line raises
        ' NullReferenceException.
        _taxPayerData.taxPayerValidity = TaxPayer.taxpayerValidity

        If TaxPayer.taxpayerData IsNot Nothing Then
            ' Every non-null address item overwrites the same fields, so the result holds the last
            ' such address in the list. The name and tax number are copied only inside this loop,
            ' so an empty address list leaves them Nothing.
            For Each address As TaxpayerAddressItemType In Me.TaxPayer.taxpayerData.taxpayerAddressList
                If TaxPayer.taxpayerData.taxpayerName IsNot Nothing Then
                    _taxPayerData.taxpayerName = TaxPayer.taxpayerData.taxpayerName
                    ' Parts are joined as id, VAT code, county code; for example "12345678", "2"
                    ' and "41" give "12345678-2-41".
                    _taxPayerData.taxPayerTaxNumber = TaxPayer.taxpayerData.taxNumberDetail.taxpayerId &
                        "-" & TaxPayer.taxpayerData.taxNumberDetail.vatCode &
                        "-" & TaxPayer.taxpayerData.taxNumberDetail.countyCode
                End If

                If address IsNot Nothing Then
                    With address.taxpayerAddress
                        _taxPayerData.taxpayerAddressType = address.taxpayerAddressType
                        _taxPayerData.countryCode = .countryCode
                        _taxPayerData.postalCode = .postalCode
                        _taxPayerData.city = .city

                        _taxPayerData.streetName = .streetName
                        _taxPayerData.publicPlaceCategory = .publicPlaceCategory
                        _taxPayerData.number = .number
                        _taxPayerData.building = .building
                        _taxPayerData.staircase = .staircase
                        _taxPayerData.floor = .floor
                        _taxPayerData.door = .door
                    End With
                End If
            Next
        End If
        Return _taxPayerData
    End Function
    Public Function getTaxPayerDatasArray() As taxPayerDatas()
        Dim list As New List(Of taxPayerDatas)
        ' Always a one-element array wrapping getTaxPayerDatas, with the same need for a parsed
        ' reply.
        list.Add(Me.getTaxPayerDatas)
        Return list.ToArray
    End Function
    ''' <summary>
    ''' Writes an optional header line and one data row of as many fields, joined by the delimiter;
    ''' Nothing becomes an empty field. Any exception returns "".
    ''' </summary>
    Public Function getTayPayerDatasDelimited(Optional ByVal header As Boolean = True, Optional ByVal delimiter As String = ";") As String
        Dim sb As New System.Text.StringBuilder
        Dim taxDatas As New taxPayerDatas
        ' getTaxPayerDatas runs before the Try block, so an error there, such as a missing reply,
        ' propagates instead of returning an empty string.
        taxDatas = getTaxPayerDatas()
        Try
            If header Then
                ' The header is written with semicolons that are then replaced. For example, the
                ' delimiter "," gives "taxpayerValidity,taxNumber,taxpayerName,…", ending in a
                ' line break.
                sb.AppendLine("taxpayerValidity;taxNumber;taxpayerName;countryCode;postalCode;city;streetName;publicPlaceCategory;number;building;staircase;floor;door".Replace(";", delimiter))
            End If

            With taxDatas
                ' IIf returns Object, and + with the delimiter still yields "Valid" or "Invalid"
                ' followed by the delimiter.
                sb.Append(IIf(.taxPayerValidity, "Valid", "Invalid") + delimiter)
                ' If(x, String.Empty) turns Nothing into an empty field; the same pattern is used
                ' for every text column below.
                sb.Append(If(Me.taxNumber, String.Empty) & delimiter)
                sb.Append(If(.taxpayerName, String.Empty) & delimiter)
                sb.Append(If(.countryCode, String.Empty) & delimiter)
                sb.Append(If(.postalCode, String.Empty) & delimiter)
                sb.Append(If(.city, String.Empty) & delimiter)

                sb.Append(If(.streetName, String.Empty) & delimiter)
                sb.Append(If(.publicPlaceCategory, String.Empty) & delimiter)
                sb.Append(If(.number, String.Empty) & delimiter)
                sb.Append(If(.building, String.Empty) & delimiter)
                sb.Append(If(.staircase, String.Empty) & delimiter)
                sb.Append(If(.floor, String.Empty) & delimiter)
                ' The last field has no trailing delimiter or line break, so the data row is left
                ' unterminated.
                sb.Append(If(.door, String.Empty))
            End With
            Return sb.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function getTaxPayerAddressArray() As DetailedAddressType()
        Dim list As New List(Of DetailedAddressType)
        list.Add(New DetailedAddressType)
        Return list.ToArray
    End Function
    Public ReadOnly Property taxPayerAddress() As SimpleAddressType
        Get
            Return New SimpleAddressType
        End Get
    End Property
End Class
