''' <summary>
''' Reproduces classic VB Left, Mid and Right on top of String.Substring: Mid takes 1-based start
''' positions, and lengths running past the end are cut off instead of throwing.
''' </summary>
Public Class VBStrings
    Public Shared Function Left(stTarget As String, _
       ByVal iLength As Integer) As String

        ' A length longer than the string returns it whole, so Left("abc", 5) gives "abc".
        If iLength <= stTarget.Length Then
            Return stTarget.Substring(0, iLength)
        Else
            Return stTarget
        End If
    End Function

    Public Shared Function Mid(stTarget As String, _
       ByVal iStart As Integer) As String

        If iStart <= stTarget.Length Then
            ' The 1-based start becomes a 0-based index, so Mid("hello", 2) gives "ello".
            Return stTarget.Substring(iStart - 1)
        Else
            Return String.Empty
        End If
    End Function

    Public Shared Function Mid(stTarget As String, _
       ByVal iStart As Integer, _
       ByVal iLength As Integer) As String

        If iStart <= stTarget.Length Then
            ' The last requested character sits at iStart + iLength - 1, so Mid("hello", 4, 5)
            ' would end at 8 and instead returns "lo".
            If iStart + iLength - 1 <= stTarget.Length Then
                Return stTarget.Substring(iStart - 1, iLength)
            Else
                Return stTarget.Substring(iStart - 1)
            End If
        Else
            Return String.Empty
        End If
    End Function

    Public Shared Function Right(stTarget As String, _
       ByVal iLength As Integer) As String
        If iLength <= stTarget.Length Then
            ' Right("hello", 2) starts at index 3, giving "lo".
            Return stTarget.Substring(stTarget.Length - iLength)
        Else
            Return stTarget
        End If
    End Function
End Class
