<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Download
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
        Me.btnStart = New System.Windows.Forms.Button
        Me.progDownloading = New System.Windows.Forms.ProgressBar
        Me.lblDownloadTitle = New System.Windows.Forms.Label
        Me.lblFindBB = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnStart
        '
        Me.btnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.Location = New System.Drawing.Point(22, 9)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(288, 88)
        Me.btnStart.TabIndex = 8
        Me.btnStart.Text = "Insert BlackBox USB Stick Into PC and Press This Button To Start Downloaing Upgra" & _
            "de."
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'progDownloading
        '
        Me.progDownloading.Location = New System.Drawing.Point(34, 63)
        Me.progDownloading.Name = "progDownloading"
        Me.progDownloading.Size = New System.Drawing.Size(263, 23)
        Me.progDownloading.TabIndex = 7
        Me.progDownloading.Visible = False
        '
        'lblDownloadTitle
        '
        Me.lblDownloadTitle.AutoSize = True
        Me.lblDownloadTitle.Location = New System.Drawing.Point(31, 47)
        Me.lblDownloadTitle.Name = "lblDownloadTitle"
        Me.lblDownloadTitle.Size = New System.Drawing.Size(69, 13)
        Me.lblDownloadTitle.TabIndex = 6
        Me.lblDownloadTitle.Text = "Downloading"
        Me.lblDownloadTitle.Visible = False
        '
        'lblFindBB
        '
        Me.lblFindBB.AutoSize = True
        Me.lblFindBB.Location = New System.Drawing.Point(31, 20)
        Me.lblFindBB.Name = "lblFindBB"
        Me.lblFindBB.Size = New System.Drawing.Size(96, 13)
        Me.lblFindBB.TabIndex = 5
        Me.lblFindBB.Text = "Locating BlackBox"
        '
        'Download
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 109)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.progDownloading)
        Me.Controls.Add(Me.lblDownloadTitle)
        Me.Controls.Add(Me.lblFindBB)
        Me.Name = "Download"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BlackBox Evo Old Upgrade"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents progDownloading As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadTitle As System.Windows.Forms.Label
    Friend WithEvents lblFindBB As System.Windows.Forms.Label

End Class
