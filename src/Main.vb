' Drives a Windows Forms editor for game mods. It extracts the game's .dat archives from a chosen
' game folder into a working directory and shows the result in TreeView1. It also creates and
' loads mods by name from the per-user mods folder under LocalApplicationData, filling the
' manifest fields and thumbnail, and saves them back. Extraction starts one task per .dat file,
' and the UI thread polls those tasks until all finish. Several members share state: myMod, the
' debugging flag, and the settings PApath, workingDirectory and lastExtractDateTime. File names
' are appended directly to those settings, so both keep a trailing separator.
Imports System.IO
Imports SharpCompress.Archives
Imports SharpCompress.Readers

Public Class Main
    ''' <summary>
    ''' Name of the mod currently open. loadMod sets it before anything else reads it, and the
    ''' manifest writer and the tree rebuild after extraction both use it.
    ''' </summary>
    Public myMod As String

    Private Sub appendToFile(ByVal fileName As String, ByVal strLine As String)
        ' The extraction tasks log at the same time as the form, and the file opens for one writer.
        SyncLock Me
            ' The file is created empty first, then reopened in append mode below, so each call
            ' adds exactly one line at the end.
            If Not System.IO.File.Exists(fileName) Then
                System.IO.File.CreateText(fileName).Close()
            End If
            Dim mysw As New System.IO.StreamWriter(fileName, True)
            mysw.WriteLine(strLine)
            mysw.Close()
            mysw.Dispose()
            mysw = Nothing
        End SyncLock
    End Sub
    ''' <summary>
    ''' Stays False unless the /debug switch is given or the program runs from the fixed build
    ''' folder checked in Main_Load; while False, writeDebugLog writes nothing.
    ''' </summary>
    Public debugging As Boolean = False
    Public Sub writeDebugLog(ByVal debugMsg As String)
        'Checking debugging parameter and appending the value
        If debugging Then
            ' Each line is prefixed with the current time in the culture's default format; the
            ' relative name resolves against the process's current directory.
            appendToFile("debug.log", Now.ToString + " - " + debugMsg)
        End If
    End Sub
    Private Sub debug(ByVal debugMsg As String)
        'Calling the debug function
        ' Debug function to stop the long repetitive code
        writeDebugLog("[Main] " + debugMsg)
    End Sub
    Private Sub startLogging()
        'Starting a debugging session
        debugging = True
        debug("")
        debug(" -=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-")
        debug(" -=- Start a new debug session -=-")
        debug(" -=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-")
        debug("")
        ' Records the application version and, after "#", the hash code of the settings object.
        debug("Version of PAME: " + My.Application.Info.Version.ToString + "#" & My.Settings.GetHashCode)
        debug("Location of PAME: " + My.Application.Info.DirectoryPath)
        debug("")
    End Sub
    Private Sub showParameters()
        MsgBox("Possible parameters:" + vbNewLine + vbNewLine + "/debug: Creates a file called debug.log which contains the information needed for debugging." + vbNewLine + "/clearsettings: Clears the saved settings as if this is the first time you start the application." + vbNewLine + vbNewLine + "More to come.")
    End Sub
    Private Sub clearSettings()
        debug("Clearing settings...")
        My.Settings.Reset()
        debug("Settings cleared.")
    End Sub
    Private Sub ParseCommandLineArgs()
        For Each arg In My.Application.CommandLineArgs
            ' Split with a count of 1 returns the whole lowercased argument as a single element,
            ' so each switch is matched as an entire string, with or without a leading slash, and
            ' case is ignored.
            Dim argArray As String() = Split(LCase(arg), "=", 1)
            Select Case argArray(0)
                Case "?", "/?"
                    showParameters()
                Case "debug", "/debug"
                    startLogging()
                Case "clearsettings", "/clearsettings"
                    clearSettings()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Optional parameters need constant defaults, so a marker string stands in for the working
    ''' directory and is replaced by the setting's real value on the first call.
    ''' </summary>
    Private Sub listModItems(Optional ByVal curDir As String = "My.Settings.workingDirectory", Optional ByVal curNode As TreeNode = Nothing)
        If curDir = "My.Settings.workingDirectory" Then
            curDir = My.Settings.workingDirectory
        End If
        If curNode Is Nothing Then
            ' Callers clear TreeView1 and add a single root node before calling, so node 0 is that
            ' root.
            curNode = TreeView1.Nodes(0)
        End If
        debug("Add the items for " + curDir + " to node: " + curNode.Text)

        For Each dir As String In System.IO.Directory.GetDirectories(curDir)
            ' InStrRev gives the 1-based position of the last separator, and used as a 0-based
            ' start it skips that separator. "C:\a\mods" gives "mods"; Mono joins with "/".
            Dim dirName As String = dir.Substring(InStrRev(dir.Replace("\", "/"), "/"))
            Dim dirNode As New TreeNode
            dirNode.Text = dirName

            ' Each subfolder is added and then filled recursively before the next one, so the tree
            ' is built depth-first; within any node, all subfolders come before that folder's
            ' files.
            curNode.Nodes.Add(dirNode)
            Call listModItems(dir, dirNode)

            debug("Adding to mod list: " + dirName)
        Next dir

        For Each file As String In System.IO.Directory.GetFiles(curDir)
            Dim fileName As String = file.Substring(InStrRev(file.Replace("\", "/"), "/"))
            Dim dirNode As New TreeNode
            dirNode.Text = fileName

            curNode.Nodes.Add(dirNode)
        Next file
    End Sub

    ''' <summary>
    ''' Reads biographies.txt from the extracted main.dat folder and collects every BEGIN...END
    ''' block, including nested ones, as one string.
    ''' </summary>
    Private Sub checkModPossibilities()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 1. Inspect install folder                                                                                             ' 
        ' 2. Inspect user folder for manifest and thumbnail.png                                                         ' 
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        ' Prepare variable to read the text file
        Dim objReader As TextReader = New StreamReader(My.Settings.workingDirectory + "main.dat\data\biographies.txt")
        Dim dataStr As String = objReader.ReadToEnd()
        objReader.Close()

        Dim arrDat As New List(Of String)
        Dim arrMod As New List(Of String)

        Dim dataLines As String()
        Dim dataLine As String = ""

        ' Carriage returns become line feeds and doubled line feeds are collapsed, so CRLF and
        ' CR-only files both split into lines on vbLf.
        dataLines = Replace(Replace(dataStr, vbCr, vbLf), vbLf & vbLf, vbLf).Split(vbLf) ' Process the variable to replace all linebreak by a new array
        Dim tmpString As String = ""

        Dim waitUntilEnd As Integer = 0
        Dim curArrayRow As Integer = -1

        For Each dataLine In dataLines
            dataLine = Replace(Replace(Replace(dataLine, vbCrLf, ""), vbCr, ""), vbLf, "")
            curArrayRow = curArrayRow + 1

            ' In Visual Basic an empty string equals Nothing, so blank lines take this empty
            ' branch and are skipped.
            If dataLine = Nothing Then
            ElseIf dataLine.Length > 0 Then
                ' Lines starting with "#" are comment lines and are neither counted nor kept.
                If dataLine.Substring(0, 1) <> "#" Then
                    ' waitUntilEnd tracks nesting depth. A line that both starts with BEGIN and
                    ' ends with END raises and lowers it on the same pass, so it closes at once as
                    ' a one-line block.
                    If dataLine.Trim.StartsWith("BEGIN") Then
                        waitUntilEnd = waitUntilEnd + 1
                    End If
                    If dataLine.Trim.EndsWith("END") Then
                        waitUntilEnd = waitUntilEnd - 1
                    End If
                    ' Single-character lines are dropped from the block text but still count
                    ' toward the BEGIN/END depth above.
                    If dataLine.Length > 1 Then
                        tmpString = tmpString + dataLine + vbCrLf
                    End If
                    ' A block closes only when the depth returns to 0 on an END line. Example:
                    ' "BEGIN A", "BEGIN B", "END", "END" goes 1, 2, 1, 0, so all four lines are
                    ' kept as one entry.
                    If waitUntilEnd = 0 And dataLine.Trim.EndsWith("END") And dataLine.Length > 0 Then
                        ' Only the final line feed of the last CRLF is cut, so each stored block
                        ' ends with a carriage return.
                        arrDat.Add(tmpString.Substring(0, tmpString.Length - 1))
                        tmpString = ""
                    End If
                End If
            End If

        Next dataLine

        ' Read through new array
        For Each ent As String In arrDat
            ' The block's first line is taken up to the first carriage return and its second
            ' space-separated word is used as the name, so "BEGIN Prisoner" gives "Prisoner".
            Call parseSection(ent, ent.Split(vbCr)(0).Split(" ")(1))
        Next ent
    End Sub

    Private Sub parseSection(ByVal mySection As String, ByVal mySectionName As String)
        Select Case mySection
            Case ""   ' Detection function is executed twice and the second time it's true. Blank out to prevent it from being executed twice.
            Case "BEGIN"
                ' Do nothing
                Return
        End Select

    End Sub

    Public Sub loadModPicture(ByVal modName)
        debug("Loading mod picture for " & modName & " from:")
        debug(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" & modName & "\thumbnail.png")

        Dim fs As FileStream

        ' The thumbnail is looked for as thumbnail.png directly inside the mod's folder.
        If System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" & modName & "\thumbnail.png") Then
            fs = New FileStream(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" & modName & "\thumbnail.png", FileMode.Open, FileAccess.Read)
            ' The copies no longer need the stream once it is closed.
            picModThumbnail.Image = New Bitmap(Image.FromStream(fs))
            ' The Thumbnail form gets its own copy of the bitmap, so the two picture boxes never
            ' share one image object.
            Thumbnail.picModThumbnail.Image = New Bitmap(picModThumbnail.Image)
            fs.Close()
            debug("Thumbnail images loaded")
        Else
            ' With no thumbnail, both forms are cleared, including the Thumbnail form's box for a
            ' new image, so no picture from a previously loaded mod remains.
            picModThumbnail.Image = Nothing
            Thumbnail.picModThumbnail.Image = Nothing
            Thumbnail.picThumbnailNew.Image = Nothing
            debug("No thumbnail image found at: " + Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" & modName & "\thumbnail.png")
        End If
    End Sub
    Public Sub loadMod(ByVal modName)
        debug("Loading mod: " & modName)
        ' myMod must be set before the no-manifest branch, which calls btnManifestUpdate_Click,
        ' and that handler builds the manifest path from myMod.
        myMod = modName

        loadModPicture(modName)

        ' Reading the manifest file of the mod
        If System.IO.File.Exists((Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" & modName & "\manifest.txt")) Then
            debug("Manifest file found")

            Dim aFileReader As System.IO.StreamReader
            Dim aFileString As String
            aFileReader = My.Computer.FileSystem.OpenTextFileReader(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" & modName & "\manifest.txt")

            Do While aFileReader.Peek <> -1
                aFileString = aFileReader.ReadLine
                debug("Manifest line: " + aFileString)

                ' InStr returns the 1-based position of the first quote, or 0 when there is none.
                ' A line is parsed only when at least one character follows that position.
                If (Len(aFileString) - InStr(aFileString, """")) > 0 Then
                    Dim tmpArray As String() = aFileString.Split()

                    Dim tmpSetting As String = tmpArray(0)
                    ' For the layout btnManifestUpdate_Click writes, `Name` padded to 20
                    ' characters followed by `"My Mod"` is 28 characters long with the quote at
                    ' position 21. Substring(21, 28 - 21 - 1) therefore returns the 6 characters
                    ' of My Mod, without the quotes.
                    Dim tmpValue As String = aFileString.Substring(InStr(aFileString, """"), Len(aFileString) - InStr(aFileString, """") - 1)
                    ' The key is the first whitespace-separated word; any key other than these six
                    ' is read but ignored.
                    Select Case tmpSetting
                        Case "Name"
                            lblModName.Text = tmpValue
                        Case "Author"
                            txbModAuthor.Text = tmpValue
                        Case "Description"
                            txbModDescription.Text = tmpValue
                        Case "Version"
                            txbModVersion.Text = tmpValue
                        Case "Date"
                            lblModDate.Text = tmpValue
                        Case "URL"
                            txbModWebsite.Text = tmpValue
                    End Select

                End If
            Loop

            aFileReader.Close()
        Else
            debug("No manifest file found")
            MsgBox("No manifest file found. Creating a blank template.")
            lblModName.Text = modName
            txbModAuthor.Text = ""
            txbModDescription.Text = ""
            txbModVersion.Text = ""
            ' The date is written as day/month/year with no zero padding, the same format
            ' btnManifestUpdate_Click uses.
            lblModDate.Text = ((Now.Day).ToString + "/" + (Now.Month).ToString + "/" + (Now.Year).ToString)
            txbModWebsite.Text = ""
            ' Calling the save handler directly writes the blank template to disk at once; it
            ' ignores its sender and event arguments.
            btnManifestUpdate_Click(Nothing, Nothing)
        End If

        ' The tree is rebuilt with the mod name as root text, and listModItems then fills that
        ' root from the working directory.
        TreeView1.Nodes.Clear()
        TreeView1.Nodes.Add(modName)
        Call listModItems()

        debug("Mod loaded")
        ' Switching to tab 1 fires Tabs_SelectedIndexChanged, which sends the user back to tab 0
        ' if no extraction has been recorded.
        Tabs.SelectedIndex = 1
    End Sub
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Parsing the commandline arguments
        ParseCommandLineArgs()

        debug("Loading main application")
        ' Checking the version
        If My.Application.Info.DirectoryPath = "D:\visual studio 2012\WindowsApplication1\WindowsApplication1\bin\Debug" Then
            System.IO.File.Delete("debug.log")
            Call appendToFile("versionLogging.log", My.Application.Info.GetHashCode & " - " & My.Application.Info.Version.ToString + " - " + Now.ToString())
            startLogging()
        End If
        ' Checking if this is the first time the program tis started and continue from there.
        If My.Settings.workingDirectory = "%" Then
            debug("Starting PAME for the first time")
            debug("Setting the working directory to: " + Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\PAME\")
            My.Settings.workingDirectory = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\PAME\"
        End If

        ' The folder is created on every start if missing, because extraction and listModItems
        ' both expect it to exist.
        If Not System.IO.Directory.Exists(My.Settings.workingDirectory) Then
            debug("Creating the working directory")
            System.IO.Directory.CreateDirectory(My.Settings.workingDirectory)
        End If

        'Load the settings to the interface

        txbPApath.Text = My.Settings.PApath
        ' An empty value here means no extraction has been recorded, and Tabs_SelectedIndexChanged
        ' relies on that to lock the other tabs.
        lblLastExtract.Text = My.Settings.lastExtractDateTime
    End Sub

    'Main Tab with line to Prison Architect.exe and the extraction funtion
    'Browsing directory for Prison Architect.exe
    Private Sub BrowsePApath(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePApath.Click
        debug("Browsing for PA path")
        ' If the text is not a folder, the dialog tries the part up to and including the last
        ' backslash. With no backslash InStrRev gives 0, the substring is empty, the existence
        ' check fails and the initial folder is left unchanged.
        If System.IO.Directory.Exists(txbPApath.Text) Then
            ofdPApath.InitialDirectory = txbPApath.Text
        ElseIf System.IO.Directory.Exists(txbPApath.Text.Substring(0, InStrRev(txbPApath.Text, "\"))) Then
            ofdPApath.InitialDirectory = txbPApath.Text.Substring(0, InStrRev(txbPApath.Text, "\"))
        End If
        ofdPApath.ShowDialog()
    End Sub
    'Catching after-browse funtion
    Private Sub ofdPApath_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdPApath.FileOk
        debug("Browsing completed. File selected: " + ofdPApath.FileName)
        ' InStrRev is 1-based, so the trailing separator is kept: "C:\Games\PA\Prison
        ' Architect.exe" gives "C:\Games\PA\". Swapping backslashes for slashes also finds the "/"
        ' that Mono's dialog uses. File names are later appended directly to PApath.
        txbPApath.Text = ofdPApath.FileName.Substring(0, InStrRev(ofdPApath.FileName.Replace("\", "/"), "/"))
        debug("Parsed PA path: " + txbPApath.Text)
        ' Saved to the settings at once so that ExtractFiles, which reads PApath from the settings
        ' rather than from the text box, sees the new folder.
        My.Settings.PApath = txbPApath.Text
    End Sub
    'When clicked to extract
    Private Sub ExtractFiles(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtract.Click
        btnExtract.Enabled = False
        Try
            Dim datCounter As Integer = 0
            debug("")
            debug("List of files in " + My.Settings.PApath)
            debug("")
            ' The first pass only counts .dat files to size the progress bar; the suffix test
            ' compares the last four characters and is case-sensitive.
            For Each file As String In System.IO.Directory.GetFiles(My.Settings.PApath)
                debug(file)
                If file.Substring(Len(file) - 4) = ".dat" Then
                    debug("The last file is a .dat file and will be extracted")
                    datCounter = datCounter + 1
                End If
            Next
            ' Support the asynchronous extraction
            debug("Start extraction process")
            prbExtract.Minimum = 0
            ' Each .dat file gives two steps, one when its task is started and one when it
            ' completes, plus one final step. Three .dat files give a maximum of 7.
            prbExtract.Maximum = 1 + datCounter * 2
            prbExtract.Value = 0
            Dim taskList As New List(Of Task)
            'Create list of task in for loop and syncro simultanious
            For Each file As String In System.IO.Directory.GetFiles(My.Settings.PApath)
                If file.Substring(Len(file) - 4) = ".dat" Then
                    'First add message to the log file
                    debug("Extracting " + file)
                    ' Keeps only the file name, for example "main.dat", which then names the
                    ' output folder inside the working directory.
                    Dim tmpDatFileName As String = file.Substring(InStrRev(file.Replace("\", "/"), "/"))
                    'Second check if the path accessed
                    debug("Checking for " + My.Settings.workingDirectory + tmpDatFileName + "\")
                    If System.IO.Directory.Exists(My.Settings.workingDirectory + tmpDatFileName + "\") Then
                        'Thrid if the path does exist, remove all folder
                        debug("Removing old directory for " + tmpDatFileName)
                        ' The previous output is deleted recursively, so files from an older
                        ' extraction do not remain next to the new ones.
                        System.IO.Directory.Delete(My.Settings.workingDirectory + tmpDatFileName + "\", True)
                    End If
                    'Add time for progress updating 
                    prbExtract.Value = prbExtract.Value + 1
                    'Start exraction
                    debug("Starting extraction of " + My.Settings.PApath + tmpDatFileName)
                    ' tmpDatFileName is declared inside the loop body, so each lambda captures its
                    ' own copy and each task extracts a different file.
                    taskList.Add(Task.Factory.StartNew(Sub() Call Me.ExtractDataFile(tmpDatFileName)))
                End If
            Next
            'Wait until every extraction task has completed
            For Each extractionTask In taskList
                ' DoEvents lets UI events run during the wait; btnExtract stays disabled until the
                ' extraction ends, so no second one starts.
                While Not (extractionTask.IsCompleted)
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                End While
                prbExtract.Value = prbExtract.Value + 1
            Next
            ' IsCompleted is also true for a faulted task: a failed extraction is not recorded.
            Dim failedTask As Task = taskList.FirstOrDefault(Function(t) t.IsFaulted)
            ' The first faulted task's inner exception is rethrown, so the Catch block reports it
            ' and no extraction date is saved.
            If failedTask IsNot Nothing Then Throw failedTask.Exception.InnerException
            lblLastExtract.Text = Now.ToLongDateString + ", " + Now.ToLongTimeString
            ' Saving the date to the settings keeps the other tabs unlocked on later runs.
            My.Settings.lastExtractDateTime = lblLastExtract.Text
            prbExtract.Value = prbExtract.Value + 1
            debug("Extraction completed")

            TreeView1.Nodes.Clear()
            TreeView1.Nodes.Add(myMod)
            ' The tree is rebuilt so that it shows the freshly extracted files.
            Call listModItems()
        Catch
            debug("Extraction failed:")
            ' In a Catch block, Err holds the number and description of the exception just caught,
            ' including one rethrown from a task.
            debug("Error number: " + Err.Number.ToString)
            debug("Error message: " + Err.Description)
            prbExtract.Value = 0
            MsgBox("The extraction failed: " + Err.Description)
        End Try
        ' Runs after both success and failure, so the button is enabled again in either case.
        btnExtract.Enabled = True
    End Sub
    'Oure Actual real Extractor
    Private Sub ExtractDataFile(ByVal strDatFileName As String)
        debug("[ExtractFile " + strDatFileName + "] " + My.Settings.PApath + strDatFileName)
        ' A missing file is only logged, so the task still completes normally.
        If System.IO.File.Exists(My.Settings.PApath + strDatFileName) Then
            debug("[ExtractFile " + strDatFileName + "] File found")
            debug("[ExtractFile " + strDatFileName + "] Attempting extract to " + My.Settings.workingDirectory + strDatFileName + "\")
            'Extract with overheaded timestamp
            Dim archive As IArchive
            ' ArchiveFactory detects the archive format from the file itself rather than from its
            ' extension.
            archive = ArchiveFactory.Open(My.Settings.PApath + strDatFileName)
            System.IO.Directory.CreateDirectory(My.Settings.workingDirectory + strDatFileName + "\")
            ' Entries keep their internal paths under workingDirectory\<name>.dat\. For main.dat
            ' this produces the main.dat\data\biographies.txt that checkModPossibilities reads.
            archive.ExtractAllEntries().WriteAllToDirectory(My.Settings.workingDirectory + strDatFileName + "\", New SharpCompress.Common.ExtractionOptions With {.ExtractFullPath = True})
            archive.Dispose()
        Else
            debug("[ExtractFile " + strDatFileName + "] File not found")
        End If
    End Sub

    'Mod Option Tab
    'Call the LoadMod Form
    Private Sub btnLoadMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadMod.Click
        debug("Showing the mod list form")
        ModList.Show()
    End Sub


    Private Sub Tabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabs.SelectedIndexChanged
        debug("Selected tab " & Tabs.SelectedIndex)

        ' An empty last-extract label keeps the user on tab 0, whichever other tab was selected,
        ' whether by a click or by loadMod.
        If lblLastExtract.Text = "" And Tabs.SelectedIndex <> 0 Then
            Tabs.SelectTab(0)
            MsgBox("Please first select Prison Architect.exe and extract the files." + vbNewLine + "Without extracting the files, you cannot create or edit mods.")
        End If
    End Sub

    Private Sub btnChangeThumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeThumbnail.Click
        debug("Showing the thumbnail form")

        Thumbnail.Show()
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        debug("Closing main form - Saving all settings")
    End Sub

    Private Sub btnManifestUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManifestUpdate.Click
        debug("Saving manifest file for " + myMod)
        ' The date is refreshed on every save, so the manifest always carries the day it was last
        ' written.
        lblModDate.Text = ((Now.Day).ToString + "/" + (Now.Month).ToString + "/" + (Now.Year).ToString)

        Dim tmpManifestFileString As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" + myMod + "\manifest.txt"
        ' The old manifest is deleted and the file rebuilt from the form fields, so only the six
        ' keys below and the footer comments survive a save.
        If System.IO.File.Exists(tmpManifestFileString) Then
            debug("Manifest file found - Removing")
            System.IO.File.Delete(tmpManifestFileString)
        End If

        debug("Rewriting the manifest file")
        Dim tmpManifestFile As System.IO.StreamWriter = System.IO.File.CreateText(tmpManifestFileString)
        ' Each key is padded to 20 characters and its value is wrapped in quotes; loadMod's
        ' quote-position parsing depends on this layout.
        tmpManifestFile.WriteLine("Name".PadRight(20, " ") + """" + lblModName.Text + """")
        tmpManifestFile.WriteLine("Author".PadRight(20, " ") + """" + txbModAuthor.Text + """")
        tmpManifestFile.WriteLine("Description".PadRight(20, " ") + """" + txbModDescription.Text + """")
        tmpManifestFile.WriteLine("Version".PadRight(20, " ") + """" + txbModVersion.Text + """")
        tmpManifestFile.WriteLine("Date".PadRight(20, " ") + """" + lblModDate.Text + """")
        tmpManifestFile.WriteLine("URL".PadRight(20, " ") + """" + txbModWebsite.Text + """")
        tmpManifestFile.WriteLine("")
        tmpManifestFile.WriteLine("# Manifest file generated with PAME by ExampleAuthor")
        tmpManifestFile.WriteLine("# Prison Architect Mod Editor")
        tmpManifestFile.Close()
        debug("Manifest file written")
    End Sub

    Public Function isValidModName(ByVal newModName As String) As Boolean
        ' The trimmed copy is local to this function; the caller's string keeps its spaces.
        newModName = newModName.Trim()
        debug("Checking new mod name: " + newModName)
        ' "_^^" is the placeholder btnCreateMod_Click starts with, so the first check fails
        ' silently and the name prompt is shown without an error message.
        If newModName = "_^^" Then
            ' If the name is the default value, reject it.
            debug("New mod name is the default value: Rejecting")
            Return False
        ElseIf newModName.Length < 3 Then
            ' If the name is shorter then 3 characters long, reject it.
            debug("New mod name is too short")
            MsgBox("Please make sure the name of your mod is more then 3 characters long.")
            Return False
        ElseIf System.IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" + newModName + "\") Then
            ' If the name already exists, reject the name.
            debug("New mod name exists already")
            MsgBox("The mod name you provided already exists. Please think of a new one.")
            Return False
        End If

        ' Declaring possible illegal characters and filter them
        Dim pattern As String = "^[0-9a-zA-Z\s]+$"
        Dim r As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(pattern)
        If Not r.IsMatch(newModName) Then
            debug("Illegal characters")
            MsgBox("The mod name may only contain letters, numbers and spaces.")
            Return False

        End If

        ' If everything is valid, return True.
        Return True
    End Function
    Private Sub btnCreateMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMod.Click
        ' Function to create a new mod.
        Dim newModName As String = "_^^"
        debug("Creating a new mod")

        ' The loop repeats until a name passes validation. Each prompt is prefilled with the
        ' previous attempt, and the first pass always prompts because the placeholder fails
        ' validation.
        Do Until isValidModName(newModName) And newModName.Length > 0
            newModName = InputBox("What will be the name of your mod?" + vbNewLine + "Only letters, numbers and spaces are allowed", "New mod", newModName)
            ' InputBox returns an empty string on Cancel; leaving here skips the loop condition,
            ' so an empty name is never validated.
            If newModName.Length = 0 Then Exit Do
        Loop

        If newModName.Length > 0 Then
            ' The folder is created before loadMod runs. Since it has no manifest yet, loadMod
            ' fills in default fields and writes a blank manifest into it.
            System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\Introversion\Prison Architect\mods\" + newModName + "\")

            Call loadMod(newModName)
        Else
            debug("Cancelling creation of new mod")
            MsgBox("Cancelled the creation of the new mod.")
        End If
    End Sub

End Class
