<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Starters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Starters))
        Me.Third = New System.Windows.Forms.TextBox
        Me.SS = New System.Windows.Forms.TextBox
        Me.Second = New System.Windows.Forms.TextBox
        Me.First = New System.Windows.Forms.TextBox
        Me.Catcher = New System.Windows.Forms.TextBox
        Me.LF = New System.Windows.Forms.TextBox
        Me.CF = New System.Windows.Forms.TextBox
        Me.RF = New System.Windows.Forms.TextBox
        Me.DH = New System.Windows.Forms.TextBox
        Me.Done = New System.Windows.Forms.Button
        Me.closer = New System.Windows.Forms.TextBox
        Me.SP = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'Third
        '
        Me.Third.Location = New System.Drawing.Point(115, 367)
        Me.Third.Name = "Third"
        Me.Third.Size = New System.Drawing.Size(100, 20)
        Me.Third.TabIndex = 0
        '
        'SS
        '
        Me.SS.Location = New System.Drawing.Point(231, 320)
        Me.SS.Name = "SS"
        Me.SS.Size = New System.Drawing.Size(100, 20)
        Me.SS.TabIndex = 1
        '
        'Second
        '
        Me.Second.Location = New System.Drawing.Point(429, 318)
        Me.Second.Name = "Second"
        Me.Second.Size = New System.Drawing.Size(100, 20)
        Me.Second.TabIndex = 2
        '
        'First
        '
        Me.First.Location = New System.Drawing.Point(588, 343)
        Me.First.Name = "First"
        Me.First.Size = New System.Drawing.Size(100, 20)
        Me.First.TabIndex = 3
        '
        'Catcher
        '
        Me.Catcher.Location = New System.Drawing.Point(427, 508)
        Me.Catcher.Name = "Catcher"
        Me.Catcher.Size = New System.Drawing.Size(100, 20)
        Me.Catcher.TabIndex = 4
        '
        'LF
        '
        Me.LF.Location = New System.Drawing.Point(28, 253)
        Me.LF.Name = "LF"
        Me.LF.Size = New System.Drawing.Size(100, 20)
        Me.LF.TabIndex = 5
        '
        'CF
        '
        Me.CF.Location = New System.Drawing.Point(295, 221)
        Me.CF.Name = "CF"
        Me.CF.Size = New System.Drawing.Size(100, 20)
        Me.CF.TabIndex = 6
        '
        'RF
        '
        Me.RF.Location = New System.Drawing.Point(588, 230)
        Me.RF.Name = "RF"
        Me.RF.Size = New System.Drawing.Size(100, 20)
        Me.RF.TabIndex = 7
        '
        'DH
        '
        Me.DH.Location = New System.Drawing.Point(672, 471)
        Me.DH.Name = "DH"
        Me.DH.Size = New System.Drawing.Size(100, 20)
        Me.DH.TabIndex = 8
        '
        'Done
        '
        Me.Done.Location = New System.Drawing.Point(697, 556)
        Me.Done.Name = "Done"
        Me.Done.Size = New System.Drawing.Size(75, 23)
        Me.Done.TabIndex = 9
        Me.Done.Text = "Done"
        Me.Done.UseVisualStyleBackColor = True
        '
        'closer
        '
        Me.closer.Location = New System.Drawing.Point(654, 134)
        Me.closer.Name = "closer"
        Me.closer.Size = New System.Drawing.Size(100, 20)
        Me.closer.TabIndex = 10
        '
        'SP
        '
        Me.SP.FormattingEnabled = True
        Me.SP.Location = New System.Drawing.Point(345, 13)
        Me.SP.Name = "SP"
        Me.SP.Size = New System.Drawing.Size(120, 95)
        Me.SP.TabIndex = 11
        '
        'Starters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(798, 591)
        Me.Controls.Add(Me.SP)
        Me.Controls.Add(Me.closer)
        Me.Controls.Add(Me.Done)
        Me.Controls.Add(Me.DH)
        Me.Controls.Add(Me.RF)
        Me.Controls.Add(Me.CF)
        Me.Controls.Add(Me.LF)
        Me.Controls.Add(Me.Catcher)
        Me.Controls.Add(Me.First)
        Me.Controls.Add(Me.Second)
        Me.Controls.Add(Me.SS)
        Me.Controls.Add(Me.Third)
        Me.Name = "Starters"
        Me.Text = "Staring Lineup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Third As System.Windows.Forms.TextBox
    Friend WithEvents SS As System.Windows.Forms.TextBox
    Friend WithEvents Second As System.Windows.Forms.TextBox
    Friend WithEvents First As System.Windows.Forms.TextBox
    Friend WithEvents Catcher As System.Windows.Forms.TextBox
    Friend WithEvents LF As System.Windows.Forms.TextBox
    Friend WithEvents CF As System.Windows.Forms.TextBox
    Friend WithEvents RF As System.Windows.Forms.TextBox
    Friend WithEvents DH As System.Windows.Forms.TextBox
    Friend WithEvents Done As System.Windows.Forms.Button
    Friend WithEvents closer As System.Windows.Forms.TextBox
    Friend WithEvents SP As System.Windows.Forms.ListBox
End Class
