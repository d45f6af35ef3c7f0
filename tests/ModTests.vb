''' <summary>
''' Drives mod creation and loading through the main form's buttons, answers the input and message
''' boxes with DialogAnswerer, and then checks the files written under ModsFolder and the fields the
''' form shows. Each test starts from the fresh state that ProgramTest sets up. The constructor
''' records an extraction, so the mod tab can be selected.
''' </summary>
Public Class ModTests
    Inherits ProgramTest

    ''' <summary>
    ''' Built as day/month/year without zero padding: the 5th of March gives "5/3/" followed by the
    ''' year. The manifest's Date line and lblModDate are compared against this form.
    ''' </summary>
    Private ReadOnly today As String = Now.Day.ToString + "/" + Now.Month.ToString + "/" + Now.Year.ToString

    Public Sub New()
        ' Any non-empty value counts as a recorded extraction. Without one, selecting tab 1 is
        ' refused.
        Settings.lastExtractDateTime = "Monday, 1 December 2026"
    End Sub

    <Fact>
    Public Sub NewCreatesTheModWithABlankManifestAndLoadsIt()
        Dim main = ShowMain()

        Using dialogs As New DialogAnswerer("Prison Riot")
            main.btnCreateMod.PerformClick()
            ' The single queued answer supplies the name, so the blank-manifest notice is the only
            ' message box.
            Assert.Equal({"No manifest file found. Creating a blank template."}, dialogs.Messages)
        End Using

        Dim manifest = File.ReadAllLines(Path.Combine(ModsFolder, "Prison Riot", "manifest.txt"))
        Assert.Contains("Name                ""Prison Riot""", manifest)
        Assert.Contains("Author              """"", manifest)
        Assert.Contains("Date                """ + today + """", manifest)
        Assert.Equal("Prison Riot", main.lblModName.Text)
        ' Index 1 is the tab the form switches to once a mod is loaded.
        Assert.Equal(1, main.Tabs.SelectedIndex)
    End Sub

    <Fact>
    Public Sub NewRefusesShortNamesOtherCharactersAndExistingModsUntilCancelled()
        Directory.CreateDirectory(Path.Combine(ModsFolder, "Existing Mod"))
        Dim main = ShowMain()

        ' Answers are used in order, one for each input box. Each rejected name opens the box
        ' again, and Nothing presses Cancel to end the loop, which gives four messages.
        Using dialogs As New DialogAnswerer("ab", "bad-name!", "Existing Mod", Nothing)
            main.btnCreateMod.PerformClick()
            Assert.Equal({"Please make sure the name of your mod is more then 3 characters long.",
                          "The mod name may only contain letters, numbers and spaces.",
                          "The mod name you provided already exists. Please think of a new one.",
                          "Cancelled the creation of the new mod."}, dialogs.Messages)
        End Using

        ' Only the folder made beforehand exists, so no rejected or cancelled name created a
        ' folder.
        Assert.Equal({Path.Combine(ModsFolder, "Existing Mod")}, Directory.GetDirectories(ModsFolder))
        Assert.Null(main.myMod)
    End Sub

    <Fact>
    Public Sub SavedManifestIsReadBackWhenTheModIsLoadedThroughTheModList()
        ' An archive folder in the working folder, so the tree rebuilt on loading has a node under
        ' the mod's node.
        Directory.CreateDirectory(Path.Combine(WorkingFolder, "main.dat"))
        Dim main = ShowMain()
        CreateMod("Riot Mod")
        main.txbModAuthor.Text = "Jane Doe"
        main.txbModDescription.Text = "Riots in the yard at noon"
        main.txbModVersion.Text = "1.2"
        main.txbModWebsite.Text = "http://example.org/riot"
        ' Writes the manifest. Creating a second mod afterwards replaces these fields, so the
        ' later asserts prove the values were read back from disk.
        main.btnManifestUpdate.PerformClick()
        CreateMod("Other Mod")

        main.Tabs.SelectedIndex = 0
        main.btnLoadMod.PerformClick()
        Dim list = Forms.ModList
        ' Only folder names appear, because ModList cuts off everything up to the last separator.
        Assert.Equal({"Other Mod", "Riot Mod"}, list.lstMods.Items.Cast(Of String))
        list.lstMods.SelectedItem = "Riot Mod"
        list.btnLoad.PerformClick()

        ' A successful load closes the list, which leaves it disposed.
        Assert.True(list.IsDisposed)
        Assert.Equal("Riot Mod", main.lblModName.Text)
        Assert.Equal("Jane Doe", main.txbModAuthor.Text)
        Assert.Equal("Riots in the yard at noon", main.txbModDescription.Text)
        Assert.Equal("1.2", main.txbModVersion.Text)
        Assert.Equal(today, main.lblModDate.Text)
        Assert.Equal("http://example.org/riot", main.txbModWebsite.Text)
        Assert.Equal("Riot Mod", main.TreeView1.Nodes(0).Text)
        Assert.Equal("main.dat", main.TreeView1.Nodes(0).Nodes(0).Text)
        Assert.Equal(1, main.Tabs.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ModListWithoutAChoiceOnlyAsksForOne()
        Dim main = ShowMain()
        main.btnLoadMod.PerformClick()
        Dim list = Forms.ModList
        ' A fresh UserData has no mods folder, so the list stays empty.
        Assert.Empty(list.lstMods.Items)

        Using dialogs As New DialogAnswerer()
            list.btnLoad.PerformClick()
            Assert.Equal({"Please select the mod you want to load."}, dialogs.Messages)
        End Using

        ' With nothing selected, the form stays open and no mod is loaded.
        Assert.False(list.IsDisposed)
        Assert.Null(main.myMod)
    End Sub
End Class
