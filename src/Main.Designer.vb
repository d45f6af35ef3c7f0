<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.Options = New System.Windows.Forms.TabPage()
        Me.btnLoadMod = New System.Windows.Forms.Button()
        Me.btnCreateMod = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.prbExtract = New System.Windows.Forms.ProgressBar()
        Me.lblLastExtract = New System.Windows.Forms.Label()
        Me.btnExtract = New System.Windows.Forms.Button()
        Me.lblExtractFiles = New System.Windows.Forms.Label()
        Me.btnBrowsePApath = New System.Windows.Forms.Button()
        Me.lblPApath = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txbPApath = New System.Windows.Forms.TextBox()
        Me.ModificationOptions = New System.Windows.Forms.TabPage()
        Me.btnManifestUpdate = New System.Windows.Forms.Button()
        Me.btnChangeThumbnail = New System.Windows.Forms.Button()
        Me.lblModDate = New System.Windows.Forms.Label()
        Me.txbModVersion = New System.Windows.Forms.TextBox()
        Me.txbModWebsite = New System.Windows.Forms.TextBox()
        Me.txbModDescription = New System.Windows.Forms.TextBox()
        Me.txbModAuthor = New System.Windows.Forms.TextBox()
        Me.lblModName = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picModThumbnail = New System.Windows.Forms.PictureBox()
        Me.Modification = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ofdPApath = New System.Windows.Forms.OpenFileDialog()
        Me.Tabs.SuspendLayout()
        Me.Options.SuspendLayout()
        Me.ModificationOptions.SuspendLayout()
        CType(Me.picModThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Modification.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 552)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1107, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.Options)
        Me.Tabs.Controls.Add(Me.ModificationOptions)
        Me.Tabs.Controls.Add(Me.Modification)
        Me.Tabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabs.Location = New System.Drawing.Point(0, 0)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Size = New System.Drawing.Size(1107, 552)
        Me.Tabs.TabIndex = 2
        '
        'Options
        '
        Me.Options.Controls.Add(Me.btnLoadMod)
        Me.Options.Controls.Add(Me.btnCreateMod)
        Me.Options.Controls.Add(Me.Label2)
        Me.Options.Controls.Add(Me.prbExtract)
        Me.Options.Controls.Add(Me.lblLastExtract)
        Me.Options.Controls.Add(Me.btnExtract)
        Me.Options.Controls.Add(Me.lblExtractFiles)
        Me.Options.Controls.Add(Me.btnBrowsePApath)
        Me.Options.Controls.Add(Me.lblPApath)
        Me.Options.Controls.Add(Me.Label1)
        Me.Options.Controls.Add(Me.txbPApath)
        Me.Options.Location = New System.Drawing.Point(4, 22)
        Me.Options.Name = "Options"
        Me.Options.Padding = New System.Windows.Forms.Padding(3)
        Me.Options.Size = New System.Drawing.Size(1099, 526)
        Me.Options.TabIndex = 1
        Me.Options.Text = "Options"
        Me.Options.UseVisualStyleBackColor = True
        '
        'btnLoadMod
        '
        Me.btnLoadMod.Location = New System.Drawing.Point(377, 121)
        Me.btnLoadMod.Name = "btnLoadMod"
        Me.btnLoadMod.Size = New System.Drawing.Size(75, 23)
        Me.btnLoadMod.TabIndex = 10
        Me.btnLoadMod.Text = "Load"
        Me.btnLoadMod.UseVisualStyleBackColor = True
        '
        'btnCreateMod
        '
        Me.btnCreateMod.Location = New System.Drawing.Point(296, 121)
        Me.btnCreateMod.Name = "btnCreateMod"
        Me.btnCreateMod.Size = New System.Drawing.Size(75, 23)
        Me.btnCreateMod.TabIndex = 9
        Me.btnCreateMod.Text = "New"
        Me.btnCreateMod.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(256, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Step 3: Create your own mod or load an existing one:"
        '
        'prbExtract
        '
        Me.prbExtract.Location = New System.Drawing.Point(596, 97)
        Me.prbExtract.Name = "prbExtract"
        Me.prbExtract.Size = New System.Drawing.Size(372, 23)
        Me.prbExtract.Step = 1
        Me.prbExtract.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prbExtract.TabIndex = 7
        '
        'lblLastExtract
        '
        Me.lblLastExtract.AutoSize = True
        Me.lblLastExtract.Location = New System.Drawing.Point(374, 97)
        Me.lblLastExtract.Name = "lblLastExtract"
        Me.lblLastExtract.Size = New System.Drawing.Size(0, 13)
        Me.lblLastExtract.TabIndex = 6
        '
        'btnExtract
        '
        Me.btnExtract.Location = New System.Drawing.Point(296, 92)
        Me.btnExtract.Name = "btnExtract"
        Me.btnExtract.Size = New System.Drawing.Size(75, 23)
        Me.btnExtract.TabIndex = 5
        Me.btnExtract.Text = "Extract now"
        Me.btnExtract.UseVisualStyleBackColor = True
        '
        'lblExtractFiles
        '
        Me.lblExtractFiles.AutoSize = True
        Me.lblExtractFiles.Location = New System.Drawing.Point(34, 97)
        Me.lblExtractFiles.Name = "lblExtractFiles"
        Me.lblExtractFiles.Size = New System.Drawing.Size(111, 13)
        Me.lblExtractFiles.TabIndex = 4
        Me.lblExtractFiles.Text = "Step 2: Extract all files"
        '
        'btnBrowsePApath
        '
        Me.btnBrowsePApath.Location = New System.Drawing.Point(296, 62)
        Me.btnBrowsePApath.Name = "btnBrowsePApath"
        Me.btnBrowsePApath.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowsePApath.TabIndex = 3
        Me.btnBrowsePApath.Text = "Browse"
        Me.btnBrowsePApath.UseVisualStyleBackColor = True
        '
        'lblPApath
        '
        Me.lblPApath.AutoSize = True
        Me.lblPApath.Location = New System.Drawing.Point(34, 67)
        Me.lblPApath.Name = "lblPApath"
        Me.lblPApath.Size = New System.Drawing.Size(181, 13)
        Me.lblPApath.TabIndex = 2
        Me.lblPApath.Text = "Step 1: Prison Architect.exe location:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Papyrus", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 38)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Options"
        '
        'txbPApath
        '
        Me.txbPApath.Enabled = False
        Me.txbPApath.Location = New System.Drawing.Point(377, 64)
        Me.txbPApath.Name = "txbPApath"
        Me.txbPApath.Size = New System.Drawing.Size(591, 20)
        Me.txbPApath.TabIndex = 0
        '
        'ModificationOptions
        '
        Me.ModificationOptions.Controls.Add(Me.btnManifestUpdate)
        Me.ModificationOptions.Controls.Add(Me.btnChangeThumbnail)
        Me.ModificationOptions.Controls.Add(Me.lblModDate)
        Me.ModificationOptions.Controls.Add(Me.txbModVersion)
        Me.ModificationOptions.Controls.Add(Me.txbModWebsite)
        Me.ModificationOptions.Controls.Add(Me.txbModDescription)
        Me.ModificationOptions.Controls.Add(Me.txbModAuthor)
        Me.ModificationOptions.Controls.Add(Me.lblModName)
        Me.ModificationOptions.Controls.Add(Me.Label9)
        Me.ModificationOptions.Controls.Add(Me.Label8)
        Me.ModificationOptions.Controls.Add(Me.Label7)
        Me.ModificationOptions.Controls.Add(Me.Label6)
        Me.ModificationOptions.Controls.Add(Me.Label5)
        Me.ModificationOptions.Controls.Add(Me.Label4)
        Me.ModificationOptions.Controls.Add(Me.Label3)
        Me.ModificationOptions.Controls.Add(Me.picModThumbnail)
        Me.ModificationOptions.Location = New System.Drawing.Point(4, 22)
        Me.ModificationOptions.Name = "ModificationOptions"
        Me.ModificationOptions.Size = New System.Drawing.Size(1099, 526)
        Me.ModificationOptions.TabIndex = 2
        Me.ModificationOptions.Text = "Mod options"
        Me.ModificationOptions.UseVisualStyleBackColor = True
        '
        'btnManifestUpdate
        '
        Me.btnManifestUpdate.Location = New System.Drawing.Point(37, 240)
        Me.btnManifestUpdate.Name = "btnManifestUpdate"
        Me.btnManifestUpdate.Size = New System.Drawing.Size(333, 23)
        Me.btnManifestUpdate.TabIndex = 19
        Me.btnManifestUpdate.Text = "Write the changes and update the date"
        Me.btnManifestUpdate.UseVisualStyleBackColor = True
        '
        'btnChangeThumbnail
        '
        Me.btnChangeThumbnail.Location = New System.Drawing.Point(871, 240)
        Me.btnChangeThumbnail.Name = "btnChangeThumbnail"
        Me.btnChangeThumbnail.Size = New System.Drawing.Size(220, 23)
        Me.btnChangeThumbnail.TabIndex = 18
        Me.btnChangeThumbnail.Text = "Change the picture"
        Me.btnChangeThumbnail.UseVisualStyleBackColor = True
        '
        'lblModDate
        '
        Me.lblModDate.AutoSize = True
        Me.lblModDate.Location = New System.Drawing.Point(112, 183)
        Me.lblModDate.Name = "lblModDate"
        Me.lblModDate.Size = New System.Drawing.Size(0, 13)
        Me.lblModDate.TabIndex = 17
        '
        'txbModVersion
        '
        Me.txbModVersion.Location = New System.Drawing.Point(115, 151)
        Me.txbModVersion.Name = "txbModVersion"
        Me.txbModVersion.Size = New System.Drawing.Size(255, 20)
        Me.txbModVersion.TabIndex = 16
        '
        'txbModWebsite
        '
        Me.txbModWebsite.Location = New System.Drawing.Point(115, 209)
        Me.txbModWebsite.Name = "txbModWebsite"
        Me.txbModWebsite.Size = New System.Drawing.Size(255, 20)
        Me.txbModWebsite.TabIndex = 15
        '
        'txbModDescription
        '
        Me.txbModDescription.Location = New System.Drawing.Point(115, 122)
        Me.txbModDescription.Name = "txbModDescription"
        Me.txbModDescription.Size = New System.Drawing.Size(255, 20)
        Me.txbModDescription.TabIndex = 13
        '
        'txbModAuthor
        '
        Me.txbModAuthor.Location = New System.Drawing.Point(115, 93)
        Me.txbModAuthor.Name = "txbModAuthor"
        Me.txbModAuthor.Size = New System.Drawing.Size(255, 20)
        Me.txbModAuthor.TabIndex = 12
        '
        'lblModName
        '
        Me.lblModName.AutoSize = True
        Me.lblModName.Location = New System.Drawing.Point(112, 67)
        Me.lblModName.Name = "lblModName"
        Me.lblModName.Size = New System.Drawing.Size(0, 13)
        Me.lblModName.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(34, 212)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Website:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(34, 183)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Version:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(34, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Description:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(34, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Author:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Mod name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Papyrus", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 38)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Mod options"
        '
        'picModThumbnail
        '
        Me.picModThumbnail.Location = New System.Drawing.Point(871, 14)
        Me.picModThumbnail.Name = "picModThumbnail"
        Me.picModThumbnail.Size = New System.Drawing.Size(220, 220)
        Me.picModThumbnail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picModThumbnail.TabIndex = 0
        Me.picModThumbnail.TabStop = False
        '
        'Modification
        '
        Me.Modification.Controls.Add(Me.SplitContainer1)
        Me.Modification.Location = New System.Drawing.Point(4, 22)
        Me.Modification.Name = "Modification"
        Me.Modification.Padding = New System.Windows.Forms.Padding(3)
        Me.Modification.Size = New System.Drawing.Size(1099, 526)
        Me.Modification.TabIndex = 0
        Me.Modification.Text = "Modification"
        Me.Modification.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1093, 520)
        Me.SplitContainer1.SplitterDistance = 329
        Me.SplitContainer1.TabIndex = 1
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(329, 520)
        Me.TreeView1.TabIndex = 0
        '
        'ofdPApath
        '
        Me.ofdPApath.DefaultExt = "exe"
        Me.ofdPApath.FileName = "Prison Architect.exe"
        Me.ofdPApath.Filter = "Prison Architect.exe|Prison Architect.exe"
        Me.ofdPApath.ReadOnlyChecked = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1107, 574)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MaximumSize = New System.Drawing.Size(1123, 613)
        Me.MinimumSize = New System.Drawing.Size(1123, 613)
        Me.Name = "Main"
        Me.Text = "Prison Architect Mod Editor"
        Me.Tabs.ResumeLayout(False)
        Me.Options.ResumeLayout(False)
        Me.Options.PerformLayout()
        Me.ModificationOptions.ResumeLayout(False)
        Me.ModificationOptions.PerformLayout()
        CType(Me.picModThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Modification.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents Options As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txbPApath As System.Windows.Forms.TextBox
    Friend WithEvents ModificationOptions As System.Windows.Forms.TabPage
    Friend WithEvents Modification As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents btnBrowsePApath As System.Windows.Forms.Button
    Friend WithEvents lblPApath As System.Windows.Forms.Label
    Friend WithEvents ofdPApath As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblLastExtract As System.Windows.Forms.Label
    Friend WithEvents btnExtract As System.Windows.Forms.Button
    Friend WithEvents lblExtractFiles As System.Windows.Forms.Label
    Friend WithEvents prbExtract As System.Windows.Forms.ProgressBar
    Friend WithEvents btnLoadMod As System.Windows.Forms.Button
    Friend WithEvents btnCreateMod As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picModThumbnail As System.Windows.Forms.PictureBox
    Friend WithEvents lblModDate As System.Windows.Forms.Label
    Friend WithEvents txbModVersion As System.Windows.Forms.TextBox
    Friend WithEvents txbModWebsite As System.Windows.Forms.TextBox
    Friend WithEvents txbModDescription As System.Windows.Forms.TextBox
    Friend WithEvents txbModAuthor As System.Windows.Forms.TextBox
    Friend WithEvents lblModName As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnChangeThumbnail As System.Windows.Forms.Button
    Friend WithEvents btnManifestUpdate As System.Windows.Forms.Button
End Class
