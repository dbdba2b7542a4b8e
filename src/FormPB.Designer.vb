Partial Class FormPB
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblContactCount As System.Windows.Forms.Label
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents pbHistory As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblContactCount = New System.Windows.Forms.Label
        Me.lblResultCount = New System.Windows.Forms.Label
        Me.pbHistory = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblContactCount
        '
        Me.lblContactCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactCount.Location = New System.Drawing.Point(41, 9)
        Me.lblContactCount.Name = "lblContactCount"
        Me.lblContactCount.Size = New System.Drawing.Size(232, 23)
        Me.lblContactCount.TabIndex = 0
        Me.lblContactCount.Text = "Starting scan..."
        Me.lblContactCount.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblResultCount
        '
        Me.lblResultCount.Location = New System.Drawing.Point(41, 56)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(232, 16)
        Me.lblResultCount.TabIndex = 1
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbHistory
        '
        Me.pbHistory.Location = New System.Drawing.Point(41, 28)
        Me.pbHistory.Name = "pbHistory"
        Me.pbHistory.Size = New System.Drawing.Size(231, 24)
        Me.pbHistory.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(122, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'FormPB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 112)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pbHistory)
        Me.Controls.Add(Me.lblResultCount)
        Me.Controls.Add(Me.lblContactCount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormPB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

End Class
