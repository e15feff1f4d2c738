<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class optionsList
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
        Me.optionsListPanel = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'optionsListPanel
        '
        Me.optionsListPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.optionsListPanel.AutoScroll = True
        Me.optionsListPanel.Location = New System.Drawing.Point(13, 13)
        Me.optionsListPanel.Name = "optionsListPanel"
        Me.optionsListPanel.Size = New System.Drawing.Size(433, 254)
        Me.optionsListPanel.TabIndex = 0
        '
        'optionsList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 279)
        Me.Controls.Add(Me.optionsListPanel)
        Me.Name = "optionsList"
        Me.Text = "optionsList"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optionsListPanel As System.Windows.Forms.Panel
End Class
