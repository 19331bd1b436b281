' Queries a taxpayer by tax number and exposes the reply as flat data or delimited text. After
' construction the caller sets the tax number and serializes the object with GenXML. That text
' goes to Send, which posts it to the queryTaxpayer endpoint. Assigning response parses it into
' TaxPayer, and assigning errorresponse parses an XML error into GeneralError. getTaxPayerDatas
' copies validity, name and address from TaxPayer into one taxPayerDatas object, and the array,
' property and delimited helpers build on it.
Imports System.Text

<System.Serializable(), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api", _
     IsNullable:=False, ElementName:="QueryTaxpayerRequest"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(TokenExchangeRequest)), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://schemas.nav.gov.hu/OSA/1.0/api")> _
Public Class SzlaQueryTaxpayer : Inherits QueryTaxpayerRequest
    Implements NavInterface
    Private rsbyte As Byte() = Nothing
    Private xmldata As String = Nothing
    Private _response As String = String.Empty
    Private _errorresponse As String = String.Empty
    Private _decodedExchangeToken As String = String.Empty

#Region "Response"
    ''' <summary>
    ''' Filled by SetResponseObject when response is assigned; Nothing before a successful Send.
    ''' </summary>
    Public TaxPayer As QueryTaxpayerResponse

#End Region

#Region "Error Response"
    Public GeneralError As GeneralErrorResponse

#End Region

    ''' <summary>
    ''' XML string
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property response As String Implements NavInterface.response
        Get
            Return _response
        End Get
        Set(value As String)
            _response = value
            ' Assigning parses immediately; malformed XML throws from this setter after _response
            ' is stored.
            SetResponseObject()
        End Set
    End Property

    ''' <summary>
    ''' XML string
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property errorresponse As String Implements NavInterface.errorresponse
        Get
            Return _errorresponse
        End Get
        Set(value As String)
            _errorresponse = value
            SetErrorObject()
        End Set
    End Property


    Public ReadOnly Property isValidTaxpayer As Boolean
        Get
            ' Returns False, not an exception, when no response has been parsed yet.
            Return If(TaxPayer IsNot Nothing, TaxPayer.taxpayerValidity, False)
        End Get
    End Property

    Public ReadOnly Property taxPayerData As taxPayerDatas
        Get
            ' Rebuilt on each read; throws NullReferenceException while TaxPayer is still Nothing.
            Return getTaxPayerDatas()
        End Get
    End Property

    Public ReadOnly Property taxPayerAddress As taxpayerAddressType
        Get
            Return New taxpayerAddressType
        End Get
    End Property


#Region "NavInterface"
    Sub New()
        ' header and user must exist before SetHeader and SetUser receive them, hence
        ' CreateEmptyObject runs first.
        CreateEmptyObject()
        SetHeader(Me.header)
        SetSoftware(Me.software)
        SetUser(Me.user, Me.header)
    End Sub

    Private Sub CreateEmptyObject() Implements NavInterface.CreateEmptyObject
        Me.header = New BasicHeaderType
        Me.user = New UserHeaderType
        ' Captured at construction, so the request carries the object's creation time.
        utcDate = Date.UtcNow
    End Sub

    Public Function GenXML() As String
        Dim result As String
        ' Me.GetType() builds the serializer for the runtime type; XmlIgnore keeps the raw
        ' response strings out of the request.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(Me.GetType())
        Using writer As System.IO.StringWriter = New StringWriterWithEncoding(Encoding.UTF8)
            serializer.Serialize(writer, Me)
            result = writer.ToString
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Csak ez lehet a változó
    ''' </summary>
    Public Sub SetTaxNumber(ByVal taxNumber As String)
        Me.taxNumber = taxNumber
    End Sub

    ''' <summary>
    ''' The caller supplies the body, normally from GenXML. A non-empty response wins; otherwise the
    ''' error text is assigned and parsed.
    ''' </summary>
    Public Sub Send(xmldata As String)
        Dim req As New SendRequestEventArgs()
        req.uri = "queryTaxpayer"
        req.xmldata = xmldata
        Utils.Send(req)
        If Not String.IsNullOrEmpty(req.response) Then
            response = req.response
        Else
            errorresponse = req.errorresponse
        End If
    End Sub

    Private Sub SetResponseObject()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(QueryTaxpayerResponse))
        Using reader As New System.IO.StringReader(response)
            TaxPayer = CType(serializer.Deserialize(reader), QueryTaxpayerResponse)
        End Using
    End Sub

    Private Sub SetErrorObject()
        ' Only text containing an XML declaration, in any letter case, is parsed; anything else
        ' stays only in errorresponse.
        If errorresponse.ToLower.Contains("<?xml") Then
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(GeneralErrorResponse))
            Using reader As New System.IO.StringReader(errorresponse)
                GeneralError = CType(serializer.Deserialize(reader), GeneralErrorResponse)
            End Using
        End If
    End Sub
