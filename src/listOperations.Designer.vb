<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class listOperations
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(listOperations))
        Me.flowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.mainInfoText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'flowLayoutPanel
        '
        Me.flowLayoutPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowLayoutPanel.AutoScroll = True
        Me.flowLayoutPanel.Location = New System.Drawing.Point(0, 29)
        Me.flowLayoutPanel.Name = "flowLayoutPanel"
        Me.flowLayoutPanel.Size = New System.Drawing.Size(484, 333)
        Me.flowLayoutPanel.TabIndex = 0
        '
        'mainInfoText
        '
        Me.mainInfoText.AutoSize = True
        Me.mainInfoText.Location = New System.Drawing.Point(12, 9)
        Me.mainInfoText.Name = "mainInfoText"
        Me.mainInfoText.Size = New System.Drawing.Size(185, 13)
        Me.mainInfoText.TabIndex = 1
        Me.mainInfoText.Text = "Click on a button to build your request"
        '
        'listOperations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(484, 362)
        Me.Controls.Add(Me.mainInfoText)
        Me.Controls.Add(Me.flowLayoutPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(280, 200)
        Me.Name = "listOperations"
        Me.Text = "Operations"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents mainInfoText As System.Windows.Forms.Label

End Class
