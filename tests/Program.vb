<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from a first run: the program's default forms are new, the settings are at
''' their defaults and the user folders are empty. LocalApplicationData is a temporary folder.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Shared ReadOnly UserData As String = Path.Combine(Path.GetTempPath(), "pame-tests-" & Guid.NewGuid().ToString("N"))
    Protected Shared ReadOnly ModsFolder As String = Path.Combine(UserData, "Introversion", "Prison Architect", "mods")
    Protected Shared ReadOnly WorkingFolder As String = Path.Combine(UserData, "PAME")
    Protected ReadOnly TempFolder As String = Path.Combine(Path.GetTempPath(), "pame-test-" & Guid.NewGuid().ToString("N"))

    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", UserData)
    End Sub

    Protected Sub New()
        If Directory.Exists(UserData) Then Directory.Delete(UserData, True)
        Directory.CreateDirectory(TempFolder)
        Settings.workingDirectory = "%"
        Settings.PApath = ""
        Settings.lastExtractDateTime = ""
    End Sub

    Friend ReadOnly Property Settings As Global.PrisonArchitectModEditor.My.MySettings
        Get
            Return Global.PrisonArchitectModEditor.My.MySettings.Default
        End Get
    End Property

    Friend ReadOnly Property Forms As Global.PrisonArchitectModEditor.My.MyProject.MyForms
        Get
            Return Global.PrisonArchitectModEditor.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>The main form as My.Application starts it: the default instance, shown.</summary>
    Protected Function ShowMain() As Global.PrisonArchitectModEditor.Main
        Forms.Main.Show()
        Return Forms.Main
    End Function

    ''' <summary>Creates a mod through New, answering its name and the blank manifest message.</summary>
    Protected Sub CreateMod(ByVal modName As String)
        Using dialogs As New DialogAnswerer(modName)
            Forms.Main.Tabs.SelectedIndex = 0
            Forms.Main.btnCreateMod.PerformClick()
        End Using
    End Sub

    ''' <summary>Picks a file in a dialog of the program, as its Open button does.</summary>
    Protected Shared Sub ChooseFile(ByVal dialog As FileDialog, ByVal fileName As String)
        dialog.FileName = fileName
        GetType(FileDialog).GetMethod("OnFileOk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dialog, {New ComponentModel.CancelEventArgs()})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.Thumbnail = Nothing
        Forms.ModList = Nothing
        Forms.Main = Nothing
        Application.DoEvents()
        Directory.Delete(TempFolder, True)
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs that the program opens on the test's thread: a message box is
''' closed and its text kept, an input box gets the next answer (Nothing presses Cancel).
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents ticker As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray inputAnswers As String())
        answers = New Queue(Of String)(inputAnswers)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        For Each dialog As Form In Application.OpenForms
            If dialog.Modal AndAlso answered.Add(dialog) Then
                Dim input As TextBox = dialog.Controls.OfType(Of TextBox)().FirstOrDefault()
                If input Is Nothing Then
                    Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
                    dialog.DialogResult = DialogResult.OK
                ElseIf answers.Peek() Is Nothing Then
                    answers.Dequeue()
                    dialog.DialogResult = DialogResult.Cancel
                Else
                    input.Text = answers.Dequeue()
                    dialog.DialogResult = DialogResult.OK
                End If
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub
End Class
