Public Class Thumbnail
    'Browsing for the new picture
    Private Sub btnBrowseThumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseThumbnail.Click
        Main.writeDebugLog("[Thumbnail] Browsing for a new picture")
        ofdThumbnail.ShowDialog()
    End Sub
    'Catching after-browse funtion
    Private Sub ofdThumbnail_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdThumbnail.FileOk
        Main.writeDebugLog("[Thumbnail] Picture selected: " + ofdThumbnail.FileName)
        ' Read through a FileStream, as Main.loadModPicture does. The copy no longer needs the
        ' stream once it is closed.
        Dim fs As New System.IO.FileStream(ofdThumbnail.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        picThumbnailNew.Image = New Bitmap(Image.FromStream(fs))
        fs.Close()
    End Sub
    'Saving the new picture as the thumbnail of the loaded mod
    Private Sub btnSaveThumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveThumbnail.Click
        If picThumbnailNew.Image Is Nothing Then
            MsgBox("Please first choose a new picture.")
            Return
        End If
        Dim thumbnailFile As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" + Main.myMod + "\thumbnail.png"
        Main.writeDebugLog("[Thumbnail] Saving the new picture to " + thumbnailFile)
        Dim fs As New System.IO.FileStream(thumbnailFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        picThumbnailNew.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
        fs.Close()
        Main.loadModPicture(Main.myMod)
    End Sub
End Class
