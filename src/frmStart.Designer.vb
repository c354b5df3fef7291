<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStart
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStart))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.ProgressBarInstall = New System.Windows.Forms.ProgressBar()
        Me.lblINstallStatus = New System.Windows.Forms.Label()
        Me.btnAbbruch = New System.Windows.Forms.Button()
        Me.ProgressBarDownload = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtUrl = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(56, 24)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(232, 78)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(6, 318)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 26)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Musterfirma © 2023. Alle Rechte vorbehalten."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Gray
        Me.lblVersion.Location = New System.Drawing.Point(18, 134)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(312, 26)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBarInstall
        '
        Me.ProgressBarInstall.Location = New System.Drawing.Point(18, 160)
        Me.ProgressBarInstall.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBarInstall.Name = "ProgressBarInstall"
        Me.ProgressBarInstall.Size = New System.Drawing.Size(312, 13)
        Me.ProgressBarInstall.TabIndex = 4
        Me.ProgressBarInstall.Visible = False
        '
        'lblINstallStatus
        '
        Me.lblINstallStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblINstallStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblINstallStatus.ForeColor = System.Drawing.Color.Silver
        Me.lblINstallStatus.Location = New System.Drawing.Point(18, 208)
        Me.lblINstallStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblINstallStatus.Name = "lblINstallStatus"
        Me.lblINstallStatus.Size = New System.Drawing.Size(312, 32)
        Me.lblINstallStatus.TabIndex = 5
        Me.lblINstallStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAbbruch
        '
        Me.btnAbbruch.FlatAppearance.BorderSize = 0
        Me.btnAbbruch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbbruch.Location = New System.Drawing.Point(104, 280)
        Me.btnAbbruch.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAbbruch.Name = "btnAbbruch"
        Me.btnAbbruch.Size = New System.Drawing.Size(136, 26)
        Me.btnAbbruch.TabIndex = 6
        Me.btnAbbruch.TabStop = False
        Me.btnAbbruch.Text = "Abbruch"
        Me.btnAbbruch.UseVisualStyleBackColor = True
        '
        'ProgressBarDownload
        '
        Me.ProgressBarDownload.BackColor = System.Drawing.Color.Gray
        Me.ProgressBarDownload.Location = New System.Drawing.Point(18, 160)
        Me.ProgressBarDownload.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBarDownload.Name = "ProgressBarDownload"
        Me.ProgressBarDownload.Size = New System.Drawing.Size(312, 32)
        Me.ProgressBarDownload.TabIndex = 8
        '
        'Timer1
        '
        Me.Timer1.Interval = 2500
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(258, 120)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(16, 20)
        Me.txtUrl.TabIndex = 13
        Me.txtUrl.Visible = False
        '
        'frmStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(346, 348)
        Me.Controls.Add(Me.txtUrl)
        Me.Controls.Add(Me.ProgressBarDownload)
        Me.Controls.Add(Me.btnAbbruch)
        Me.Controls.Add(Me.lblINstallStatus)
        Me.Controls.Add(Me.ProgressBarInstall)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MeinTES Webinstaller"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents ProgressBarInstall As ProgressBar
    Friend WithEvents lblINstallStatus As Label
    Friend WithEvents btnAbbruch As Button
    Friend WithEvents ProgressBarDownload As ProgressBar
    Friend WithEvents Timer1 As Timer
    Friend WithEvents txtUrl As TextBox
End Class
