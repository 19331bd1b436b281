Imports System.Xml.Serialization
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.ComponentModel

<System.Serializable()> _
Public Class AppSettings
    ''' <summary>
    ''' Backing fields start with empty strings, empty byte arrays, False or 0, so a fresh instance,
    ''' and any element missing from the XML on load, keeps these defaults instead of Nothing. The
    ''' only non-false flag is t_warning, which starts as True.
    ''' </summary>
    Protected softwarefield As Boolean = False
    Protected softwareIdfield As String = String.Empty
    Protected softwareNamefield As String = String.Empty
    Protected softwareOperationfield As Integer = 0
    Protected softwareMainVersionfield As String = String.Empty
    Protected softwareDevNamefield As String = String.Empty
    Protected softwareDevContactfield As String = String.Empty
    Protected softwareDevCountryCodefield As String = String.Empty
    Protected softwareDevTaxNumberfield As String = String.Empty
    Protected loginfield As String = String.Empty
    Protected taxNumberfield As String = String.Empty
    Protected passwordfield As String = String.Empty
    ''' <summary>
    ''' Holds the UTF-8 bytes of the live password. The password getter reads from this array, not
    ''' from passwordfield, so this array is the single source for the password's value.
    ''' </summary>
    Protected encryptpasswordfield As Byte() = New Byte() {}
    Protected signKeyfield As String = String.Empty
    Protected decKeyfield As String = String.Empty
    ''' <summary>
    ''' Test-mode switch and test-send warning flag. These two fields and the t_-prefixed
    ''' credentials below form a second, separate credential set next to the live one.
    ''' </summary>
    Protected t_tesztUsed As Boolean = False
    Protected t_warning As Boolean = True
    Protected t_loginfield As String = String.Empty
    Protected t_taxNumberfield As String = String.Empty
    Protected t_passwordfield As String = String.Empty
    Protected t_encryptpasswordfield As Byte() = New Byte() {}
    Protected t_signKeyfield As String = String.Empty
    Protected t_decKeyfield As String = String.Empty
    Protected mailFromfield As String = String.Empty
    Protected mailTofield As String = String.Empty
    Protected mailCCfield As String = String.Empty
    Protected mailBCCfield As String = String.Empty
    Protected mailSubjectfield As String = String.Empty
    ''' <summary>
    ''' The name mailBodyfied is used as it stands. The mailBody property reads and writes it.
    ''' </summary>
    Protected mailBodyfied As String = String.Empty
    Protected smtpHostfield As String = String.Empty
    ''' <summary>
    ''' The SMTP port is kept as text. Any consumer that needs a number must parse it, and an empty
    ''' or non-numeric value will fail at that point.
    ''' </summary>
    Protected smtpPortfield As String = String.Empty
    Protected smtpAccountfield As String = String.Empty
    Protected smtpPasswordfield As String = String.Empty
    Protected encryptsmtpPasswordfield As Byte() = New Byte() {}
    Protected smtpUseSSLfield As Boolean = False
    Protected testToolUsingfield As Boolean = False
    Protected testToolPathfield As String = String.Empty
    Protected testToolCommandfield As String = String.Empty
    Protected testXSDpathfield As String = String.Empty
    ''' <summary>
    ''' Stores the proxy mode as an integer index, shown through dropdownconverter: 0 is "Nincs", 1
    ''' is "Alapértelmezett", 2 is "Dedikált". Any other number is shown as "Nincs".
    ''' </summary>
    Protected proxyUsedfield As Integer = 0
    Protected proxyfield As String = String.Empty
    Protected proxyAccountfield As String = String.Empty
    Protected proxyPasswordfield As String = String.Empty
    Protected encryptproxyPasswordfield As Byte() = New Byte() {}
    Protected proxyLocalBypassfield As Boolean = False
    Protected serviceUrlfield As String = String.Empty

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to build the object during Load.
    ''' Removing this constructor would make deserialization fail.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "[----- A tárolt adatok-----]"
#Region "[--- Szoftver ---]"
    ''' <summary>
    ''' IgenNemTypeConverter makes the property grid show and accept "Igen"/"Nem" for this Boolean
    ''' instead of True/False. The same pattern is used on every Boolean setting here.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(IgenNemTypeConverter))> _
    <Description("NAV kérelmekben a számlázó programra vonatkozó (szerzői, verzió, stb.) adatok elküldése"), DisplayName("Program adatok küldése"), Category("Szoftver")> _
    Public Property software As Boolean
        Get
            Return softwarefield
        End Get
        Set(value As Boolean)
            softwarefield = value
        End Set
    End Property

    <Description("A számlázó program azonosítója"), Category("Szoftver"), DisplayName("Program azonosítója")> _
    Public Property softwareId As String
        Get
            Return softwareIdfield
        End Get
        Set(value As String)
            softwareIdfield = value
        End Set
    End Property

    <Description("A számlázó program neve"), DisplayName("Program neve"), Category("Szoftver")> _
    Public Property softwareName As String
        Get
            Return softwareNamefield
        End Get
        Set(value As String)
            softwareNamefield = value
        End Set
    End Property

    ''' <summary>
    ''' The integer is an index into dropdownconverter's npSOT list, counted from zero: 0 is "Local
    ''' software", 1 is "Online szervíz".
    ''' </summary>
    <Description("A számlázó program működési típusa"), DisplayName("Program működési típusa"), Category("Szoftver"), TypeConverter(GetType(dropdownconverter))> _
    Public Property softwareOperation As Integer
        Get
            Return softwareOperationfield
        End Get
        Set(value As Integer)
            softwareOperationfield = value
        End Set
    End Property

    <Description("A számlázó program fő verziója"), DisplayName("Program fő verziója"), Category("Szoftver")> _
    Public Property softwareMainVersion As String
        Get
            Return softwareMainVersionfield
        End Get
        Set(value As String)
            softwareMainVersionfield = value
        End Set
    End Property

    <Description("A számlázó program fejlesztőjének neve"), DisplayName("Fejlesztő neve"), Category("Szoftver")> _
    Public Property softwareDevName As String
        Get
            Return softwareDevNamefield
        End Get
        Set(value As String)
            softwareDevNamefield = value
        End Set
    End Property

    <Description("A számlázó program fejlesztőjének működő email címe"), DisplayName("Fejlesztő email címe"), Category("Szoftver")> _
    Public Property softwareDevContact As String
        Get
            Return softwareDevContactfield
        End Get
        Set(value As String)
            softwareDevContactfield = value
        End Set
    End Property

    <Description("A számlázó program fejlesztőjének országkódja"), DisplayName("Fejlesztő országkódja"), Category("Szoftver")> _
    Public Property softwareDevCountryCode As String
        Get
            Return softwareDevCountryCodefield
        End Get
        Set(value As String)
            softwareDevCountryCodefield = value
        End Set
    End Property

    <Description("A számlázó program fejlesztőjének adószáma"), DisplayName("Fejlesztő adószáma"), Category("Szoftver")> _
    Public Property softwareDevTaxNumber As String
        Get
            Return softwareDevTaxNumberfield
        End Get
        Set(value As String)
            softwareDevTaxNumberfield = value
        End Set
    End Property

