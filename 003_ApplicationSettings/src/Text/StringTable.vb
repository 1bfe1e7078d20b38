' Stand-in for the program's hidden string table, whose texts are not in these files: each
' member returns its own name, except zn, which the code states is a zero-length string.
Namespace App.Text
Friend Class StringTable
    Friend Shared Function zz() As String
        Return NameOf(zz)
    End Function
    Friend Shared Function zy() As String
        Return NameOf(zy)
    End Function
    Friend Shared Function zn() As String
        Return ""
    End Function
    Friend Shared Function zv() As String
        Return NameOf(zv)
    End Function
    Friend Shared Function zw() As String
        Return NameOf(zw)
    End Function
    Friend Shared Function zx() As String
        Return NameOf(zx)
    End Function
    Friend Shared Function yi() As String
        Return NameOf(yi)
    End Function
    Friend Shared Function yt() As String
        Return NameOf(yt)
    End Function
End Class
End Namespace
