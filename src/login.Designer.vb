<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class login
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
        Me.loginServerURL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.loginUsername = New System.Windows.Forms.TextBox()
        Me.loginAccessKey = New System.Windows.Forms.TextBox()
        Me.loginSubmitButton = New System.Windows.Forms.Button()
        Me.loginCancelButton = New System.Windows.Forms.Button()
        Me.saveLoginDataCheckbox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'loginServerURL
        '
        Me.loginServerURL.Location = New System.Drawing.Point(98, 12)
        Me.loginServerURL.Name = "loginServerURL"
        Me.loginServerURL.Size = New System.Drawing.Size(257, 20)
        Me.loginServerURL.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Server URL"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Username"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Access Key"
        '
        'loginUsername
        '
        Me.loginUsername.Location = New System.Drawing.Point(98, 39)
        Me.loginUsername.Name = "loginUsername"
        Me.loginUsername.Size = New System.Drawing.Size(257, 20)
        Me.loginUsername.TabIndex = 4
        '
        'loginAccessKey
        '
        Me.loginAccessKey.Location = New System.Drawing.Point(98, 66)
        Me.loginAccessKey.Name = "loginAccessKey"
        Me.loginAccessKey.Size = New System.Drawing.Size(257, 20)
        Me.loginAccessKey.TabIndex = 5
        '
        'loginSubmitButton
        '
        Me.loginSubmitButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.loginSubmitButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.loginSubmitButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.loginSubmitButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loginSubmitButton.ForeColor = System.Drawing.Color.White
        Me.loginSubmitButton.Location = New System.Drawing.Point(189, 92)
        Me.loginSubmitButton.Name = "loginSubmitButton"
        Me.loginSubmitButton.Size = New System.Drawing.Size(80, 23)
        Me.loginSubmitButton.TabIndex = 6
        Me.loginSubmitButton.Text = "Login"
        Me.loginSubmitButton.UseVisualStyleBackColor = False
        '
        'loginCancelButton
        '
        Me.loginCancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.loginCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.loginCancelButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.loginCancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.loginCancelButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loginCancelButton.ForeColor = System.Drawing.Color.White
        Me.loginCancelButton.Location = New System.Drawing.Point(275, 92)
        Me.loginCancelButton.Name = "loginCancelButton"
        Me.loginCancelButton.Size = New System.Drawing.Size(80, 23)
        Me.loginCancelButton.TabIndex = 7
        Me.loginCancelButton.Text = "Cancel"
        Me.loginCancelButton.UseVisualStyleBackColor = False
        '
        'saveLoginDataCheckbox
        '
        Me.saveLoginDataCheckbox.AutoSize = True
        Me.saveLoginDataCheckbox.Location = New System.Drawing.Point(77, 95)
        Me.saveLoginDataCheckbox.Name = "saveLoginDataCheckbox"
        Me.saveLoginDataCheckbox.Size = New System.Drawing.Size(97, 17)
        Me.saveLoginDataCheckbox.TabIndex = 8
        Me.saveLoginDataCheckbox.Text = "Save logindata"
        Me.saveLoginDataCheckbox.UseVisualStyleBackColor = True
        '
        'login
        '
        Me.AcceptButton = Me.loginSubmitButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.loginCancelButton
        Me.ClientSize = New System.Drawing.Size(367, 126)
        Me.Controls.Add(Me.saveLoginDataCheckbox)
        Me.Controls.Add(Me.loginCancelButton)
        Me.Controls.Add(Me.loginSubmitButton)
        Me.Controls.Add(Me.loginAccessKey)
        Me.Controls.Add(Me.loginUsername)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.loginServerURL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "login"
        Me.Text = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents loginServerURL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents loginUsername As System.Windows.Forms.TextBox
    Friend WithEvents loginAccessKey As System.Windows.Forms.TextBox
    Friend WithEvents loginSubmitButton As System.Windows.Forms.Button
    Friend WithEvents loginCancelButton As System.Windows.Forms.Button
    Friend WithEvents saveLoginDataCheckbox As System.Windows.Forms.CheckBox
End Class
