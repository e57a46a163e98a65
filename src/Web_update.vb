Imports System.Configuration

''' <summary>
''' Update check: asks the update server named by the UpdateServer setting (App.config) for the
''' newest version and compares it with this program's version.
''' </summary>
Module Web_update

    ''' <summary>
    ''' 1 when the user asked for the check (Help > Check for Update); 0 at start, where only a
    ''' newer version is reported.
    ''' </summary>
    Public CheckUpdate As Integer

    Public Sub VersionCheck()
        Dim v As System.Version = My.Application.Info.Version
        Dim current As New System.Version(v.Major, v.Minor, v.Build)
        Dim newest As System.Version = Nothing
        Try
            Using client As New System.Net.WebClient
                newest = New System.Version(client.DownloadString(ConfigurationManager.AppSettings("UpdateServer")).Trim())
            End Using
        Catch ex As Exception
            ' Unreachable server or no version number: newest stays Nothing.
        End Try

        If newest Is Nothing Then
            If CheckUpdate = 1 Then MsgBox("The update server could not be reached. Please try again later.")
        ElseIf newest > current Then
            MsgBox("A newer version of Anchor Pro (v" & newest.ToString() & ") is available.")
        ElseIf CheckUpdate = 1 Then
            MsgBox("This version of Anchor Pro (v" & current.ToString() & ") is current.")
        End If
        CheckUpdate = 0
    End Sub

End Module
