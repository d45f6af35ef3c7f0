''' <summary>
''' Checks the Options tab: choosing the game executable, extracting its .dat archives into the
''' working folder, and keeping the mod tabs closed until an extraction is recorded. Each test
''' copies the game folder from stubs into its own TempFolder. Extraction then reads files that the
''' test can change without touching the shared copy.
''' </summary>
Public Class OptionsTests
    Inherits ProgramTest

    ''' <summary>A copy of the stand-in game folder in stubs/.</summary>
    Private Function CopyGameFolder() As String
        ' Goes four levels up from the test binaries' folder to reach stubs, so this depends on
        ' the layout of the build output.
        Dim stub = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "Prison Architect"))
        Dim game = Path.Combine(TempFolder, "Prison Architect")
        Directory.CreateDirectory(game)
        ' Only top-level files are copied; subfolders are not.
        For Each stubFile In Directory.GetFiles(stub)
            File.Copy(stubFile, Path.Combine(game, Path.GetFileName(stubFile)))
        Next
        Return game
    End Function

    <Fact>
    Public Sub BrowseKeepsTheFolderOfTheChosenExeWithItsSeparator()
        Dim game = CopyGameFolder()
        Dim main = ShowMain()

        ChooseFile(main.ofdPApath, Path.Combine(game, "Prison Architect.exe"))

        ' Both the text box and the stored setting hold the executable's folder with a trailing
        ' "/" added.
        Assert.Equal(game + "/", main.txbPApath.Text)
        Assert.Equal(game + "/", Settings.PApath)
    End Sub

    <Fact>
    Public Sub ExtractReplacesEachArchivesFolderAndShowsTheFilesAsATree()
        Settings.PApath = CopyGameFolder() + "/"
        Directory.CreateDirectory(Path.Combine(WorkingFolder, "main.dat"))
        ' A leftover file in an archive's folder. Its absence afterwards shows that the folder is
        ' replaced rather than merged.
        File.WriteAllText(Path.Combine(WorkingFolder, "main.dat", "old.txt"), "from an earlier extraction")
        Dim main = ShowMain()

        main.btnExtract.PerformClick()

        Assert.True(File.Exists(Path.Combine(WorkingFolder, "main.dat", "data", "biographies.txt")))
        Assert.True(File.Exists(Path.Combine(WorkingFolder, "main.dat", "data", "materials.txt")))
        Assert.True(File.Exists(Path.Combine(WorkingFolder, "sounds.dat", "audio", "ambient", "yard.txt")))
        Assert.False(File.Exists(Path.Combine(WorkingFolder, "main.dat", "old.txt")))
        Assert.Equal(5, main.prbExtract.Maximum)
        ' Maximum and Value are equal, so the progress bar finished.
        Assert.Equal(5, main.prbExtract.Value)
        Assert.NotEqual("", main.lblLastExtract.Text)
        ' The label and the setting must hold the same text, whatever its format.
        Assert.Equal(main.lblLastExtract.Text, Settings.lastExtractDateTime)
        Dim archives = main.TreeView1.Nodes(0).Nodes
        ' Node order is not relied on, so the names are sorted before comparing.
        Assert.Equal({"main.dat", "sounds.dat"}, archives.Cast(Of TreeNode).Select(Function(node) node.Text).OrderBy(Function(name) name))
        Dim data = archives.Cast(Of TreeNode).Single(Function(node) node.Text = "main.dat").Nodes(0)
        Assert.Equal("data", data.Text)
        Assert.Equal({"biographies.txt", "materials.txt"}, data.Nodes.Cast(Of TreeNode).Select(Function(node) node.Text).OrderBy(Function(name) name))
    End Sub

    <Fact>
    Public Sub ExtractWithACorruptArchiveIsReportedAndNotRecorded()
        Dim game = CopyGameFolder()
        ' An extra .dat file that the extraction cannot read. Exactly one failure message is
        ' expected.
        File.WriteAllText(Path.Combine(game, "broken.dat"), "PK" + ChrW(3) + ChrW(4) + "not an archive")
        Settings.PApath = game + "/"
        Dim main = ShowMain()

        Using dialogs As New DialogAnswerer()
            main.btnExtract.PerformClick()
            Assert.Single(dialogs.Messages, Function(message) message.StartsWith("The extraction failed: "))
        End Using

        ' A failed extraction leaves both the label and the setting empty, so the mod tabs stay
        ' refused.
        Assert.Equal("", main.lblLastExtract.Text)
        Assert.Equal("", Settings.lastExtractDateTime)
    End Sub

    <Fact>
    Public Sub ModTabsAreRefusedUntilAnExtractionIsRecorded()
        Settings.PApath = CopyGameFolder() + "/"
        Dim main = ShowMain()

        Using dialogs As New DialogAnswerer()
            main.Tabs.SelectedIndex = 1
            ' Selecting tab 1 is undone, and one message explains why.
            Assert.Equal(0, main.Tabs.SelectedIndex)
            Assert.Single(dialogs.Messages, Function(message) message.StartsWith("Please first select Prison Architect.exe and extract the files."))

            main.btnExtract.PerformClick()
            main.Tabs.SelectedIndex = 1
            Assert.Equal(1, main.Tabs.SelectedIndex)
            ' Still one message, so selecting tab 1 after the extraction raised none.
            Assert.Single(dialogs.Messages)
        End Using
    End Sub
End Class
