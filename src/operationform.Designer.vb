<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class operationform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(operationform))
        Me.cancelButton = New System.Windows.Forms.Button()
        Me.confirmButton = New System.Windows.Forms.Button()
        Me.infotextLabel = New System.Windows.Forms.Label()
        Me.paramPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.labelOperation = New System.Windows.Forms.Label()
        Me.labelUrl = New System.Windows.Forms.Label()
        Me.urlTextbox = New System.Windows.Forms.TextBox()
        Me.postTextbox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.labelRequestType = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.cancelButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancelButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancelButton.ForeColor = System.Drawing.Color.White
        Me.cancelButton.Location = New System.Drawing.Point(466, 242)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(115, 23)
        Me.cancelButton.TabIndex = 0
        Me.cancelButton.Text = "Cancel"
        Me.cancelButton.UseVisualStyleBackColor = True
        '
        'confirmButton
        '
        Me.confirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.confirmButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.confirmButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.confirmButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.confirmButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.confirmButton.ForeColor = System.Drawing.Color.White
        Me.confirmButton.Location = New System.Drawing.Point(345, 242)
        Me.confirmButton.Name = "confirmButton"
        Me.confirmButton.Size = New System.Drawing.Size(115, 23)
        Me.confirmButton.TabIndex = 0
        Me.confirmButton.Text = "Confirm"
        Me.confirmButton.UseVisualStyleBackColor = True
        '
        'infotextLabel
        '
        Me.infotextLabel.AutoSize = True
        Me.infotextLabel.Location = New System.Drawing.Point(13, 13)
        Me.infotextLabel.Name = "infotextLabel"
        Me.infotextLabel.Size = New System.Drawing.Size(39, 13)
        Me.infotextLabel.TabIndex = 1
        Me.infotextLabel.Text = "Label1"
        '
        'paramPanel
        '
        Me.paramPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.paramPanel.AutoScroll = True
        Me.paramPanel.Location = New System.Drawing.Point(12, 101)
        Me.paramPanel.Name = "paramPanel"
        Me.paramPanel.Size = New System.Drawing.Size(569, 83)
        Me.paramPanel.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "url:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "operation:"
        '
        'labelOperation
        '
        Me.labelOperation.AutoSize = True
        Me.labelOperation.Location = New System.Drawing.Point(122, 80)
        Me.labelOperation.Name = "labelOperation"
        Me.labelOperation.Size = New System.Drawing.Size(75, 13)
        Me.labelOperation.TabIndex = 5
        Me.labelOperation.Text = "labelOperation"
        '
        'labelUrl
        '
        Me.labelUrl.AutoSize = True
        Me.labelUrl.Location = New System.Drawing.Point(122, 58)
        Me.labelUrl.Name = "labelUrl"
        Me.labelUrl.Size = New System.Drawing.Size(42, 13)
        Me.labelUrl.TabIndex = 6
        Me.labelUrl.Text = "labelUrl"
        '
        'urlTextbox
        '
        Me.urlTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.urlTextbox.Location = New System.Drawing.Point(78, 190)
        Me.urlTextbox.Name = "urlTextbox"
        Me.urlTextbox.Size = New System.Drawing.Size(503, 20)
        Me.urlTextbox.TabIndex = 7
        '
        'postTextbox
        '
        Me.postTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.postTextbox.Location = New System.Drawing.Point(78, 216)
        Me.postTextbox.Name = "postTextbox"
        Me.postTextbox.Size = New System.Drawing.Size(503, 20)
        Me.postTextbox.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 193)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "URL"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 219)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Post Data"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "type:"
        '
        'labelRequestType
        '
        Me.labelRequestType.AutoSize = True
        Me.labelRequestType.Location = New System.Drawing.Point(122, 36)
        Me.labelRequestType.Name = "labelRequestType"
        Me.labelRequestType.Size = New System.Drawing.Size(93, 13)
        Me.labelRequestType.TabIndex = 10
        Me.labelRequestType.Text = "labelRequestType"
        '
        'operationform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(587, 272)
        Me.Controls.Add(Me.labelRequestType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.postTextbox)
        Me.Controls.Add(Me.urlTextbox)
        Me.Controls.Add(Me.labelUrl)
        Me.Controls.Add(Me.labelOperation)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.paramPanel)
        Me.Controls.Add(Me.infotextLabel)
        Me.Controls.Add(Me.confirmButton)
        Me.Controls.Add(Me.cancelButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "operationform"
        Me.Text = "operation:"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cancelButton As System.Windows.Forms.Button
    Friend WithEvents confirmButton As System.Windows.Forms.Button
    Friend WithEvents infotextLabel As System.Windows.Forms.Label
    Friend WithEvents paramPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents labelOperation As System.Windows.Forms.Label
    Friend WithEvents labelUrl As System.Windows.Forms.Label
    Friend WithEvents urlTextbox As System.Windows.Forms.TextBox
    Friend WithEvents postTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents labelRequestType As System.Windows.Forms.Label
End Class