#End Region
#Region "[--- Felhasználó ---]"
    <Description("A technikai felhasználó login neve"), PropertyOrder(-5), DisplayName("Login név"), Category("Felhasználó")> _
    Public Property login As String
        Get
            Return loginfield
        End Get
        Set(value As String)
            loginfield = value
        End Set
    End Property

    <Description("Azon adózó adószámának első 8 jegye, aki az interfész szolgáltatását igénybe veszi, és akihez a technikai felhasználó tartozik"), Category("Felhasználó"), DisplayName("Adószám")> _
    Public Property taxNumber As String
        Get
            Return taxNumberfield
        End Get
        Set(value As String)
            taxNumberfield = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the plain string out of the XML file. The setter stores the string's UTF-8
    ''' bytes in encryptPassword, and the getter rebuilds the string from those bytes. Only the byte
    ''' array is serialized, so after a Load this getter still returns the stored password.
    ''' </summary>
    <Description("Technikai felhasználó jelszava"), DisplayName("Jelszó"), Category("Felhasználó"), PasswordPropertyText(True), XmlIgnore()> _
    Public Property password As String
        Get
            Return System.Text.Encoding.UTF8.GetString(encryptPassword)
        End Get
        Set(value As String)
            Me.passwordfield = value
            Me.encryptPassword = System.Text.Encoding.UTF8.GetBytes(value)
        End Set
    End Property
    ''' <summary>
    ''' Browsable(False) hides the raw bytes from the property grid. XmlSerializer writes them as
    ''' base64 under the element name "password", so the file uses the same name as the visible
    ''' property. Renaming that element would orphan settings already saved.
    ''' </summary>
    <Browsable(False), XmlElement(DataType:="base64Binary", ElementName:="password")> _
    Public Property encryptPassword As Byte()
        Get
            Return encryptpasswordfield
        End Get
        Set(value As Byte())
            encryptpasswordfield = value
        End Set
    End Property

    <Description("A technikai felhasználó aláírókulcsa"), DisplayName("Aláíró kulcs"), Category("Felhasználó")> _
    Public Property signKey As String
        Get
            Return signKeyfield
        End Get
        Set(value As String)
            signKeyfield = value
        End Set
    End Property

    <Description("Technikai felhasználó cserekulcsa"), DisplayName("Csere kulcs"), Category("Felhasználó")> _
    Public Property decKey As String
        Get
            Return decKeyfield
        End Get
        Set(value As String)
            decKeyfield = value
        End Set
    End Property
