' Stand-in for the maker's library of typed helpers, which no registry serves: only the members
' that ApplicationOptions calls, written from its callers.
Namespace LIB_0003.BELVITRALibTypes

    Public NotInheritable Class TString

        ''' <summary>
        ''' True when both strings hold the same characters.
        ''' </summary>
        Public Shared Shadows Function Equals(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(a, b, StringComparison.Ordinal)
        End Function
    End Class

    Public NotInheritable Class TInteger

        Public Shared Shadows Function Equals(ByVal a As Integer, ByVal b As Integer) As Boolean
            Return a = b
        End Function
    End Class
End Namespace
