<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_name = New System.Windows.Forms.Label()
        Me.Bt_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label_name
        '
        Me.Label_name.AutoSize = True
        Me.Label_name.Location = New System.Drawing.Point(20, 20)
        Me.Label_name.Name = "Label_name"
        Me.Label_name.TabIndex = 0
        Me.Label_name.Text = "Virtual Forest Explorer"
        '
        'Bt_OK
        '
        Me.Bt_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Bt_OK.Location = New System.Drawing.Point(80, 60)
        Me.Bt_OK.Name = "Bt_OK"
        Me.Bt_OK.Size = New System.Drawing.Size(75, 25)
        Me.Bt_OK.TabIndex = 1
        Me.Bt_OK.Text = "OK"
        Me.Bt_OK.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AcceptButton = Me.Bt_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(235, 100)
        Me.Controls.Add(Me.Bt_OK)
        Me.Controls.Add(Me.Label_name)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_name As System.Windows.Forms.Label
    Friend WithEvents Bt_OK As System.Windows.Forms.Button

End Class
