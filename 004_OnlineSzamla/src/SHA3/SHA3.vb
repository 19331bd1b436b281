Imports System
Imports System.IO
Imports System.Text

Namespace SHA3
''' <summary>
''' Both methods hash in one pass: a single BlockUpdate over the whole input, then DoFinal into a
''' buffer whose length is the digest's reported size, so DoFinal can write from offset 0.
''' </summary>
Public Class SHA3

    ''' <summary>
    ''' Calculates the SHA3 hash string of a string
    ''' </summary>
    Public Shared Function CalculateSHA3(ByVal source As String, ByVal bitsize As SHA3Bitsize) As String
        ' ASCII encoding turns every non-ASCII character into '?', so such strings hash the same
        ' as their '?'-substituted form.
        Dim input As Byte() = Encoding.ASCII.GetBytes(source)

        Dim digest As New Sha3Digest(bitsize)
        digest.BlockUpdate(input, 0, input.Length)
        Dim hash As Integer = digest.GetDigestSize()
        Dim shaResult As Byte() = New Byte(0 To hash - 1) {}
        digest.DoFinal(shaResult, 0)
        ' BitConverter yields text like "0A-FF"; stripping the dashes gives uppercase hex "0AFF",
        ' two characters per byte.
        Return BitConverter.ToString(shaResult, 0).Replace("-", "")
    End Function
    ''' <summary>
    ''' Calculates the SHA3 hash byte array of a file
    ''' </summary>
    Public Shared Function CalculateSHA3Byte(ByVal filepath As String, ByVal bitsize As SHA3Bitsize) As Byte()
        If Not File.Exists(filepath) Then
            Throw New FileNotFoundException("Cannot find file: " + filepath)
        End If

        ' The entire file is loaded into memory before hashing.
        Dim input As Byte() = File.ReadAllBytes(filepath)

        Dim digest As New Sha3Digest(bitsize)
        digest.BlockUpdate(input, 0, input.Length)
        Dim hash As Integer = digest.GetDigestSize()
        Dim shaResult As Byte() = New Byte(0 To hash - 1) {}
        digest.DoFinal(shaResult, 0)
        Return shaResult
    End Function
End Class
End Namespace
