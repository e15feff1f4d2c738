<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.showModulesButton = New System.Windows.Forms.Button()
        Me.buildQueryButton = New System.Windows.Forms.Button()
        Me.loginButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sessionNameTextbox = New System.Windows.Forms.TextBox()
        Me.logTextbox = New System.Windows.Forms.RichTextBox()
        Me.panelForConnectedActions = New System.Windows.Forms.Panel()
        Me.showAboutButton = New System.Windows.Forms.Button()
        Me.listOperationsButton = New System.Windows.Forms.Button()
        Me.quasarix_logo = New System.Windows.Forms.PictureBox()
        Me.commandBox = New System.Windows.Forms.TextBox()
        Me.commandRunButton = New System.Windows.Forms.Button()
        Me.httpRequestMethod = New System.Windows.Forms.ComboBox()
        Me.panelForConnectedActions.SuspendLayout()
        CType(Me.quasarix_logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'showModulesButton
        '
        Me.showModulesButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.showModulesButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.showModulesButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.showModulesButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.showModulesButton.ForeColor = System.Drawing.Color.White
        Me.showModulesButton.Location = New System.Drawing.Point(3, 3)
        Me.showModulesButton.Name = "showModulesButton"
        Me.showModulesButton.Size = New System.Drawing.Size(193, 23)
        Me.showModulesButton.TabIndex = 1
        Me.showModulesButton.Text = "Show available CRM Modules"
        Me.showModulesButton.UseVisualStyleBackColor = True
        '
        'buildQueryButton
        '
        Me.buildQueryButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.buildQueryButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.buildQueryButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.buildQueryButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buildQueryButton.ForeColor = System.Drawing.Color.White
        Me.buildQueryButton.Location = New System.Drawing.Point(202, 3)
        Me.buildQueryButton.Name = "buildQueryButton"
        Me.buildQueryButton.Size = New System.Drawing.Size(96, 23)
        Me.buildQueryButton.TabIndex = 2
        Me.buildQueryButton.Text = "Build Query"
        Me.buildQueryButton.UseVisualStyleBackColor = True
        '
        'loginButton
        '
        Me.loginButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.loginButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.loginButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.loginButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loginButton.ForeColor = System.Drawing.Color.White
        Me.loginButton.Location = New System.Drawing.Point(265, 8)
        Me.loginButton.Name = "loginButton"
        Me.loginButton.Size = New System.Drawing.Size(119, 23)
        Me.loginButton.TabIndex = 3
        Me.loginButton.Text = "perform Login"
        Me.loginButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Session Name:"
        '
        'sessionNameTextbox
        '
        Me.sessionNameTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sessionNameTextbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sessionNameTextbox.Location = New System.Drawing.Point(96, 8)
        Me.sessionNameTextbox.Name = "sessionNameTextbox"
        Me.sessionNameTextbox.Size = New System.Drawing.Size(163, 23)
        Me.sessionNameTextbox.TabIndex = 5
        '
        'logTextbox
        '
        Me.logTextbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.logTextbox.BackColor = System.Drawing.Color.White
        Me.logTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.logTextbox.DetectUrls = False
        Me.logTextbox.HideSelection = False
        Me.logTextbox.Location = New System.Drawing.Point(2, 71)
        Me.logTextbox.Margin = New System.Windows.Forms.Padding(0)
        Me.logTextbox.Name = "logTextbox"
        Me.logTextbox.ReadOnly = True
        Me.logTextbox.Size = New System.Drawing.Size(797, 347)
        Me.logTextbox.TabIndex = 6
        Me.logTextbox.Text = ""
        '
        'panelForConnectedActions
        '
        Me.panelForConnectedActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelForConnectedActions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.panelForConnectedActions.Controls.Add(Me.showModulesButton)
        Me.panelForConnectedActions.Controls.Add(Me.showAboutButton)
        Me.panelForConnectedActions.Controls.Add(Me.listOperationsButton)
        Me.panelForConnectedActions.Controls.Add(Me.buildQueryButton)
        Me.panelForConnectedActions.Location = New System.Drawing.Point(3, 37)
        Me.panelForConnectedActions.Name = "panelForConnectedActions"
        Me.panelForConnectedActions.Size = New System.Drawing.Size(797, 31)
        Me.panelForConnectedActions.TabIndex = 7
        '
        'showAboutButton
        '
        Me.showAboutButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.showAboutButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.showAboutButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.showAboutButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.showAboutButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.showAboutButton.ForeColor = System.Drawing.Color.White
        Me.showAboutButton.Location = New System.Drawing.Point(698, 3)
        Me.showAboutButton.Name = "showAboutButton"
        Me.showAboutButton.Size = New System.Drawing.Size(96, 23)
        Me.showAboutButton.TabIndex = 2
        Me.showAboutButton.Text = "About"
        Me.showAboutButton.UseVisualStyleBackColor = True
        '
        'listOperationsButton
        '
        Me.listOperationsButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.listOperationsButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.listOperationsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.listOperationsButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listOperationsButton.ForeColor = System.Drawing.Color.White
        Me.listOperationsButton.Location = New System.Drawing.Point(304, 3)
        Me.listOperationsButton.Name = "listOperationsButton"
        Me.listOperationsButton.Size = New System.Drawing.Size(124, 23)
        Me.listOperationsButton.TabIndex = 2
        Me.listOperationsButton.Text = "List operations"
        Me.listOperationsButton.UseVisualStyleBackColor = True
        '
        'quasarix_logo
        '
        Me.quasarix_logo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.quasarix_logo.BackColor = System.Drawing.Color.Transparent
        Me.quasarix_logo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.quasarix_logo.Image = CType(resources.GetObject("quasarix_logo.Image"), System.Drawing.Image)
        Me.quasarix_logo.Location = New System.Drawing.Point(681, 7)
        Me.quasarix_logo.Name = "quasarix_logo"
        Me.quasarix_logo.Size = New System.Drawing.Size(107, 23)
        Me.quasarix_logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.quasarix_logo.TabIndex = 3
        Me.quasarix_logo.TabStop = False
        '
        'commandBox
        '
        Me.commandBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.commandBox.Location = New System.Drawing.Point(57, 420)
        Me.commandBox.MaxLength = 10000
        Me.commandBox.Name = "commandBox"
        Me.commandBox.Size = New System.Drawing.Size(670, 20)
        Me.commandBox.TabIndex = 8
        '
        'commandRunButton
        '
        Me.commandRunButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.commandRunButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.commandRunButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.commandRunButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.commandRunButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.commandRunButton.ForeColor = System.Drawing.Color.White
        Me.commandRunButton.Location = New System.Drawing.Point(729, 419)
        Me.commandRunButton.Name = "commandRunButton"
        Me.commandRunButton.Size = New System.Drawing.Size(70, 21)
        Me.commandRunButton.TabIndex = 9
        Me.commandRunButton.Text = "Run"
        Me.commandRunButton.UseVisualStyleBackColor = True
        '
        'httpRequestMethod
        '
        Me.httpRequestMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.httpRequestMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.httpRequestMethod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.httpRequestMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.httpRequestMethod.FormattingEnabled = True
        Me.httpRequestMethod.Items.AddRange(New Object() {"GET", "POST"})
        Me.httpRequestMethod.Location = New System.Drawing.Point(2, 420)
        Me.httpRequestMethod.Name = "httpRequestMethod"
        Me.httpRequestMethod.Size = New System.Drawing.Size(52, 21)
        Me.httpRequestMethod.TabIndex = 10
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(800, 441)
        Me.Controls.Add(Me.quasarix_logo)
        Me.Controls.Add(Me.httpRequestMethod)
        Me.Controls.Add(Me.commandRunButton)
        Me.Controls.Add(Me.commandBox)
        Me.Controls.Add(Me.panelForConnectedActions)
        Me.Controls.Add(Me.logTextbox)
        Me.Controls.Add(Me.sessionNameTextbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.loginButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "main"
        Me.Text = "main"
        Me.panelForConnectedActions.ResumeLayout(False)
        CType(Me.quasarix_logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents showModulesButton As System.Windows.Forms.Button
    Friend WithEvents buildQueryButton As System.Windows.Forms.Button
    Friend WithEvents loginButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sessionNameTextbox As System.Windows.Forms.TextBox
    Friend WithEvents logTextbox As System.Windows.Forms.RichTextBox
    Friend WithEvents panelForConnectedActions As System.Windows.Forms.Panel
    Friend WithEvents commandBox As System.Windows.Forms.TextBox
    Friend WithEvents commandRunButton As System.Windows.Forms.Button
    Friend WithEvents httpRequestMethod As System.Windows.Forms.ComboBox
    Friend WithEvents quasarix_logo As System.Windows.Forms.PictureBox
    Friend WithEvents listOperationsButton As System.Windows.Forms.Button
    Friend WithEvents showAboutButton As System.Windows.Forms.Button
End Class
