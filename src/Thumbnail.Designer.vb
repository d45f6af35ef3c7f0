<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Thumbnail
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
        Me.picModThumbnail = New System.Windows.Forms.PictureBox()
        Me.picThumbnailNew = New System.Windows.Forms.PictureBox()
        Me.btnBrowseThumbnail = New System.Windows.Forms.Button()
        Me.btnSaveThumbnail = New System.Windows.Forms.Button()
        Me.ofdThumbnail = New System.Windows.Forms.OpenFileDialog()
        CType(Me.picModThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThumbnailNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picModThumbnail
        '
        Me.picModThumbnail.Location = New System.Drawing.Point(12, 12)
        Me.picModThumbnail.Name = "picModThumbnail"
        Me.picModThumbnail.Size = New System.Drawing.Size(220, 220)
        Me.picModThumbnail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picModThumbnail.TabIndex = 0
        Me.picModThumbnail.TabStop = False
        '
        'picThumbnailNew
        '
        Me.picThumbnailNew.Location = New System.Drawing.Point(238, 12)
        Me.picThumbnailNew.Name = "picThumbnailNew"
        Me.picThumbnailNew.Size = New System.Drawing.Size(220, 220)
        Me.picThumbnailNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picThumbnailNew.TabIndex = 1
        Me.picThumbnailNew.TabStop = False
        '
        'btnBrowseThumbnail
        '
        Me.btnBrowseThumbnail.Location = New System.Drawing.Point(238, 238)
        Me.btnBrowseThumbnail.Name = "btnBrowseThumbnail"
        Me.btnBrowseThumbnail.Size = New System.Drawing.Size(107, 23)
        Me.btnBrowseThumbnail.TabIndex = 2
        Me.btnBrowseThumbnail.Text = "Choose a picture"
        Me.btnBrowseThumbnail.UseVisualStyleBackColor = True
        '
        'btnSaveThumbnail
        '
        Me.btnSaveThumbnail.Location = New System.Drawing.Point(351, 238)
        Me.btnSaveThumbnail.Name = "btnSaveThumbnail"
        Me.btnSaveThumbnail.Size = New System.Drawing.Size(107, 23)
        Me.btnSaveThumbnail.TabIndex = 3
        Me.btnSaveThumbnail.Text = "Save"
        Me.btnSaveThumbnail.UseVisualStyleBackColor = True
        '
        'ofdThumbnail
        '
        Me.ofdThumbnail.Filter = "Pictures|*.png;*.jpg;*.jpeg;*.bmp;*.gif"
        '
        'Thumbnail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 273)
        Me.Controls.Add(Me.btnSaveThumbnail)
        Me.Controls.Add(Me.btnBrowseThumbnail)
        Me.Controls.Add(Me.picThumbnailNew)
        Me.Controls.Add(Me.picModThumbnail)
        Me.Name = "Thumbnail"
        Me.Text = "Change the picture"
        CType(Me.picModThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThumbnailNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picModThumbnail As System.Windows.Forms.PictureBox
    Friend WithEvents picThumbnailNew As System.Windows.Forms.PictureBox
    Friend WithEvents btnBrowseThumbnail As System.Windows.Forms.Button
    Friend WithEvents btnSaveThumbnail As System.Windows.Forms.Button
    Friend WithEvents ofdThumbnail As System.Windows.Forms.OpenFileDialog
End Class
