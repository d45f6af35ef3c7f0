''' <summary>
''' Checks the Thumbnail form: a chosen picture is saved as the loaded mod's thumbnail.png and shown
''' on both forms, and saving with no picture chosen writes nothing. The constructor records an
''' extraction so that mods can be created.
''' </summary>
Public Class ThumbnailTests
    Inherits ProgramTest

    Public Sub New()
        Settings.lastExtractDateTime = "Monday, 1 December 2026"
    End Sub

    <Fact>
    Public Sub ChosenPictureBecomesTheModsThumbnailUntilAModWithoutOneIsLoaded()
        Dim picture = Path.Combine(TempFolder, "picture.jpg")
        ' A 40×30 JPEG. The saved file being a PNG of the same size shows it was converted rather
        ' than copied.
        Using bitmap As New Bitmap(40, 30)
            bitmap.Save(picture, Imaging.ImageFormat.Jpeg)
        End Using
        Dim main = ShowMain()
        CreateMod("Picture Mod")
        main.btnChangeThumbnail.PerformClick()
        Dim thumbnail = Forms.Thumbnail

        ChooseFile(thumbnail.ofdThumbnail, picture)
        thumbnail.btnSaveThumbnail.PerformClick()

        Using saved = Image.FromFile(Path.Combine(ModsFolder, "Picture Mod", "thumbnail.png"))
            Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
            Assert.Equal(New Size(40, 30), saved.Size)
        End Using
        Assert.Equal(New Size(40, 30), main.picModThumbnail.Image.Size)
        Assert.Equal(New Size(40, 30), thumbnail.picModThumbnail.Image.Size)

        ' Creating a mod that has no thumbnail clears both previews and the chosen picture.
        CreateMod("Bare Mod")
        Assert.Null(main.picModThumbnail.Image)
        Assert.Null(thumbnail.picModThumbnail.Image)
        Assert.Null(thumbnail.picThumbnailNew.Image)
    End Sub

    <Fact>
    Public Sub SaveWithoutAChosenPictureWritesNothing()
        Dim main = ShowMain()
        CreateMod("Picture Mod")
        main.btnChangeThumbnail.PerformClick()

        Using dialogs As New DialogAnswerer()
            Forms.Thumbnail.btnSaveThumbnail.PerformClick()
            Assert.Equal({"Please first choose a new picture."}, dialogs.Messages)
        End Using

        ' The empty-picture check returns before any stream is opened, so no file exists.
        Assert.False(File.Exists(Path.Combine(ModsFolder, "Picture Mod", "thumbnail.png")))
    End Sub
End Class
