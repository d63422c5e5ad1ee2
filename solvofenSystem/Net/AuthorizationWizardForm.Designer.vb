Namespace Net

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class AuthorizationWizardForm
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
            Me.LabelExplanation = New System.Windows.Forms.Label()
            Me.LabelKey = New System.Windows.Forms.Label()
            Me.TextBoxKey = New System.Windows.Forms.TextBox()
            Me.ButtonAuthorize = New System.Windows.Forms.Button()
            Me.ButtonCancel = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'LabelExplanation
            '
            Me.LabelExplanation.Location = New System.Drawing.Point(12, 9)
            Me.LabelExplanation.Name = "LabelExplanation"
            Me.LabelExplanation.Size = New System.Drawing.Size(360, 43)
            Me.LabelExplanation.TabIndex = 0
            '
            'LabelKey
            '
            Me.LabelKey.AutoSize = True
            Me.LabelKey.Location = New System.Drawing.Point(12, 65)
            Me.LabelKey.Name = "LabelKey"
            Me.LabelKey.Size = New System.Drawing.Size(79, 13)
            Me.LabelKey.TabIndex = 1
            Me.LabelKey.Text = "Activation Key:"
            '
            'TextBoxKey
            '
            Me.TextBoxKey.Location = New System.Drawing.Point(97, 62)
            Me.TextBoxKey.Name = "TextBoxKey"
            Me.TextBoxKey.Size = New System.Drawing.Size(275, 20)
            Me.TextBoxKey.TabIndex = 2
            '
            'ButtonAuthorize
            '
            Me.ButtonAuthorize.Location = New System.Drawing.Point(216, 97)
            Me.ButtonAuthorize.Name = "ButtonAuthorize"
            Me.ButtonAuthorize.Size = New System.Drawing.Size(75, 23)
            Me.ButtonAuthorize.TabIndex = 3
            Me.ButtonAuthorize.Text = "&Authorize"
            Me.ButtonAuthorize.UseVisualStyleBackColor = True
            '
            'ButtonCancel
            '
            Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.ButtonCancel.Location = New System.Drawing.Point(297, 97)
            Me.ButtonCancel.Name = "ButtonCancel"
            Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
            Me.ButtonCancel.TabIndex = 4
            Me.ButtonCancel.Text = "&Cancel"
            Me.ButtonCancel.UseVisualStyleBackColor = True
            '
            'AuthorizationWizardForm
            '
            Me.AcceptButton = Me.ButtonAuthorize
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.ButtonCancel
            Me.ClientSize = New System.Drawing.Size(384, 132)
            Me.Controls.Add(Me.LabelExplanation)
            Me.Controls.Add(Me.LabelKey)
            Me.Controls.Add(Me.TextBoxKey)
            Me.Controls.Add(Me.ButtonAuthorize)
            Me.Controls.Add(Me.ButtonCancel)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "AuthorizationWizardForm"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Authorization Wizard"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents LabelExplanation As Label
        Friend WithEvents LabelKey As Label
        Friend WithEvents TextBoxKey As TextBox
        Friend WithEvents ButtonAuthorize As Button
        Friend WithEvents ButtonCancel As Button
    End Class

End Namespace
