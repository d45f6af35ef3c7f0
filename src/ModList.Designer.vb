<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModList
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
        Me.lstMods = New System.Windows.Forms.ListBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstMods
        '
        Me.lstMods.FormattingEnabled = True
        Me.lstMods.Sorted = True
        Me.lstMods.Location = New System.Drawing.Point(12, 12)
        Me.lstMods.Name = "lstMods"
        Me.lstMods.Size = New System.Drawing.Size(260, 212)
        Me.lstMods.TabIndex = 0
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(197, 230)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 1
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'ModList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lstMods)
        Me.Name = "ModList"
        Me.Text = "Load a mod"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstMods As System.Windows.Forms.ListBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
End Class
