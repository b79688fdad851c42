''' <summary>
''' Edits this machine's settings file, TEMP_SETTINGS.TXT beside the program, which the screens'
''' Load_Tempsettings read after OK: "KEY,value;" pairs for BENEFIT_SEARCH and DIRECT_GRID_FOCUS.
''' </summary>
Public Class TEMP_SETTINGS

    Private ReadOnly Property SettingsFile As String
        Get
            Return IO.Path.Combine(Application.StartupPath, "TEMP_SETTINGS.TXT")
        End Get
    End Property

    Private Sub TEMP_SETTINGS_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Runs on each showing, so the boxes follow the file as it is now; both are cleared first
        ' so a missing file or key reads as unchecked.
        If Not Visible Then Exit Sub
        CHKBenefitSearch.Checked = False
        CHKDirectGridFocus.Checked = False
        If Not IO.File.Exists(SettingsFile) Then Exit Sub
        For Each entry As String In IO.File.ReadAllText(SettingsFile).Split(";"c)
            Dim pair() As String = entry.Split(","c)
            ' The ";" after the last pair leaves an empty entry with no comma, skipped here.
            If pair.Length < 2 Then Continue For
            If pair(0).Trim = "BENEFIT_SEARCH" Then CHKBenefitSearch.Checked = Val(pair(1)) = 1
            If pair(0).Trim = "DIRECT_GRID_FOCUS" Then CHKDirectGridFocus.Checked = Val(pair(1)) = 1
        Next
    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        ' Rewrites the whole file, e.g. "BENEFIT_SEARCH,1;DIRECT_GRID_FOCUS,0;" with only the
        ' first box checked, as the loop above reads it back.
        IO.File.WriteAllText(SettingsFile, "BENEFIT_SEARCH," & If(CHKBenefitSearch.Checked, 1, 0) & ";DIRECT_GRID_FOCUS," & If(CHKDirectGridFocus.Checked, 1, 0) & ";")
    End Sub

End Class
