<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class about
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(about))
        Me.topPanel = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.programmNameLabel = New System.Windows.Forms.Label()
        Me.closeFormButton = New System.Windows.Forms.Button()
        Me.versionDate = New System.Windows.Forms.Label()
        Me.quasarixLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.topPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'topPanel
        '
        Me.topPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.topPanel.BackgroundImage = CType(resources.GetObject("topPanel.BackgroundImage"), System.Drawing.Image)
        Me.topPanel.Controls.Add(Me.PictureBox1)
        Me.topPanel.Location = New System.Drawing.Point(0, 0)
        Me.topPanel.Name = "topPanel"
        Me.topPanel.Size = New System.Drawing.Size(521, 73)
        Me.topPanel.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(206, 73)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'programmNameLabel
        '
        Me.programmNameLabel.AutoSize = True
        Me.programmNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.programmNameLabel.Location = New System.Drawing.Point(24, 101)
        Me.programmNameLabel.Name = "programmNameLabel"
        Me.programmNameLabel.Size = New System.Drawing.Size(353, 26)
        Me.programmNameLabel.TabIndex = 1
        Me.programmNameLabel.Text = "CRM Webservice Interactiv Tutorial"
        '
        'closeFormButton
        '
        Me.closeFormButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.closeFormButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.closeFormButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.closeFormButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.closeFormButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.closeFormButton.ForeColor = System.Drawing.Color.White
        Me.closeFormButton.Location = New System.Drawing.Point(429, 482)
        Me.closeFormButton.Name = "closeFormButton"
        Me.closeFormButton.Size = New System.Drawing.Size(80, 23)
        Me.closeFormButton.TabIndex = 7
        Me.closeFormButton.Text = "OK"
        Me.closeFormButton.UseVisualStyleBackColor = False
        '
        'versionDate
        '
        Me.versionDate.AutoSize = True
        Me.versionDate.Location = New System.Drawing.Point(51, 141)
        Me.versionDate.Name = "versionDate"
        Me.versionDate.Size = New System.Drawing.Size(122, 13)
        Me.versionDate.TabIndex = 8
        Me.versionDate.Text = "Version from dd.mm.yyyy"
        '
        'quasarixLinkLabel
        '
        Me.quasarixLinkLabel.AutoSize = True
        Me.quasarixLinkLabel.Location = New System.Drawing.Point(51, 164)
        Me.quasarixLinkLabel.Name = "quasarixLinkLabel"
        Me.quasarixLinkLabel.Size = New System.Drawing.Size(89, 13)
        Me.quasarixLinkLabel.TabIndex = 9
        Me.quasarixLinkLabel.TabStop = True
        Me.quasarixLinkLabel.Text = "www.quasarix.example"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 205)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(498, 260)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'about
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(521, 517)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.quasarixLinkLabel)
        Me.Controls.Add(Me.versionDate)
        Me.Controls.Add(Me.closeFormButton)
        Me.Controls.Add(Me.programmNameLabel)
        Me.Controls.Add(Me.topPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "about"
        Me.Text = "quasarix About"
        Me.topPanel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents topPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents programmNameLabel As System.Windows.Forms.Label
    Friend WithEvents closeFormButton As System.Windows.Forms.Button
    Friend WithEvents versionDate As System.Windows.Forms.Label
    Friend WithEvents quasarixLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
