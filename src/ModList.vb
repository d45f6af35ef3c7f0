Public Class ModList
    'Listing the mod folders in the mods folder of Prison Architect
    Private Sub ModList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim modsDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\"
        Main.writeDebugLog("[ModList] Listing the mods in " + modsDirectory)
        lstMods.Items.Clear()
        If System.IO.Directory.Exists(modsDirectory) Then
            For Each dir As String In System.IO.Directory.GetDirectories(modsDirectory)
                ' Under Mono the names are joined with "/", so both separators are looked for.
                lstMods.Items.Add(dir.Substring(InStrRev(dir.Replace("\", "/"), "/")))
            Next dir
        End If
    End Sub

    'Loading the chosen mod in the main form
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click, lstMods.DoubleClick
        If lstMods.SelectedItem Is Nothing Then
            MsgBox("Please select the mod you want to load.")
        Else
            Main.writeDebugLog("[ModList] Loading " + lstMods.SelectedItem.ToString)
            Main.loadMod(lstMods.SelectedItem.ToString)
            Me.Close()
        End If
    End Sub
End Class
