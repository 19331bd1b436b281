Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Security.Cryptography.X509Certificates
Imports system.Windows.Forms
''' <summary>
''' All validation text builds up in strSchemaMess or strDocMess, and each Validate method returns
''' the same text it left there.
''' </summary>
Public Class DocSchemaValidator
    Dim doc As XmlDocument
    Dim xSchema As XmlSchema
    Public Property strSchemaMess As String = String.Empty
    Public Property strDocMess As String = String.Empty
    Private validationEventHandler As ValidationEventHandler

    Public Sub New()
        validationEventHandler = New ValidationEventHandler(AddressOf Me.Schema_ValidationEventHandler)
        xSchema = New XmlSchema
        doc = New XmlDocument
    End Sub

    Private Sub xSet_ValidationEventHandler(sender As Object, e As ValidationEventArgs)
        Throw New Exception("Az operáció nem implementált még")
    End Sub

    ''' <summary>
    ''' Keeps only the latest message, so an earlier schema warning is overwritten by the next one.
    ''' </summary>
    Private Sub Schema_ValidationEventHandler(
         ByVal sender As Object, ByVal e As ValidationEventArgs)
        'in this method you can handle the message sent by the xmlschema validation event
        strSchemaMess = e.Message
    End Sub
    ''' <summary>
    ''' An empty result means the schema was read without errors or warnings. A read failure, such
    ''' as a missing file, returns the exception message.
    ''' </summary>
    Function ValidateSchema(schemaFile As String) As String
        strSchemaMess = ""


        Try
            Using schemaReader As XmlReader = XmlReader.Create(schemaFile)
                xSchema = XmlSchema.Read(schemaReader, _
                             New ValidationEventHandler( _
                                    AddressOf Schema_ValidationEventHandler))
            End Using


        Catch e As Exception
            strSchemaMess = e.Message
        End Try

        Return strSchemaMess
    End Function
    ''' <summary>
    ''' This only checks well-formedness by loading the file. No schema is involved, and an empty
    ''' result means it loaded.
    ''' </summary>
    Function ValidateDocument(xmldoc As String) As String
        strDocMess = ""

        Try
            doc.Load(xmldoc)

        Catch e As Exception
            strDocMess &= " " & e.Message
        End Try

        Return strDocMess
    End Function


    ''' <summary>
    ''' strSchemaMess is cleared at the start, so only this call's messages are returned.
    ''' </summary>
    Public Function ValidateStringAgainstSchema(ByVal xmlString As String, schema As String) As String
        ' Declare local objects.
        Dim r As XmlReader
        Dim sr As StringReader
        Dim settings As XmlReaderSettings


        strSchemaMess = ""

        ValidationEventHandler = New ValidationEventHandler( _
              AddressOf Schema_ValidationEventHandler)

        ' Initialize the XmlReaderSettings object.
        ' to be used for creating the XmlReader object.
        settings = New XmlReaderSettings()

        '1 - az XMLSchema Set létrehozásának sorrendje nem cserélhető fel!!!
        Using schemaReader As XmlReader = XmlReader.Create(schema, New System.Xml.XmlReaderSettings() With {.XmlResolver = Nothing})
            settings.Schemas.Add(XmlSchema.Read(schemaReader, New ValidationEventHandler(AddressOf Schema_ValidationEventHandler)))
        End Using

        ' Set the validation type to Schema.
        settings.ValidationType = ValidationType.Schema

        ' Add the ValidationEventHandler.
        AddHandler settings.ValidationEventHandler, AddressOf Me.settings_ValidationEventHandler

        ' The ProcessInlineSchema, ProcessSchemaLocation, 
        ' and ReportValidationWarnings
        ' flags are added in addition to the default flags.
        settings.ValidationFlags = XmlSchemaValidationFlags.ProcessInlineSchema Or
                                   XmlSchemaValidationFlags.ProcessSchemaLocation Or
                                   XmlSchemaValidationFlags.ReportValidationWarnings Or
                                   XmlSchemaValidationFlags.ProcessIdentityConstraints Or
                                   XmlSchemaValidationFlags.AllowXmlAttributes

        sr = New StringReader(xmlString)

        ' Create the XmlReader object.
        r = XmlReader.Create(sr, settings)

        ' Reading to the end is the validation itself. Schema errors go to
        ' settings_ValidationEventHandler and reading continues. Malformed XML throws and stops at
        ' the first error.
        Try

            ' Parse the file.
            Do While r.Read()

            Loop

        Catch xmlEx As Exception
            strSchemaMess &= vbCrLf & xmlEx.Message
        Finally
            ' Close the XmlReader object.
            r.Close()
            sr.Close()
            r = Nothing
            ' "XML OK" is set only when nothing at all was recorded. Warnings count too, because
            ' ReportValidationWarnings sends them to the same handler.
            If String.IsNullOrEmpty(strSchemaMess) Then
                strSchemaMess = "XML OK"
            End If

        End Try

        Return strSchemaMess

    End Function
    ''' <summary>
    ''' The file checks return fixed messages for missing files. Schema reading and reader creation
    ''' sit outside the Try, so an invalid XSD or unreadable XML file throws to the caller. As
    ''' above, strSchemaMess is cleared at the start.
    ''' </summary>
    Public Function ValidateAgainstSchema(xdoc As String, schema As String) As String
        If Not System.IO.File.Exists(xdoc) Then
            Return "Nem található az XML fájl"
        End If
        If Not System.IO.File.Exists(schema) Then
            Return "Nem található az XSD fájl"
        End If
        ' Declare local objects.
        Dim r As XmlReader
        Dim settings As XmlReaderSettings


        strSchemaMess = ""

        ValidationEventHandler = New ValidationEventHandler(AddressOf Schema_ValidationEventHandler)

        ' Initialize the XmlReaderSettings object.
        ' to be used for creating the XmlReader object.
        settings = New XmlReaderSettings()
        ' The schema reader gets no resolver, so it fetches no external DTD or entities while
        ' reading the XSD.
        Using schemaReader As XmlReader = XmlReader.Create(schema, New System.Xml.XmlReaderSettings() With {.XmlResolver = Nothing})
            settings.Schemas.Add(XmlSchema.Read(schemaReader, New ValidationEventHandler(AddressOf Schema_ValidationEventHandler)))
        End Using


        ' Set the validation type to Schema.
        settings.ValidationType = ValidationType.Schema

        ' Add the ValidationEventHandler.
        AddHandler settings.ValidationEventHandler, AddressOf Me.settings_ValidationEventHandler

        ' The ProcessInlineSchema, ProcessSchemaLocation, 
        ' and ReportValidationWarnings
        ' flags are added in addition to the default flags.
        settings.ValidationFlags = XmlSchemaValidationFlags.ProcessInlineSchema Or
                                   XmlSchemaValidationFlags.ProcessSchemaLocation Or
                                   XmlSchemaValidationFlags.ReportValidationWarnings Or
                                   XmlSchemaValidationFlags.ProcessIdentityConstraints Or
                                   XmlSchemaValidationFlags.AllowXmlAttributes


        ' Create the XmlReader object.
        r = XmlReader.Create(xdoc, settings)

        Try

            ' Parse the file.
            Do While r.Read()

            Loop

        Catch xmlEx As Exception
            strSchemaMess &= vbCrLf & xmlEx.Message
        Finally
            ' Close the XmlReader object.
            r.Close()

            If String.IsNullOrEmpty(strSchemaMess) Then
                strSchemaMess = "XML OK"
            End If

        End Try

        Return strSchemaMess


    End Function

    ' Display any warnings or errors.
    Private Sub settings_ValidationEventHandler(sender As Object, e As ValidationEventArgs)
        ' Each error or warning is appended with its line and position, so one run can report
        ' several problems.
        strSchemaMess &= "Hibaüzenet" & e.Message & vbLf & _
                                      " Hiba sora:" & e.Exception.LineNumber _
                                      & vbLf & " Hiba pozíció:" & _
                                      e.Exception.LinePosition & vbCrLf

    End Sub

End Class
