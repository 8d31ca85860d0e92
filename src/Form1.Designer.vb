<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInputOgg = New System.Windows.Forms.TextBox()
        Me.txtOutputFolder = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.lblTrackCount = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnBrowseOut = New System.Windows.Forms.Button()
        Me.btnBrowseOgg = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select .Ogg File"
        '
        'txtInputOgg
        '
        Me.txtInputOgg.BackColor = System.Drawing.SystemColors.Control
        Me.txtInputOgg.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInputOgg.Location = New System.Drawing.Point(12, 26)
        Me.txtInputOgg.Name = "txtInputOgg"
        Me.txtInputOgg.ReadOnly = True
        Me.txtInputOgg.Size = New System.Drawing.Size(263, 22)
        Me.txtInputOgg.TabIndex = 1
        Me.txtInputOgg.TabStop = False
        '
        'txtOutputFolder
        '
        Me.txtOutputFolder.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutputFolder.Enabled = False
        Me.txtOutputFolder.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputFolder.Location = New System.Drawing.Point(12, 68)
        Me.txtOutputFolder.Name = "txtOutputFolder"
        Me.txtOutputFolder.ReadOnly = True
        Me.txtOutputFolder.Size = New System.Drawing.Size(263, 22)
        Me.txtOutputFolder.TabIndex = 4
        Me.txtOutputFolder.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Select Output Directory"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Yellow
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 160)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(337, 10)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 7
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 173)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 14)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Ready"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'lblTrackCount
        '
        Me.lblTrackCount.BackColor = System.Drawing.SystemColors.Info
        Me.lblTrackCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrackCount.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackCount.Location = New System.Drawing.Point(116, 109)
        Me.lblTrackCount.Name = "lblTrackCount"
        Me.lblTrackCount.Size = New System.Drawing.Size(233, 45)
        Me.lblTrackCount.TabIndex = 9
        Me.lblTrackCount.Text = "None"
        Me.lblTrackCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.SystemColors.Control
        Me.btnStart.Enabled = False
        Me.btnStart.Image = Global.OGG_Decoder.My.Resources.Resources.start
        Me.btnStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStart.Location = New System.Drawing.Point(12, 109)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(98, 45)
        Me.btnStart.TabIndex = 6
        Me.btnStart.TabStop = False
        Me.btnStart.Text = "Start &Decode"
        Me.btnStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'btnBrowseOut
        '
        Me.btnBrowseOut.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowseOut.Enabled = False
        Me.btnBrowseOut.Image = Global.OGG_Decoder.My.Resources.Resources.folder
        Me.btnBrowseOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrowseOut.Location = New System.Drawing.Point(281, 68)
        Me.btnBrowseOut.Name = "btnBrowseOut"
        Me.btnBrowseOut.Size = New System.Drawing.Size(68, 23)
        Me.btnBrowseOut.TabIndex = 5
        Me.btnBrowseOut.TabStop = False
        Me.btnBrowseOut.Text = "Select"
        Me.btnBrowseOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBrowseOut.UseVisualStyleBackColor = False
        '
        'btnBrowseOgg
        '
        Me.btnBrowseOgg.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowseOgg.Image = Global.OGG_Decoder.My.Resources.Resources.high_volume
        Me.btnBrowseOgg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrowseOgg.Location = New System.Drawing.Point(281, 26)
        Me.btnBrowseOgg.Name = "btnBrowseOgg"
        Me.btnBrowseOgg.Size = New System.Drawing.Size(68, 23)
        Me.btnBrowseOgg.TabIndex = 2
        Me.btnBrowseOgg.TabStop = False
        Me.btnBrowseOgg.Text = "Select"
        Me.btnBrowseOgg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBrowseOgg.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Image = Global.OGG_Decoder.My.Resources.Resources.mail
        Me.LinkLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel1.Location = New System.Drawing.Point(230, 174)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(119, 13)
        Me.LinkLabel1.TabIndex = 10
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Send a Feedback"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 204)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(249, 14)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "© 2011 - 2025 Sample Studio. All Rights Reserved."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(336, 203)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(13, 15)
        Me.LinkLabel2.TabIndex = 12
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "?"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(361, 226)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblTrackCount)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnBrowseOut)
        Me.Controls.Add(Me.txtOutputFolder)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnBrowseOgg)
        Me.Controls.Add(Me.txtInputOgg)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OGG Decoder 5.2.0"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtInputOgg As TextBox
    Friend WithEvents btnBrowseOgg As Button
    Friend WithEvents btnBrowseOut As Button
    Friend WithEvents txtOutputFolder As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnStart As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblStatus As Label
    Friend WithEvents BackgroundWorker1 As ComponentModel.BackgroundWorker
    Friend WithEvents lblTrackCount As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents LinkLabel2 As LinkLabel
End Class
