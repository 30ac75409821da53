<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class processor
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
        Me.Status = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.FormattingEnabled = True
        Me.Status.Location = New System.Drawing.Point(12, 11)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(268, 238)
        Me.Status.TabIndex = 0
        '
        'processor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Status)
        Me.Name = "processor"
        Me.Text = "Team Generation"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Status As System.Windows.Forms.ListBox
End Class
