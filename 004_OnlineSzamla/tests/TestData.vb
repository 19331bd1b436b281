Imports System.IO

Public Module TestData

    ''' <summary>
    ''' Builds the path of a file in the data folder under the test run's base directory, without
    ''' checking that it exists.
    ''' </summary>
    Public Function DataFile(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

End Module
