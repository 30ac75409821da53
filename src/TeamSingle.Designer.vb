<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeamSingle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TeamSelect = New System.Windows.Forms.ListBox()
        Me.YearSelect = New System.Windows.Forms.ListBox()
        Me.teamgen = New System.Windows.Forms.Button()
        Me.options = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lg = New System.Windows.Forms.TextBox()
        Me.CB1 = New System.Windows.Forms.CheckBox()
        Me.Info = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TeamSelect
        '
        Me.TeamSelect.FormattingEnabled = True
        Me.TeamSelect.Location = New System.Drawing.Point(12, 12)
        Me.TeamSelect.Name = "TeamSelect"
        Me.TeamSelect.Size = New System.Drawing.Size(201, 95)
        Me.TeamSelect.TabIndex = 0
        '
        'YearSelect
        '
        Me.YearSelect.FormattingEnabled = True
        Me.YearSelect.Location = New System.Drawing.Point(237, 13)
        Me.YearSelect.Name = "YearSelect"
        Me.YearSelect.Size = New System.Drawing.Size(52, 95)
        Me.YearSelect.TabIndex = 1
        '
        'teamgen
        '
        Me.teamgen.Location = New System.Drawing.Point(13, 139)
        Me.teamgen.Name = "teamgen"
        Me.teamgen.Size = New System.Drawing.Size(75, 23)
        Me.teamgen.TabIndex = 2
        Me.teamgen.Text = "Create"
        Me.teamgen.UseVisualStyleBackColor = True
        '
        'options
        '
        Me.options.Location = New System.Drawing.Point(12, 178)
        Me.options.Name = "options"
        Me.options.Size = New System.Drawing.Size(75, 23)
        Me.options.TabIndex = 3
        Me.options.Text = "Options"
        Me.options.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(13, 218)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "EXIT"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(216, 244)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "CylaRix 2007"
        '
        'lg
        '
        Me.lg.Location = New System.Drawing.Point(189, 218)
        Me.lg.Name = "lg"
        Me.lg.Size = New System.Drawing.Size(100, 20)
        Me.lg.TabIndex = 7
        Me.lg.Visible = False
        '
        'CB1
        '
        Me.CB1.AutoSize = True
        Me.CB1.Location = New System.Drawing.Point(105, 145)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(96, 17)
        Me.CB1.TabIndex = 8
        Me.CB1.Text = "25 man roster?"
        Me.CB1.UseVisualStyleBackColor = True
        '
        'Info
        '
        Me.Info.AutoSize = True
        Me.Info.Location = New System.Drawing.Point(102, 120)
        Me.Info.Name = "Info"
        Me.Info.Size = New System.Drawing.Size(0, 13)
        Me.Info.TabIndex = 9
        '
        'TeamSingle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(295, 266)
        Me.Controls.Add(Me.Info)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.lg)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.options)
        Me.Controls.Add(Me.teamgen)
        Me.Controls.Add(Me.YearSelect)
        Me.Controls.Add(Me.TeamSelect)
        Me.Name = "TeamSingle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DALTETEC Team Generator v2.0.2 "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TeamSelect As System.Windows.Forms.ListBox
    Friend WithEvents YearSelect As System.Windows.Forms.ListBox
    Friend WithEvents teamgen As System.Windows.Forms.Button
    Friend WithEvents options As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lg As System.Windows.Forms.TextBox
    Friend WithEvents CB1 As System.Windows.Forms.CheckBox
    Friend WithEvents Info As System.Windows.Forms.Label

End Class
