<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Diagramme
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Diagramme))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gtemp = New System.Windows.Forms.NumericUpDown
        Me.dtemp = New System.Windows.Forms.NumericUpDown
        Me.Altitude = New System.Windows.Forms.TextBox
        Me.rtemp = New System.Windows.Forms.NumericUpDown
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.com_param = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.quitter = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.fond = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.val8 = New System.Windows.Forms.Label
        Me.val7 = New System.Windows.Forms.Label
        Me.val6 = New System.Windows.Forms.Label
        Me.val5 = New System.Windows.Forms.Label
        Me.val4 = New System.Windows.Forms.Label
        Me.val3 = New System.Windows.Forms.Label
        Me.val2 = New System.Windows.Forms.Label
        Me.val1 = New System.Windows.Forms.Label
        Me.val0 = New System.Windows.Forms.Label
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Prt_diag = New System.Drawing.Printing.PrintDocument
        Me.cent_p_cent = New System.Windows.Forms.Button
        Me.zoom = New System.Windows.Forms.Button
        Me.copie = New System.Windows.Forms.Button
        CType(Me.gtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.StripAmpersands = True
        '
        'gtemp
        '
        Me.gtemp.BackColor = System.Drawing.Color.Ivory
        Me.gtemp.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.gtemp.Location = New System.Drawing.Point(61, 42)
        Me.gtemp.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.gtemp.Minimum = New Decimal(New Integer() {35, 0, 0, -2147483648})
        Me.gtemp.Name = "gtemp"
        Me.gtemp.ReadOnly = True
        Me.gtemp.Size = New System.Drawing.Size(45, 20)
        Me.gtemp.TabIndex = 2
        Me.gtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.gtemp, "Modifie la t° minimale")
        Me.gtemp.Value = New Decimal(New Integer() {15, 0, 0, -2147483648})
        '
        'dtemp
        '
        Me.dtemp.BackColor = System.Drawing.Color.Ivory
        Me.dtemp.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.dtemp.Location = New System.Drawing.Point(61, 64)
        Me.dtemp.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.dtemp.Name = "dtemp"
        Me.dtemp.ReadOnly = True
        Me.dtemp.Size = New System.Drawing.Size(45, 20)
        Me.dtemp.TabIndex = 3
        Me.dtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.dtemp, "Modifie la t° maximale")
        Me.dtemp.Value = New Decimal(New Integer() {55, 0, 0, 0})
        '
        'Altitude
        '
        Me.Altitude.Location = New System.Drawing.Point(51, 3)
        Me.Altitude.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Altitude.Name = "Altitude"
        Me.Altitude.Size = New System.Drawing.Size(34, 20)
        Me.Altitude.TabIndex = 1
        Me.Altitude.Text = "0"
        Me.Altitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Altitude, "essai")
        '
        'rtemp
        '
        Me.rtemp.BackColor = System.Drawing.Color.Ivory
        Me.rtemp.Location = New System.Drawing.Point(61, 105)
        Me.rtemp.Margin = New System.Windows.Forms.Padding(0)
        Me.rtemp.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.rtemp.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.rtemp.Name = "rtemp"
        Me.rtemp.ReadOnly = True
        Me.rtemp.Size = New System.Drawing.Size(45, 20)
        Me.rtemp.TabIndex = 20
        Me.rtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.rtemp, "Modifie l'humidité absolue maximale")
        Me.rtemp.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'LinkLabel1
        '
        Me.LinkLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.SystemColors.Control
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(0, 18)
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.Control
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 232)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(99, 10)
        Me.LinkLabel1.TabIndex = 23
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "X.Y © 2007"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "M'envoyer un courriel")
        Me.LinkLabel1.UseCompatibleTextRendering = True
        '
        'com_param
        '
        Me.com_param.Image = CType(resources.GetObject("com_param.Image"), System.Drawing.Image)
        Me.com_param.Location = New System.Drawing.Point(6, 193)
        Me.com_param.Name = "com_param"
        Me.com_param.Size = New System.Drawing.Size(32, 32)
        Me.com_param.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.com_param, "Afficher les coordonnées du curseur")
        Me.com_param.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(40, 193)
        Me.Button6.Margin = New System.Windows.Forms.Padding(0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(32, 32)
        Me.Button6.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.Button6, "Imprimer le diagramme")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'quitter
        '
        Me.quitter.Image = CType(resources.GetObject("quitter.Image"), System.Drawing.Image)
        Me.quitter.Location = New System.Drawing.Point(74, 193)
        Me.quitter.Name = "quitter"
        Me.quitter.Size = New System.Drawing.Size(32, 32)
        Me.quitter.TabIndex = 31
        Me.quitter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.quitter, "Fermer/&Quitter")
        Me.quitter.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(6, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 25)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "Préférences"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button1, "Options et valeurs par défaut")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'fond
        '
        Me.fond.Location = New System.Drawing.Point(333, 114)
        Me.fond.Name = "fond"
        Me.fond.Size = New System.Drawing.Size(318, 214)
        Me.fond.TabIndex = 12
        Me.fond.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(4, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Températures"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Maximale"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Minimale"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Altitude              m"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.quitter)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.com_param)
        Me.Panel1.Controls.Add(Me.cent_p_cent)
        Me.Panel1.Controls.Add(Me.zoom)
        Me.Panel1.Controls.Add(Me.copie)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.rtemp)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Altitude)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.dtemp)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.gtemp)
        Me.Panel1.Location = New System.Drawing.Point(1, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(112, 245)
        Me.Panel1.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label5.Location = New System.Drawing.Point(4, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Humidité absolue"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Maximale"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Cursor = System.Windows.Forms.Cursors.NoMove2D
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(4, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(177, 18)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Paramètres"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.val8)
        Me.Panel2.Controls.Add(Me.val7)
        Me.Panel2.Controls.Add(Me.val6)
        Me.Panel2.Controls.Add(Me.val5)
        Me.Panel2.Controls.Add(Me.val4)
        Me.Panel2.Controls.Add(Me.val3)
        Me.Panel2.Controls.Add(Me.val2)
        Me.Panel2.Controls.Add(Me.val1)
        Me.Panel2.Controls.Add(Me.val0)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(115, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(185, 180)
        Me.Panel2.TabIndex = 16
        Me.Panel2.Visible = False
        '
        'val8
        '
        Me.val8.BackColor = System.Drawing.Color.Ivory
        Me.val8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val8.Location = New System.Drawing.Point(4, 159)
        Me.val8.Name = "val8"
        Me.val8.Size = New System.Drawing.Size(176, 16)
        Me.val8.TabIndex = 24
        '
        'val7
        '
        Me.val7.BackColor = System.Drawing.Color.White
        Me.val7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val7.Location = New System.Drawing.Point(4, 142)
        Me.val7.Name = "val7"
        Me.val7.Size = New System.Drawing.Size(176, 16)
        Me.val7.TabIndex = 23
        '
        'val6
        '
        Me.val6.BackColor = System.Drawing.Color.Ivory
        Me.val6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val6.Location = New System.Drawing.Point(4, 125)
        Me.val6.Name = "val6"
        Me.val6.Size = New System.Drawing.Size(176, 16)
        Me.val6.TabIndex = 22
        '
        'val5
        '
        Me.val5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val5.Location = New System.Drawing.Point(4, 108)
        Me.val5.Name = "val5"
        Me.val5.Size = New System.Drawing.Size(176, 16)
        Me.val5.TabIndex = 21
        '
        'val4
        '
        Me.val4.BackColor = System.Drawing.Color.Ivory
        Me.val4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val4.Location = New System.Drawing.Point(4, 91)
        Me.val4.Name = "val4"
        Me.val4.Size = New System.Drawing.Size(176, 16)
        Me.val4.TabIndex = 20
        '
        'val3
        '
        Me.val3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val3.Location = New System.Drawing.Point(4, 74)
        Me.val3.Name = "val3"
        Me.val3.Size = New System.Drawing.Size(176, 16)
        Me.val3.TabIndex = 19
        '
        'val2
        '
        Me.val2.BackColor = System.Drawing.Color.Ivory
        Me.val2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val2.Location = New System.Drawing.Point(4, 57)
        Me.val2.Name = "val2"
        Me.val2.Size = New System.Drawing.Size(176, 16)
        Me.val2.TabIndex = 18
        '
        'val1
        '
        Me.val1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val1.Location = New System.Drawing.Point(4, 40)
        Me.val1.Name = "val1"
        Me.val1.Size = New System.Drawing.Size(176, 16)
        Me.val1.TabIndex = 17
        '
        'val0
        '
        Me.val0.BackColor = System.Drawing.Color.Ivory
        Me.val0.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.val0.Location = New System.Drawing.Point(4, 23)
        Me.val0.Name = "val0"
        Me.val0.Size = New System.Drawing.Size(176, 16)
        Me.val0.TabIndex = 16
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowCurrentPage = True
        Me.PrintDialog1.AllowPrintToFile = False
        Me.PrintDialog1.UseEXDialog = True
        '
        'Prt_diag
        '
        '
        'cent_p_cent
        '
        Me.cent_p_cent.Location = New System.Drawing.Point(74, 160)
        Me.cent_p_cent.Name = "cent_p_cent"
        Me.cent_p_cent.Size = New System.Drawing.Size(32, 32)
        Me.cent_p_cent.TabIndex = 27
        Me.cent_p_cent.Text = "1:1"
        Me.ToolTip1.SetToolTip(Me.cent_p_cent, "Réinitialisation")
        Me.cent_p_cent.UseVisualStyleBackColor = True
        '
        'zoom
        '
        Me.zoom.BackColor = System.Drawing.SystemColors.Control
        Me.zoom.Image = CType(resources.GetObject("zoom.Image"), System.Drawing.Image)
        Me.zoom.Location = New System.Drawing.Point(40, 160)
        Me.zoom.Name = "zoom"
        Me.zoom.Size = New System.Drawing.Size(32, 32)
        Me.zoom.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.zoom, "Zoom")
        Me.zoom.UseVisualStyleBackColor = False
        '
        'copie
        '
        Me.copie.Image = CType(resources.GetObject("copie.Image"), System.Drawing.Image)
        Me.copie.Location = New System.Drawing.Point(6, 160)
        Me.copie.Name = "copie"
        Me.copie.Size = New System.Drawing.Size(32, 32)
        Me.copie.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.copie, "Copier le diagramme dans le presse-papiers")
        Me.copie.UseVisualStyleBackColor = True
        '
        'Diagramme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(787, 764)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.fond)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Diagramme"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PsychroDiag"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.gtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents fond As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gtemp As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtemp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Altitude As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents val0 As System.Windows.Forms.Label
    Friend WithEvents val7 As System.Windows.Forms.Label
    Friend WithEvents val6 As System.Windows.Forms.Label
    Friend WithEvents val5 As System.Windows.Forms.Label
    Friend WithEvents val4 As System.Windows.Forms.Label
    Friend WithEvents val3 As System.Windows.Forms.Label
    Friend WithEvents val2 As System.Windows.Forms.Label
    Friend WithEvents val1 As System.Windows.Forms.Label
    Friend WithEvents val8 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Prt_diag As System.Drawing.Printing.PrintDocument
    Friend WithEvents rtemp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents quitter As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents com_param As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cent_p_cent As System.Windows.Forms.Button
    Friend WithEvents zoom As System.Windows.Forms.Button
    Friend WithEvents copie As System.Windows.Forms.Button

End Class