#End Region
#Region "[--- Teszt felhasználó ---]"
    ''' <summary>
    ''' Switches between the live credential set and the t_-prefixed test set.
    ''' </summary>
    <Description("A program teszt felhasználó adatokkal a NAV teszt szerverére küldi a jelentéseket"), TypeConverter(GetType(IgenNemTypeConverter)), DisplayName("Teszt mód használata"), Category("Teszt üzem")> _
    Public Property tesztUsed As Boolean
        Get
            Return t_tesztUsed
        End Get
        Set(value As Boolean)
            t_tesztUsed = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, so the test-send warning is on until the user turns it off.
    ''' </summary>
    <DisplayName("Teszt figyelmeztetés"), Description("Teszt üzemmóddban küldés figyelmeztetés"), Category("Teszt üzem"), TypeConverter(GetType(IgenNemTypeConverter))> _
    Public Property tesztWarning As Boolean
        Get
            Return t_warning
        End Get
        Set(value As Boolean)
            t_warning = value
        End Set
    End Property

    <Description("A technikai felhasználó login neve"), Category("Teszt üzem"), DisplayName("TESZT login név"), PropertyOrder(-5)> _
    Public Property t_login As String
        Get
            Return t_loginfield
        End Get
        Set(value As String)
            t_loginfield = value
        End Set
    End Property

    <Description("Azon adózó adószámának első 8 jegye, aki az interfész szolgáltatását igénybe veszi, és akihez a technikai felhasználó tartozik"), DisplayName("TESZT adószám"), Category("Teszt üzem")> _
    Public Property t_taxNumber As String
        Get
            Return t_taxNumberfield
        End Get
        Set(value As String)
            t_taxNumberfield = value
        End Set
    End Property

    ''' <summary>
    ''' Works the same way as password: plain text in the UI, UTF-8 bytes in t_encryptPassword, and
    ''' base64 under the element "t_password" in the XML.
    ''' </summary>
    <Description("Technikai felhasználó jelszava"), DisplayName("TESZT jelszó"), Category("Teszt üzem"), PasswordPropertyText(True), XmlIgnore()> _
    Public Property t_password As String
        Get
            Return System.Text.Encoding.UTF8.GetString(t_encryptPassword)
        End Get
        Set(value As String)
            Me.t_passwordfield = value
            Me.t_encryptPassword = System.Text.Encoding.UTF8.GetBytes(value)
        End Set
    End Property
    ''' <summary>
    ''' This element name must stay distinct from "password", or the two byte arrays would clash on
    ''' serialization.
    ''' </summary>
    <Browsable(False), XmlElement(DataType:="base64Binary", ElementName:="t_password")> _
    Public Property t_encryptPassword As Byte()
        Get
            Return t_encryptpasswordfield
        End Get
        Set(value As Byte())
            t_encryptpasswordfield = value
        End Set
    End Property

    <Description("A technikai felhasználó aláírókulcsa"), DisplayName("TESZT aláíró kulcs"), Category("Teszt üzem")> _
    Public Property t_signKey As String
        Get
            Return t_signKeyfield
        End Get
        Set(value As String)
            t_signKeyfield = value
        End Set
    End Property

    <Description("Technikai felhasználó cserekulcsa"), DisplayName("TESZT csere kulcs"), Category("Teszt üzem")> _
    Public Property t_decKey As String
        Get
            Return t_decKeyfield
        End Get
        Set(value As String)
            t_decKeyfield = value
        End Set
    End Property
