<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMsgPreview
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelMsg = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonNo = New System.Windows.Forms.Button()
        Me.ButtonYes = New System.Windows.Forms.Button()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelMsg
        '
        Me.LabelMsg.BackColor = System.Drawing.Color.Transparent
        Me.LabelMsg.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMsg.ForeColor = System.Drawing.Color.White
        Me.LabelMsg.Location = New System.Drawing.Point(26, 34)
        Me.LabelMsg.Name = "LabelMsg"
        Me.LabelMsg.Size = New System.Drawing.Size(301, 80)
        Me.LabelMsg.TabIndex = 91
        Me.LabelMsg.Text = "Please insert new name aaaa ssss dddd wwww ffff "
        Me.LabelMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCancel
        '
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.BackColor = System.Drawing.Color.DimGray
        Me.ButtonCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonCancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonCancel.FlatAppearance.BorderSize = 0
        Me.ButtonCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCancel.ForeColor = System.Drawing.Color.White
        Me.ButtonCancel.Location = New System.Drawing.Point(245, 164)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(88, 28)
        Me.ButtonCancel.TabIndex = 96
        Me.ButtonCancel.Text = "CANCEL"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'ButtonNo
        '
        Me.ButtonNo.AutoSize = True
        Me.ButtonNo.BackColor = System.Drawing.Color.DimGray
        Me.ButtonNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonNo.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonNo.FlatAppearance.BorderSize = 0
        Me.ButtonNo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonNo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonNo.ForeColor = System.Drawing.Color.White
        Me.ButtonNo.Location = New System.Drawing.Point(32, 164)
        Me.ButtonNo.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonNo.Name = "ButtonNo"
        Me.ButtonNo.Size = New System.Drawing.Size(88, 28)
        Me.ButtonNo.TabIndex = 97
        Me.ButtonNo.Text = "NO"
        Me.ButtonNo.UseVisualStyleBackColor = False
        '
        'ButtonYes
        '
        Me.ButtonYes.AutoSize = True
        Me.ButtonYes.BackColor = System.Drawing.Color.DimGray
        Me.ButtonYes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonYes.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonYes.FlatAppearance.BorderSize = 0
        Me.ButtonYes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonYes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonYes.ForeColor = System.Drawing.Color.White
        Me.ButtonYes.Location = New System.Drawing.Point(136, 164)
        Me.ButtonYes.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonYes.Name = "ButtonYes"
        Me.ButtonYes.Size = New System.Drawing.Size(88, 28)
        Me.ButtonYes.TabIndex = 98
        Me.ButtonYes.Text = "YES"
        Me.ButtonYes.UseVisualStyleBackColor = False
        '
        'ButtonOk
        '
        Me.ButtonOk.AutoSize = True
        Me.ButtonOk.BackColor = System.Drawing.Color.DimGray
        Me.ButtonOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonOk.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonOk.FlatAppearance.BorderSize = 0
        Me.ButtonOk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOk.ForeColor = System.Drawing.Color.White
        Me.ButtonOk.Location = New System.Drawing.Point(136, 125)
        Me.ButtonOk.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(88, 28)
        Me.ButtonOk.TabIndex = 99
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = False
        '
        'FormMsgPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(360, 235)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonNo)
        Me.Controls.Add(Me.ButtonYes)
        Me.Controls.Add(Me.LabelMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormMsgPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormMsgPreview"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelMsg As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonNo As System.Windows.Forms.Button
    Friend WithEvents ButtonYes As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
End Class
