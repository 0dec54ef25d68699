<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Calculatrice
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Calculatrice))
        Me.enthalpie = New System.Windows.Forms.GroupBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.h = New System.Windows.Forms.Label
        Me.altitude = New System.Windows.Forms.Label
        Me.nom1 = New System.Windows.Forms.Label
        Me.nom2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.nom3 = New System.Windows.Forms.Label
        Me.nom4 = New System.Windows.Forms.Label
        Me.nom5 = New System.Windows.Forms.Label
        Me.nom6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.calc = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.v1 = New System.Windows.Forms.Label
        Me.v2 = New System.Windows.Forms.Label
        Me.v3 = New System.Windows.Forms.Label
        Me.v6 = New System.Windows.Forms.Label
        Me.v5 = New System.Windows.Forms.Label
        Me.v4 = New System.Windows.Forms.Label
        Me.v9 = New System.Windows.Forms.Label
        Me.v8 = New System.Windows.Forms.Label
        Me.v7 = New System.Windows.Forms.Label
        Me.v12 = New System.Windows.Forms.Label
        Me.v11 = New System.Windows.Forms.Label
        Me.v10 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.clip = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.enthalpie.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'enthalpie
        '
        Me.enthalpie.Controls.Add(Me.NumericUpDown1)
        Me.enthalpie.Controls.Add(Me.h)
        Me.enthalpie.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.enthalpie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.enthalpie.Location = New System.Drawing.Point(9, 4)
        Me.enthalpie.Name = "enthalpie"
        Me.enthalpie.Size = New System.Drawing.Size(410, 50)
        Me.enthalpie.TabIndex = 100
        Me.enthalpie.TabStop = False
        Me.enthalpie.Text = "Enthalpie de référence"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.SystemColors.Control
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NumericUpDown1.Location = New System.Drawing.Point(12, 19)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(17, 25)
        Me.NumericUpDown1.TabIndex = 0
        Me.NumericUpDown1.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "Cliquer pour changer de référence")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'h
        '
        Me.h.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.h.ForeColor = System.Drawing.SystemColors.ControlText
        Me.h.Location = New System.Drawing.Point(35, 24)
        Me.h.Name = "h"
        Me.h.Size = New System.Drawing.Size(319, 17)
        Me.h.TabIndex = 1
        Me.h.Text = "h = 1,0000.ts + r.(2490 + 1,960.ts)"
        '
        'altitude
        '
        Me.altitude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.altitude.Location = New System.Drawing.Point(20, 88)
        Me.altitude.Name = "altitude"
        Me.altitude.Size = New System.Drawing.Size(390, 15)
        Me.altitude.TabIndex = 20
        Me.altitude.Text = "Altitude .............................................................................                             [ m ]"
        '
        'nom1
        '
        Me.nom1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nom1.Location = New System.Drawing.Point(20, 113)
        Me.nom1.Name = "nom1"
        Me.nom1.Size = New System.Drawing.Size(415, 15)
        Me.nom1.TabIndex = 30
        Me.nom1.Tag = "ts"
        Me.nom1.Text = "Température sèche ..........................................................                            [ °C ]"
        '
        'nom2
        '
        Me.nom2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nom2.Location = New System.Drawing.Point(20, 137)
        Me.nom2.Name = "nom2"
        Me.nom2.Size = New System.Drawing.Size(415, 15)
        Me.nom2.TabIndex = 40
        Me.nom2.Tag = "hr"
        Me.nom2.Text = "Humidité relative ..............................................................                             [ % ]"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(300, 81)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2
        '
        Me.TextBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.HideSelection = False
        Me.TextBox2.Location = New System.Drawing.Point(300, 106)
        Me.TextBox2.MaxLength = 6
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox2.TabIndex = 0
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.HideSelection = False
        Me.TextBox3.Location = New System.Drawing.Point(300, 134)
        Me.TextBox3.MaxLength = 7
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(60, 20)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nom3
        '
        Me.nom3.Location = New System.Drawing.Point(20, 189)
        Me.nom3.Name = "nom3"
        Me.nom3.Size = New System.Drawing.Size(415, 15)
        Me.nom3.TabIndex = 60
        Me.nom3.Tag = "r"
        Me.nom3.Text = "Humidité absolue ..............................................................                        [ geau/kgas ]"
        '
        'nom4
        '
        Me.nom4.Location = New System.Drawing.Point(20, 209)
        Me.nom4.Name = "nom4"
        Me.nom4.Size = New System.Drawing.Size(415, 15)
        Me.nom4.TabIndex = 70
        Me.nom4.Tag = "th"
        Me.nom4.Text = "Température de bulbe humide ..........................................                            [ °C ]"
        '
        'nom5
        '
        Me.nom5.Location = New System.Drawing.Point(20, 229)
        Me.nom5.Name = "nom5"
        Me.nom5.Size = New System.Drawing.Size(415, 15)
        Me.nom5.TabIndex = 80
        Me.nom5.Tag = "tr"
        Me.nom5.Text = "Température de rosée ......................................................                            [ °C ]"
        '
        'nom6
        '
        Me.nom6.Location = New System.Drawing.Point(20, 249)
        Me.nom6.Name = "nom6"
        Me.nom6.Size = New System.Drawing.Size(415, 15)
        Me.nom6.TabIndex = 9
        Me.nom6.Tag = "h"
        Me.nom6.Text = "Enthalpie spécifique .........................................................                         [ kJ/kgas ]"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(20, 269)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(415, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Pression de vapeur saturante à la température sèche ......                            [ Pa ]"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(20, 289)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(415, 15)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Pression de vapeur saturante à la température humide ....                            [ Pa ]"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 309)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(415, 15)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Pression partielle de vapeur  d'eau ...................................                            [ Pa ]"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(20, 329)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(415, 15)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Pression atmosphérique ...................................................                             [ Pa ]"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(20, 349)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(415, 15)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Volume spécifique ............................................................                        [ m  /kgas ]"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(20, 369)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(415, 15)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Volume massique de l'air humide ......................................                          [ m  /kg ]"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(20, 389)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(415, 15)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Chaleur latente de vaporisation de l'eau ...........................                       [ kJ/kgeau ]"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(20, 409)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(415, 15)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Enthalpie de la vapeur d'eau ............................................                       [ kJ/kgeau ]"
        '
        'calc
        '
        Me.calc.Image = CType(resources.GetObject("calc.Image"), System.Drawing.Image)
        Me.calc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.calc.Location = New System.Drawing.Point(219, 432)
        Me.calc.Name = "calc"
        Me.calc.Size = New System.Drawing.Size(101, 25)
        Me.calc.TabIndex = 3
        Me.calc.Text = "&Calculer"
        Me.calc.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(330, 432)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 25)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "&Quitter"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(377, 348)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(9, 9)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "3"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(383, 367)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(9, 9)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "3"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.SystemColors.Control
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.Control
        Me.LinkLabel1.Location = New System.Drawing.Point(25, 434)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(80, 20)
        Me.LinkLabel1.TabIndex = 22
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "A.B © 2007"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "M'envoyer un courriel")
        '
        'v1
        '
        Me.v1.BackColor = System.Drawing.Color.White
        Me.v1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v1.Location = New System.Drawing.Point(300, 184)
        Me.v1.Name = "v1"
        Me.v1.Size = New System.Drawing.Size(58, 17)
        Me.v1.TabIndex = 23
        Me.v1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v2
        '
        Me.v2.BackColor = System.Drawing.Color.White
        Me.v2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v2.Location = New System.Drawing.Point(300, 204)
        Me.v2.Name = "v2"
        Me.v2.Size = New System.Drawing.Size(58, 17)
        Me.v2.TabIndex = 24
        Me.v2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v3
        '
        Me.v3.BackColor = System.Drawing.Color.White
        Me.v3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v3.Location = New System.Drawing.Point(300, 224)
        Me.v3.Name = "v3"
        Me.v3.Size = New System.Drawing.Size(58, 17)
        Me.v3.TabIndex = 25
        Me.v3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v6
        '
        Me.v6.BackColor = System.Drawing.Color.White
        Me.v6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v6.Location = New System.Drawing.Point(300, 284)
        Me.v6.Name = "v6"
        Me.v6.Size = New System.Drawing.Size(58, 17)
        Me.v6.TabIndex = 28
        Me.v6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v5
        '
        Me.v5.BackColor = System.Drawing.Color.White
        Me.v5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v5.Location = New System.Drawing.Point(300, 264)
        Me.v5.Name = "v5"
        Me.v5.Size = New System.Drawing.Size(58, 17)
        Me.v5.TabIndex = 27
        Me.v5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v4
        '
        Me.v4.BackColor = System.Drawing.Color.White
        Me.v4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v4.Location = New System.Drawing.Point(300, 244)
        Me.v4.Name = "v4"
        Me.v4.Size = New System.Drawing.Size(58, 17)
        Me.v4.TabIndex = 26
        Me.v4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v9
        '
        Me.v9.BackColor = System.Drawing.Color.White
        Me.v9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v9.Location = New System.Drawing.Point(300, 344)
        Me.v9.Name = "v9"
        Me.v9.Size = New System.Drawing.Size(58, 17)
        Me.v9.TabIndex = 31
        Me.v9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v8
        '
        Me.v8.BackColor = System.Drawing.Color.White
        Me.v8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v8.Location = New System.Drawing.Point(300, 324)
        Me.v8.Name = "v8"
        Me.v8.Size = New System.Drawing.Size(58, 17)
        Me.v8.TabIndex = 30
        Me.v8.Text = "101325,3"
        Me.v8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v7
        '
        Me.v7.BackColor = System.Drawing.Color.White
        Me.v7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v7.Location = New System.Drawing.Point(300, 304)
        Me.v7.Name = "v7"
        Me.v7.Size = New System.Drawing.Size(58, 17)
        Me.v7.TabIndex = 29
        Me.v7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v12
        '
        Me.v12.BackColor = System.Drawing.Color.White
        Me.v12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v12.Location = New System.Drawing.Point(300, 404)
        Me.v12.Name = "v12"
        Me.v12.Size = New System.Drawing.Size(58, 17)
        Me.v12.TabIndex = 34
        Me.v12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v11
        '
        Me.v11.BackColor = System.Drawing.Color.White
        Me.v11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v11.Location = New System.Drawing.Point(300, 384)
        Me.v11.Name = "v11"
        Me.v11.Size = New System.Drawing.Size(58, 17)
        Me.v11.TabIndex = 33
        Me.v11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'v10
        '
        Me.v10.BackColor = System.Drawing.Color.White
        Me.v10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.v10.Location = New System.Drawing.Point(300, 364)
        Me.v10.Name = "v10"
        Me.v10.Size = New System.Drawing.Size(58, 17)
        Me.v10.TabIndex = 32
        Me.v10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.BackColor = System.Drawing.SystemColors.Control
        Me.NumericUpDown2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NumericUpDown2.Location = New System.Drawing.Point(3, 104)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(17, 25)
        Me.NumericUpDown2.TabIndex = 5
        Me.NumericUpDown2.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown2, "Cliquer pour changer le type de donnée")
        Me.NumericUpDown2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.BackColor = System.Drawing.SystemColors.Control
        Me.NumericUpDown3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NumericUpDown3.Location = New System.Drawing.Point(3, 132)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(17, 25)
        Me.NumericUpDown3.TabIndex = 6
        Me.NumericUpDown3.Tag = "2"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown3, "Cliquer pour changer le type de donnée")
        Me.NumericUpDown3.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'clip
        '
        Me.clip.Image = CType(resources.GetObject("clip.Image"), System.Drawing.Image)
        Me.clip.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.clip.Location = New System.Drawing.Point(108, 432)
        Me.clip.Name = "clip"
        Me.clip.Size = New System.Drawing.Size(101, 25)
        Me.clip.TabIndex = 101
        Me.clip.Text = "Presse-papier"
        Me.clip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.clip, "Transférer les résultats à un autre programme")
        Me.clip.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox2.Location = New System.Drawing.Point(9, 162)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(408, 20)
        Me.PictureBox2.TabIndex = 38
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(9, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(408, 20)
        Me.PictureBox1.TabIndex = 39
        Me.PictureBox1.TabStop = False
        '
        'Calculatrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(437, 466)
        Me.Controls.Add(Me.clip)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.v12)
        Me.Controls.Add(Me.v11)
        Me.Controls.Add(Me.v10)
        Me.Controls.Add(Me.v9)
        Me.Controls.Add(Me.v8)
        Me.Controls.Add(Me.v7)
        Me.Controls.Add(Me.v6)
        Me.Controls.Add(Me.v5)
        Me.Controls.Add(Me.v4)
        Me.Controls.Add(Me.v3)
        Me.Controls.Add(Me.v2)
        Me.Controls.Add(Me.v1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.calc)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.nom6)
        Me.Controls.Add(Me.nom5)
        Me.Controls.Add(Me.nom4)
        Me.Controls.Add(Me.nom3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.nom2)
        Me.Controls.Add(Me.nom1)
        Me.Controls.Add(Me.altitude)
        Me.Controls.Add(Me.enthalpie)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Calculatrice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calculatrice psychrométrique"
        Me.enthalpie.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents enthalpie As System.Windows.Forms.GroupBox
    Friend WithEvents altitude As System.Windows.Forms.Label
    Friend WithEvents nom1 As System.Windows.Forms.Label
    Friend WithEvents nom2 As System.Windows.Forms.Label
    Friend WithEvents h As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nom3 As System.Windows.Forms.Label
    Friend WithEvents nom4 As System.Windows.Forms.Label
    Friend WithEvents nom5 As System.Windows.Forms.Label
    Friend WithEvents nom6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents calc As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents v1 As System.Windows.Forms.Label
    Friend WithEvents v2 As System.Windows.Forms.Label
    Friend WithEvents v3 As System.Windows.Forms.Label
    Friend WithEvents v6 As System.Windows.Forms.Label
    Friend WithEvents v5 As System.Windows.Forms.Label
    Friend WithEvents v4 As System.Windows.Forms.Label
    Friend WithEvents v9 As System.Windows.Forms.Label
    Friend WithEvents v8 As System.Windows.Forms.Label
    Friend WithEvents v7 As System.Windows.Forms.Label
    Friend WithEvents v12 As System.Windows.Forms.Label
    Friend WithEvents v11 As System.Windows.Forms.Label
    Friend WithEvents v10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents clip As System.Windows.Forms.Button

End Class
