<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditMidiSetup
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelChannel = New System.Windows.Forms.Label()
        Me.NumericUpDownChannel = New System.Windows.Forms.NumericUpDown()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.RadioButtonSequence = New System.Windows.Forms.RadioButton()
        Me.RadioButtonRandom = New System.Windows.Forms.RadioButton()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.NumericUpDownChannel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitle.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTitle.Location = New System.Drawing.Point(26, 20)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(301, 24)
        Me.LabelTitle.Text = "MODULE"
        Me.LabelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelChannel
        '
        Me.LabelChannel.BackColor = System.Drawing.Color.Transparent
        Me.LabelChannel.ForeColor = System.Drawing.Color.White
        Me.LabelChannel.Location = New System.Drawing.Point(40, 62)
        Me.LabelChannel.Name = "LabelChannel"
        Me.LabelChannel.Size = New System.Drawing.Size(80, 20)
        Me.LabelChannel.Text = "Channel"
        '
        'NumericUpDownChannel
        '
        Me.NumericUpDownChannel.Location = New System.Drawing.Point(130, 60)
        Me.NumericUpDownChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.NumericUpDownChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownChannel.Name = "NumericUpDownChannel"
        Me.NumericUpDownChannel.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDownChannel.TabIndex = 1
        Me.NumericUpDownChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelName
        '
        Me.LabelName.BackColor = System.Drawing.Color.Transparent
        Me.LabelName.ForeColor = System.Drawing.Color.White
        Me.LabelName.Location = New System.Drawing.Point(40, 94)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(80, 20)
        Me.LabelName.Text = "Name"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(130, 92)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(180, 20)
        Me.TextBoxName.TabIndex = 2
        '
        'RadioButtonSequence
        '
        Me.RadioButtonSequence.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonSequence.Checked = True
        Me.RadioButtonSequence.ForeColor = System.Drawing.Color.White
        Me.RadioButtonSequence.Location = New System.Drawing.Point(130, 124)
        Me.RadioButtonSequence.Name = "RadioButtonSequence"
        Me.RadioButtonSequence.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonSequence.TabIndex = 3
        Me.RadioButtonSequence.TabStop = True
        Me.RadioButtonSequence.Text = "Sequence"
        Me.RadioButtonSequence.UseVisualStyleBackColor = False
        '
        'RadioButtonRandom
        '
        Me.RadioButtonRandom.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonRandom.ForeColor = System.Drawing.Color.White
        Me.RadioButtonRandom.Location = New System.Drawing.Point(225, 124)
        Me.RadioButtonRandom.Name = "RadioButtonRandom"
        Me.RadioButtonRandom.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonRandom.TabIndex = 4
        Me.RadioButtonRandom.Text = "Random"
        Me.RadioButtonRandom.UseVisualStyleBackColor = False
        '
        'ButtonOk
        '
        Me.ButtonOk.BackColor = System.Drawing.Color.Transparent
        Me.ButtonOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonOk.FlatAppearance.BorderSize = 0
        Me.ButtonOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOk.ForeColor = System.Drawing.Color.White
        Me.ButtonOk.Location = New System.Drawing.Point(75, 169)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(88, 28)
        Me.ButtonOk.TabIndex = 5
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.BackColor = System.Drawing.Color.Transparent
        Me.ButtonCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonCancel.FlatAppearance.BorderSize = 0
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCancel.ForeColor = System.Drawing.Color.White
        Me.ButtonCancel.Location = New System.Drawing.Point(191, 169)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(88, 28)
        Me.ButtonCancel.TabIndex = 6
        Me.ButtonCancel.Text = "CANCEL"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'FormEditMidiSetup
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(360, 235)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.RadioButtonRandom)
        Me.Controls.Add(Me.RadioButtonSequence)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.NumericUpDownChannel)
        Me.Controls.Add(Me.LabelChannel)
        Me.Controls.Add(Me.LabelTitle)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormEditMidiSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormEditMidiSetup"
        CType(Me.NumericUpDownChannel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelChannel As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownChannel As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonSequence As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRandom As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
