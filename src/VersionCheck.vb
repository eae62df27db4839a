Imports System.Text.RegularExpressions

''' <summary>
''' Compares the version that the maker's version page names with the running one.
''' </summary>
Module VersionCheck

    ''' <summary>
    ''' Takes the newest version that the first group of pattern finds in html. When it is newer than
    ''' currentVersion the user is told; the same or an older one says nothing.
    ''' </summary>
    Public Sub ProductVersionCheck(ByVal pattern As String, ByVal appName As String, ByVal currentVersion As String, ByVal html As String)
        Dim newest As Version = Nothing
        For Each m As Match In Regex.Matches(html, pattern)
            Dim found As Version = ParseVersion(m.Groups(1).Value)
            If newest Is Nothing OrElse found > newest Then newest = found
        Next

        If newest Is Nothing OrElse newest <= ParseVersion(currentVersion) Then Exit Sub

        MsgBox(appName & "の新しいバージョン " & newest.ToString() & " が公開されています" & vbCrLf & "現在のバージョン " & currentVersion, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, appName)
    End Sub

    ''' <summary>The numbers of a version such as 1.2.3+abc: what follows "+" is build metadata and has no order.</summary>
    Private Function ParseVersion(ByVal text As String) As Version
        Return New Version(text.Trim().Split("+"c)(0))
    End Function

End Module