#End Region
#Region "[--- SMTPemail ---]"
    <Description("A levél küldőjének email címe"), DisplayName("Feladó"), Category("Levélküldés")> _
    Public Property mailFrom As String
        Get
            Return mailFromfield
        End Get
        Set(value As String)
            mailFromfield = value
        End Set
    End Property

    <Description("A levél címzettjének email címe"), DisplayName("Címzett"), Category("Levélküldés")> _
    Public Property mailTo As String
        Get
            Return mailTofield
        End Get
        Set(value As String)
            mailTofield = value
        End Set
    End Property

    <Description("A levélmásolat címzettjének email címe"), DisplayName("Másolat címzettje"), Category("Levélküldés")> _
    Public Property mailCC As String
        Get
            Return mailCCfield
        End Get
        Set(value As String)
            mailCCfield = value
        End Set
    End Property

    <Description("A titkos levélmásolat címzettjének email címe"), DisplayName("Titkos másolat címzettje"), Category("Levélküldés")> _
    Public Property mailBCC As String
        Get
            Return mailBCCfield
        End Get
        Set(value As String)
            mailBCCfield = value
        End Set
    End Property

    <Description("A levél tárgya"), DisplayName("Tárgy"), Category("Levélküldés")> _
    Public Property mailSubject As String
        Get
            Return mailSubjectfield
        End Get
        Set(value As String)
            mailSubjectfield = value
        End Set
    End Property

    ''' <summary>
    ''' MultilineStringEditor lets the property grid edit a body that spans several lines.
    ''' </summary>
    <Description("Alapértelmezett szöveg, amely minden levélben elküldésre kerül"), DisplayName("Levél szövege"), Category("Levélküldés"), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property mailBody As String
        Get
            Return mailBodyfied
        End Get
        Set(value As String)
            mailBodyfied = value
        End Set
    End Property

    <Description("A levélküldő szolgáltató host neve vagy IP címe"), DisplayName("SMTP host"), Category("SMTP beállítások")> _
    Public Property smtpHost As String
        Get
            Return smtpHostfield
        End Get
        Set(value As String)
            smtpHostfield = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string, to match smtpPortfield.
    ''' </summary>
    <Description("A levélküldő szolgáltató poetja"), DisplayName("SMTP port"), Category("SMTP beállítások")> _
    Public Property smtpPort As String
        Get
            Return smtpPortfield
        End Get
        Set(value As String)
            smtpPortfield = value
        End Set
    End Property


    <Description("A feladó levelezési fiókjának belépési neve"), DisplayName("SMTP account"), Category("SMTP beállítások")> _
    Public Property smtpAccount As String
        Get
            Return smtpAccountfield
        End Get
        Set(value As String)
            smtpAccountfield = value
        End Set
    End Property

    ''' <summary>
    ''' Same round trip as password: the UTF-8 bytes go to encryptsmtpPassword and are serialized as
    ''' base64 under the element "smtpPassword".
    ''' </summary>
    <Description("A feladó levelezési fiókjának belépési jelszava"), DisplayName("SMTP password"), Category("SMTP beállítások"), PasswordPropertyText(True), XmlIgnore()> _
    Public Property smtpPassword As String
        Get
            Return System.Text.Encoding.UTF8.GetString(encryptsmtpPassword)
        End Get
        Set(value As String)
            Me.smtpPasswordfield = value
            Me.encryptsmtpPassword = System.Text.Encoding.UTF8.GetBytes(value)
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the grid. This array is the only form of the SMTP password that reaches the XML.
    ''' </summary>
    <Browsable(False), XmlElement(DataType:="base64Binary", ElementName:="smtpPassword")> _
    Public Property encryptsmtpPassword As Byte()
        Get
            Return encryptsmtpPasswordfield
        End Get
        Set(value As Byte())
            encryptsmtpPasswordfield = value
        End Set
    End Property

    <Description("A levélküldő szolgáltató SSL hitelesítést igényel"), DisplayName("SSL használata"), Category("SMTP beállítások"), TypeConverter(GetType(IgenNemTypeConverter))> _
    Public Property smtpUseSSL As Boolean
        Get
            Return smtpUseSSLfield
        End Get
        Set(value As Boolean)
            smtpUseSSLfield = value
        End Set
    End Property
#End Region
#Region "[--- XML teszt ---]"
    ''' <summary>
    ''' PropertyOrder(-1) places this entry earlier within its category than its neighbours.
    ''' </summary>
    <Description("Használ-e harmadik féltől származó XML validátor programot?"), PropertyOrder(-1), TypeConverter(GetType(IgenNemTypeConverter)), Category("XML validáció"), DisplayName("3rd XML validátor")> _
    Public Property testToolUsing As Boolean
        Get
            Return testToolUsingfield
        End Get
        Set(value As Boolean)
            testToolUsingfield = value
        End Set
    End Property

    ''' <summary>
    ''' FileNameEditor gives the grid a file-picker button for the validator executable.
    ''' </summary>
    <Description("A harmadik féltől származó XML validátor program elérési útvonala"), DisplayName("3rd XML validátor útvonala"), Category("XML validáció"), Editor(GetType(System.Windows.Forms.Design.FileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property testToolPath As String
        Get
            Return testToolPathfield
        End Get
        Set(value As String)
            testToolPathfield = value
        End Set
    End Property

    ''' <summary>
    ''' The description names {0} and {1} as placeholders. The value is a format string in which the
    ''' XML file and the XSD file are substituted.
    ''' </summary>
    <DisplayName("3rd XML validátor parancs"), Category("XML validáció"), Description("A harmadik féltől származó XML validátor program paramétersora {0} az XML fájl, {1} az XSD fájl behelyettesítése")> _
    Public Property testToolCommand As String
        Get
            Return testToolCommandfield
        End Get
        Set(value As String)
            testToolCommandfield = value
        End Set
    End Property

    <Description("A validáció alapjául szolgáló XSD fájl elérési útvonala"), DisplayName("XSD fájl útvonala"), Category("XML validáció"), Editor(GetType(System.Windows.Forms.Design.FileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property testXSDpath As String
        Get
            Return testXSDpathfield
        End Get
        Set(value As String)
            testXSDpathfield = value
        End Set
    End Property
#End Region
#Region "[--- Proxy ---]"
    ''' <summary>
    ''' A plain string with no validation, so an empty value stays empty here.
    ''' </summary>
    <Description("A NAV online számla szolgáltatás alapcíme (pl. https://.../invoiceService/v2/). Üresen a program beépített (éles vagy teszt) címe"), DisplayName("Szolgáltatás címe"), Category("PROXY")> _
    Public Property serviceUrl As String
        Get
            Return serviceUrlfield
        End Get
        Set(value As String)
            serviceUrlfield = value
        End Set
    End Property

    ''' <summary>
    ''' Shares dropdownconverter with softwareOperation. The converter picks its list and mapping by
    ''' the property name "proxyUsed", so renaming this property would break the drop-down.
    ''' </summary>
    <Description("A kapcsolat elérése proxyn kesreztül történik?"), TypeConverter(GetType(dropdownconverter)), DisplayName("Proxy használata"), Category("PROXY")> _
    Public Property proxyUsed As Integer
        Get
            Return proxyUsedfield
        End Get
        Set(value As Integer)
            proxyUsedfield = value
        End Set
    End Property

    <Description("A proxy szerver címe és portja"), DisplayName("PROXY cím és port"), Category("PROXY")> _
    Public Property proxy As String
        Get
            Return proxyfield
        End Get
        Set(value As String)
            proxyfield = value
        End Set
    End Property

    <Description("A proxy szerver felhaználó neve"), DisplayName("Felhasználónév"), Category("PROXY")> _
    Public Property proxyAccount As String
        Get
            Return proxyAccountfield
        End Get
        Set(value As String)
            proxyAccountfield = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other password properties, this getter and setter use the backing field
    ''' encryptproxyPasswordfield directly instead of the wrapping property. The effect is the same:
    ''' UTF-8 bytes stored, and base64 under the element "proxyPassword".
    ''' </summary>
    <Description("A proxy szerver felhasználó jelszava"), DisplayName("Jelszó"), Category("PROXY"), PasswordPropertyText(True), XmlIgnore()> _
    Public Property proxyPassword As String
        Get
            Return System.Text.Encoding.UTF8.GetString(encryptproxyPasswordfield)
        End Get
        Set(value As String)
            Me.proxyPasswordfield = value
            Me.encryptproxyPasswordfield = System.Text.Encoding.UTF8.GetBytes(value)
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the grid, and the only form of the proxy password written to the XML.
    ''' </summary>
    <Browsable(False), XmlElement(DataType:="base64Binary", ElementName:="proxyPassword")> _
    Public Property encryptproxyPassword As Byte()
        Get
            Return encryptproxyPasswordfield
        End Get
        Set(value As Byte())
            encryptproxyPasswordfield = value
        End Set
    End Property

    <Description("Helyi IP címekre proxihasználat nélküli küldés?"), DisplayName("Bypass Local"), Category("PROXY"), TypeConverter(GetType(IgenNemTypeConverter))> _
    Public Property proxyLocalBypass As Boolean
        Get
            Return proxyLocalBypassfield
        End Get
        Set(value As Boolean)
            proxyLocalBypassfield = value
        End Set
    End Property

