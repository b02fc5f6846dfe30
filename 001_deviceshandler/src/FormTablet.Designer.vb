<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTablet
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTablet))
        Me.PictureBoxTabletContent = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCornice = New System.Windows.Forms.PictureBox()
        Me.TimerKeyb = New System.Windows.Forms.Timer(Me.components)
        Me.btnHome = New System.Windows.Forms.Button()
        Me.ButtonMinimize = New System.Windows.Forms.Button()
        CType(Me.PictureBoxTabletContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCornice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxTabletContent
        '
        Me.PictureBoxTabletContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxTabletContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxTabletContent.Location = New System.Drawing.Point(49, 52)
        Me.PictureBoxTabletContent.Name = "PictureBoxTabletContent"
        Me.PictureBoxTabletContent.Size = New System.Drawing.Size(369, 555)
        Me.PictureBoxTabletContent.TabIndex = 0
        Me.PictureBoxTabletContent.TabStop = False
        '
        'PictureBoxCornice
        '
        Me.PictureBoxCornice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxCornice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxCornice.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxCornice.Name = "PictureBoxCornice"
        Me.PictureBoxCornice.Size = New System.Drawing.Size(465, 660)
        Me.PictureBoxCornice.TabIndex = 1
        Me.PictureBoxCornice.TabStop = False
        '
        'TimerKeyb
        '
        Me.TimerKeyb.Enabled = True
        Me.TimerKeyb.Interval = 200
        '
        'btnHome
        '
        Me.btnHome.AutoSize = True
        Me.btnHome.BackColor = System.Drawing.Color.DimGray
        Me.btnHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHome.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnHome.FlatAppearance.BorderSize = 0
        Me.btnHome.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnHome.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnHome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHome.ForeColor = System.Drawing.Color.Transparent
        Me.btnHome.Location = New System.Drawing.Point(217, 615)
        Me.btnHome.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(30, 30)
        Me.btnHome.TabIndex = 146
        Me.btnHome.UseVisualStyleBackColor = False
        '
        'ButtonMinimize
        '
        Me.ButtonMinimize.AutoSize = True
        Me.ButtonMinimize.BackColor = System.Drawing.Color.DimGray
        Me.ButtonMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonMinimize.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ButtonMinimize.FlatAppearance.BorderSize = 0
        Me.ButtonMinimize.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonMinimize.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMinimize.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonMinimize.Location = New System.Drawing.Point(424, 18)
        Me.ButtonMinimize.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonMinimize.Name = "ButtonMinimize"
        Me.ButtonMinimize.Size = New System.Drawing.Size(20, 20)
        Me.ButtonMinimize.TabIndex = 147
        Me.ButtonMinimize.UseVisualStyleBackColor = False
        '
        'FormTablet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(465, 660)
        Me.Controls.Add(Me.ButtonMinimize)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.PictureBoxTabletContent)
        Me.Controls.Add(Me.PictureBoxCornice)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormTablet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ZOOM"
        CType(Me.PictureBoxTabletContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCornice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBoxTabletContent As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCornice As System.Windows.Forms.PictureBox
    Friend WithEvents TimerKeyb As System.Windows.Forms.Timer
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents ButtonMinimize As System.Windows.Forms.Button
End Class