#End Region

    Public Function getTechnicalValidationMessages() As TechnicalValidationResultType()
        ' Requires a parsed XML error; while GeneralError is Nothing this throws
        ' NullReferenceException.
        Return GeneralError.technicalValidationMessages.ToArray()
    End Function

    ''' <summary>
    ''' Inherits the address fields so that validity, name and address form one flat record.
    ''' </summary>
    Public Class taxPayerDatas : Inherits taxpayerAddressType
        Public Property taxPayerValidity As Boolean
        Public Property taxpayerName As String
    End Class

    ''' <summary>
    ''' Requires TaxPayer. A missing name or address leaves those fields Nothing, while validity is
    ''' always copied.
    ''' </summary>
    Public Function getTaxPayerDatas() As taxPayerDatas
        Dim result As New taxPayerDatas
        result.taxPayerValidity = TaxPayer.taxpayerValidity
        If TaxPayer.taxpayerData IsNot Nothing Then
            If TaxPayer.taxpayerData.taxpayerName IsNot Nothing Then
                result.taxpayerName = TaxPayer.taxpayerData.taxpayerName
            End If

            If TaxPayer.taxpayerData.taxpayerAddress IsNot Nothing Then
                With TaxPayer.taxpayerData.taxpayerAddress
                    'csak a CountryCode nem "kötelező"
                    result.countryCode = .countryCode
                    result.postalCode = .postalCode
                    result.city = .city
                    result.streetName = .streetName
                    result.publicPlaceCategory = .publicPlaceCategory
                    result.number = .number

                    result.building = .building
                    result.staircase = .staircase
                    result.floor = .floor
                    result.door = .door

                End With
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Wraps the single record in a one-element array.
    ''' </summary>
    Public Function getTaxPayerDatasArray() As taxPayerDatas()
        Dim result As New List(Of taxPayerDatas)
        result.Add(getTaxPayerDatas)
        Return result.ToArray
    End Function

    ''' <summary>
    ''' Emits an optional header line, then one data row of 13 fields. Nothing fields become empty,
    ''' and taxNumber comes from this request, not from the reply.
    ''' </summary>
    Public Function getTayPayerDatasDelimited(Optional header As Boolean = True, Optional delimiter As String = ";") As String
        Dim result As New Text.StringBuilder()
        Dim data As New taxPayerDatas
        ' This call sits outside the Try, so a missing response throws to the caller instead of
        ' returning an empty string.
        data = getTaxPayerDatas()
        Try
            If header Then
            ' AppendLine ends the header with Environment.NewLine; the data row has no trailing
            ' newline.
            result.AppendLine("taxpayerValidity" + delimiter +
                              "taxNumber" + delimiter +
                              "taxpayerName" + delimiter +
                              "countryCode" + delimiter +
                              "postalCode" + delimiter +
                              "city" + delimiter +
                              "streetName" + delimiter +
                              "publicPlaceCategory" + delimiter +
                              "number" + delimiter +
                              "building" + delimiter +
                              "staircase" + delimiter +
                              "floor" + delimiter +
                              "door" + "")
            End If
            With data
                ' A valid taxpayer with only name X and delimiter ; yields Valid;<taxNumber>;X
                ' followed by ten semicolons, one for each empty remaining field.
                result.Append(IIf(.taxPayerValidity, "Valid", "Invalid") + delimiter)
                result.Append(If(taxNumber, String.Empty) + delimiter)
                result.Append(If(.taxpayerName, String.Empty) + delimiter)
                result.Append(If(.countryCode, String.Empty) + delimiter)
                result.Append(If(.postalCode, String.Empty) + delimiter)
                result.Append(If(.city, String.Empty) + delimiter)
                result.Append(If(.streetName, String.Empty) + delimiter)
                result.Append(If(.publicPlaceCategory, String.Empty) + delimiter)
                result.Append(If(.number, String.Empty) + delimiter)
                result.Append(If(.building, String.Empty) + delimiter)
                result.Append(If(.staircase, String.Empty) + delimiter)
                result.Append(If(.floor, String.Empty) + delimiter)
                result.Append(If(.door, String.Empty))
            End With

            Return result.ToString
        Catch ex As Exception
            ' Any failure while building the text returns an empty string rather than throwing.
            Return ""
        End Try
    End Function

    Public Function getTaxPayerAddressArray() As taxpayerAddressType()
        Dim result As New List(Of taxpayerAddressType)
        result.Add(New taxpayerAddressType())
        Return result.ToArray
    End Function

End Class