#End Region
#End Region
#Region "[--- A Load,Save és Crypt metódusok ---]"
    ''' <summary>
    ''' Builds and returns a new AppSettings read from OnlineSzamla.config next to the executing
    ''' assembly. It does not fill the current instance, so callers must use the returned object. A
    ''' missing file or any failure gives a default instance.
    ''' </summary>
    Public Function Load() As AppSettings
        Dim xmlSerializer As New XmlSerializer(GetType(AppSettings))
        Dim sPrefs As String = Nothing
        Try
            ' Resolves the config location from the assembly's own folder, not the current working
            ' directory.
            Dim appPath As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            If File.Exists(appPath & "\OnlineSzamla.config") Then
                Dim xTextReader As TextReader = New StringReader(File.ReadAllText(appPath & "\OnlineSzamla.config"))
                ' XML elements absent from the file keep the field defaults, so older config files
                ' still load.
                Dim loadedSettings = DirectCast(xmlSerializer.Deserialize(xTextReader), AppSettings)
                Return loadedSettings
            Else
                Return New AppSettings()
            End If
        Catch ex As Exception
            ' Any read or parse error is shown in a message box and swallowed. The caller then
            ' receives defaults and cannot tell them apart from a missing file.
            MessageBox.Show(ex.Message)
            Return New AppSettings()
        End Try
    End Function

    ''' <summary>
    ''' Loads the XML from the navonlineparam column of the rows returned by commandString. The
    ''' result is a new instance, as in the file-based Load.
    ''' </summary>
    Public Function Load(ByVal connectionString As String, ByVal commandString As String) As AppSettings
        Dim xmlSerializer As New XmlSerializer(GetType(AppSettings))
        Dim sPrefs As String = Nothing
        Try
            Using conn As New SqlClient.SqlConnection(connectionString)
                Using command As New SqlClient.SqlCommand(commandString, conn)
                    conn.Open()
                    Using reader As SqlClient.SqlDataReader = command.ExecuteReader()
                        ' Every row is read and each one overwrites sPrefs, so with several rows
                        ' the last row's value wins. If the last row's value is NULL, the result
                        ' is Nothing, and defaults are returned below.
                        While (reader.Read())
                            ' GetOrdinal throws if the query result has no column named
                            ' navonlineparam. That exception lands in the Catch, which returns
                            ' defaults.
                            sPrefs = If(reader.IsDBNull(reader.GetOrdinal("navonlineparam")), Nothing, CStr(reader("navonlineparam")))
                        End While
                    End Using
                End Using
            End Using
            ' When no rows came back, or the last value was NULL or an empty string, a fresh
            ' default instance is returned.
            If (sPrefs Is System.DBNull.Value OrElse String.IsNullOrEmpty(sPrefs)) Then
                Return New AppSettings()
            Else
                Dim xTextReader As TextReader = New StringReader(sPrefs)
                Dim loadedSettings = DirectCast(xmlSerializer.Deserialize(xTextReader), AppSettings)
                Return loadedSettings
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return New AppSettings()
        End Try
    End Function

    ''' <summary>
    ''' Serializes the current instance and overwrites OnlineSzamla.config in the assembly folder,
    ''' the same path Load reads. Errors are only shown in a message box.
    ''' </summary>
    Public Sub Save()
        Try
            Dim xmlSerializer As New XmlSerializer(GetType(AppSettings))
            ' StringWriterWithEncoding is given UTF-8, so the serialized XML declaration names
            ' utf-8 and not the utf-16 that a plain StringWriter would report.
            Dim sw As New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            xmlSerializer.Serialize(sw, Me)
            Dim sPrefs As String = Nothing
            Dim appPath As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            Dim writer As New StreamWriter(appPath & "\OnlineSzamla.config")
            ' Passing the StringWriter writes its text, which is its ToString result, into the
            ' file.
            writer.Write(sw)
            writer.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub Save(ByVal connectionString As String, ByVal commandString As String)
        Try
            Dim xmlSerializer As New XmlSerializer(GetType(AppSettings))
            ' A plain StringWriter is used here, unlike the file Save. Its text is handed to SQL
            ' as a string parameter, not as bytes.
            Dim sw = New StringWriter()
            xmlSerializer.Serialize(sw, Me)

            Using conn As New SqlClient.SqlConnection(connectionString)
                conn.Open()
                Using command As New SqlClient.SqlCommand
                    command.Connection = conn
                    command.CommandType = CommandType.Text
                    command.CommandText = commandString

                    ' The parameter name must match the name used in commandString, or the command
                    ' fails. The failure is shown in a message box.
                    command.Parameters.Add("@navonlineparam", System.Data.SqlDbType.Xml).Value = sw.ToString
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Serializes the current settings through a DES CryptoStream into a file at the path in
    ''' filename, then reopens that file with a decrypting stream and deserializes it again. The
    ''' same key and IV bytes are used for both directions, so the read-back succeeds only if they
    ''' stay identical.
    ''' </summary>
    Public Sub crytapp()
        Dim KeyBytes As Byte() = System.Text.Encoding.ASCII.GetBytes("CHANGEME")

        Dim IVBytes As Byte() = New Byte(7) {1, 2, 3, 4, 5, 6, 7, 8}

        Dim filename As [String] = "C:\path\to.file"
        Dim DES As New DESCryptoServiceProvider()
        '2. Write an encrypted file
        Using fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
            ' Disposing the CryptoStream at the end of the Using block flushes the final padded
            ' block. That must happen before the file is reopened for reading below.
            Using encStream As CryptoStream = New CryptoStream(fs, DES.CreateEncryptor(KeyBytes, IVBytes), CryptoStreamMode.Write)

                '1. Serialize the object
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(AppSettings))
                serializer.Serialize(encStream, Me)
            End Using
        End Using
        '3. Read and decrypt an encrypted file
        Using fsin As New FileStream(filename, FileMode.Open, FileAccess.Read)
            ' Reading happens in a separate Using block after the writer's file handle has closed.
            ' Opening the file while the writer still holds it would fail.
            Using dectStream As CryptoStream = New CryptoStream(fsin, DES.CreateDecryptor(KeyBytes, IVBytes), CryptoStreamMode.Read)
                '3. Deserialize the object

                Dim deserializer As XmlSerializer = New XmlSerializer(GetType(AppSettings))
                ' The restored object is held only in this local variable. The current instance is
                ' not changed by the round trip.
                Dim loadedSettings As AppSettings = DirectCast(deserializer.Deserialize(dectStream), AppSettings)
            End Using
        End Using

    End Sub
#End Region

#Region "[ --- type converterek --- ]"
    ''' <summary>
    ''' Converts between Boolean values and the words "Igen"/"Nem" for the property grid. Standard
    ''' values are True and False, which the grid shows through ConvertTo.
    ''' </summary>
    Public Class IgenNemTypeConverter
        Inherits System.ComponentModel.TypeConverter

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        End Function

        ''' <summary>
        ''' String input is matched case-insensitively. Any text other than igen or nem raises an
        ''' exception, which the property grid reports as an invalid value.
        ''' </summary>
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            If value.[GetType]() Is GetType(String) Then
                ' ToLower makes "Igen", "IGEN" and "igen" all map to True.
                If CStr(value).ToLower() = "igen" Then
                    Return True
                ElseIf CStr(value).ToLower = "nem" Then
                    Return False
                Else
                    Throw New Exception("Az érték ""Igen"" vagy ""Nem"" lehet")


                End If
            End If
            ' Input that is not a string goes to the base converter.
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If destinationType Is GetType(String) Then
                ' A True value becomes "Igen" and a False value becomes "Nem". The IIf result is
                ' returned as an Object holding that string.
                Return IIf(CType(value, Boolean), "Igen", "Nem")
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

        ''' <summary>
        ''' True makes the grid show a drop-down. GetStandardValuesExclusive is not overridden, so
        ''' typed text is still allowed and is checked by ConvertFrom.
        ''' </summary>
        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' The two Boolean values listed here are what the grid offers. Each one is displayed
        ''' through ConvertTo as "Igen" or "Nem".
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
            Dim myArr As Boolean() = New Boolean(1) {True, False}
            Dim myCollection As System.ComponentModel.TypeConverter.StandardValuesCollection = New System.ComponentModel.TypeConverter.StandardValuesCollection(myArr)
            Return myCollection
        End Function

    End Class

    ''' <summary>
    ''' One converter serves several integer properties. It picks a display list and a mapping by
    ''' inspecting context.PropertyDescriptor.Name, so it relies on the property names and on a
    ''' non-null context.
    ''' </summary>
    Public Class dropdownconverter
        Inherits System.ComponentModel.TypeConverter

        ''' <summary>
        ''' npProxy holds the proxy labels in the order of their integer codes 0, 1 and 2, matching
        ''' the Select Case in ConvertTo and ConvertFrom.
        ''' </summary>
        Private npProxy As List(Of String) = New List(Of String)
        Private npProxyID As List(Of String) = New List(Of String)
        ''' <summary>
        ''' npszamla is used with indices counted from 1, while npSOT is used with indices counted
        ''' from 0. Their conversions below differ by one for that reason.
        ''' </summary>
        Private npszamla As String() = {"Alap", "Extra", "Csekk", "Design", "Logós", "Termékdíjas", "Kétnyelvű"}
        Private npSOT As String() = {"Local software", "Online szervíz"}

        Public Sub New()
            npProxy.Add("Nincs")
            npProxyID.Add("0")
            npProxy.Add("Alapértelmezett")
            npProxyID.Add("1")
            npProxy.Add("Dedikált")
            npProxyID.Add("2")
        End Sub
        ''' <summary>
        ''' Returns the labels as strings, and the grid turns a chosen label back into an integer
        ''' through ConvertFrom. For example, picking "Dedikált" for proxyUsed stores 2.
        ''' </summary>
        Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
            Dim myName = context.PropertyDescriptor.Name
            Select Case myName.ToLower
                Case "proxyused"
                    Return New TypeConverter.StandardValuesCollection(npProxy)
                Case "npszamla"
                    Return New TypeConverter.StandardValuesCollection(npszamla)
                Case "softwareoperation"
                    Return New TypeConverter.StandardValuesCollection(npSOT)
            End Select

            ' Property names not handled above get no standard values.
            Return Nothing
        End Function

        Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean

            ' For these names, conversion is claimed for any type, not only String. Other names
            ' defer to the base converter.
            If context.PropertyDescriptor.Name.ToUpper() = "PROXYUSED" Or _
                context.PropertyDescriptor.Name.ToUpper() = "NPAFATIPUS" Or _
                context.PropertyDescriptor.Name.ToUpper() = "SOFTWAREOPERATION" Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        End Function
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            If context.PropertyDescriptor.Name.ToUpper() = "PROXYUSED" Or _
                 context.PropertyDescriptor.Name.ToUpper() = "NPAFATIPUS" Or _
                 context.PropertyDescriptor.Name.ToUpper() = "SOFTWAREOPERATION" Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function


        ''' <summary>
        ''' Only an Int32 converted to String is mapped. If context is missing, the plain number
        ''' text is returned.
        ''' </summary>
        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If destinationType Is GetType(String) AndAlso Not (value Is Nothing) AndAlso value.[GetType]() Is GetType(Int32) Then
                If (context IsNot Nothing) Then
                    If context.PropertyDescriptor.Name.ToUpper() = "NPSZAMLA" Then
                        ' Example: 1 gives "Alap" and 7 gives "Kétnyelvű". A value of 0 or above 7
                        ' throws an index-out-of-range error.
                        Return npszamla(value - 1)
                    End If
                    If context.PropertyDescriptor.Name.ToUpper() = "SOFTWAREOPERATION" Then
                        ' Example: 0 gives "Local software" and 1 gives "Online szervíz". Any
                        ' other value throws an index-out-of-range error.
                        Return npSOT(value)
                    End If
                    Dim returnstring As String = String.Empty
                    ' All remaining names use the proxy mapping. For example, 5 falls to Case Else
                    ' and is shown as "Nincs".
                    Select Case value
                        Case 1
                            Return "Alapértelmezett"
                        Case 2
                            Return "Dedikált"
                        Case Else
                            Return "Nincs"
                    End Select

                Else
                    Return value.ToString()
                End If

            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function


        ''' <summary>
        ''' Maps a selected or typed label back to its integer. This mirrors ConvertTo for each
        ''' property name.
        ''' </summary>
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
            If value.[GetType]() Is GetType(String) Then

                If context.PropertyDescriptor.Name.ToUpper() = "NPSZAMLA" Then
                    ' Array.IndexOf gives -1 for an unknown label, so an unmatched npszamla text
                    ' becomes 0.
                    Return Array.IndexOf(npszamla, value) + 1
                End If
                If context.PropertyDescriptor.Name.ToUpper() = "SOFTWAREOPERATION" Then
                    ' Matching here is exact and case-sensitive, so an unknown label gives -1 and
                    ' is stored as that integer.
                    Return Array.IndexOf(npSOT, value)
                End If
                Dim n As Integer = 0
                Dim svalue As String = value.ToString().ToLower
                ' Proxy labels are compared in lower case, and any unrecognised text falls back to
                ' 0, meaning "Nincs".
                Select Case svalue
                    Case "alapértelmezett"
                        Return 1
                    Case "dedikált"
                        Return 2
                    Case Else
                        Return 0
                End Select

            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        ''' <summary>
        ''' True limits the grid to the listed labels, so the user cannot type free text for these
        ''' properties.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
            Return True

        End Function


    End Class
#End Region

End Class
