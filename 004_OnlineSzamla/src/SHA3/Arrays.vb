' Shared byte-array helpers: Clone copies or passes Nothing through, and Fill sets every element.
Namespace SHA3
Friend MustInherit Class Arrays

    Public Shared Function Clone(data As Byte()) As Byte()
        Return If(data Is Nothing, Nothing, DirectCast(data.Clone(), Byte()))
    End Function

    Public Shared Sub Fill(buf As Byte(), b As Byte)
        Dim c As Integer = buf.Length
        While c > 0
            ' Decrement returns the lowered count, so indices run from Length-1 down to 0.
            buf(System.Threading.Interlocked.Decrement(c)) = b
        End While
    End Sub

End Class
End Namespace
