<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class preferences
    Inherits System.Windows.Forms.Form

    'Form écrase la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(preferences))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.type_ts = New System.Windows.Forms.DomainUpDown
        Me.p_ts = New System.Windows.Forms.DomainUpDown
        Me.couleur_ts = New System.Windows.Forms.Button
        Me.aperçu0 = New System.Windows.Forms.PictureBox
        Me.Check_ts = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.type_r = New System.Windows.Forms.DomainUpDown
        Me.p_r = New System.Windows.Forms.DomainUpDown
        Me.couleur_r = New System.Windows.Forms.Button
        Me.Check_r = New System.Windows.Forms.CheckBox
        Me.aperçu1 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.type_h = New System.Windows.Forms.DomainUpDown
        Me.p_h = New System.Windows.Forms.DomainUpDown
        Me.couleur_h = New System.Windows.Forms.Button
        Me.Check_h = New System.Windows.Forms.CheckBox
        Me.aperçu2 = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.p_th = New System.Windows.Forms.DomainUpDown
        Me.type_th = New System.Windows.Forms.DomainUpDown
        Me.couleur_th = New System.Windows.Forms.Button
        Me.Check_th = New System.Windows.Forms.CheckBox
        Me.aperçu3 = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.p_hr = New System.Windows.Forms.DomainUpDown
        Me.type_hr = New System.Windows.Forms.DomainUpDown
        Me.couleur_hr = New System.Windows.Forms.Button
        Me.Check_hr = New System.Windows.Forms.CheckBox
        Me.aperçu4 = New System.Windows.Forms.PictureBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.p_v = New System.Windows.Forms.DomainUpDown
        Me.type_v = New System.Windows.Forms.DomainUpDown
        Me.couleur_v = New System.Windows.Forms.Button
        Me.Check_v = New System.Windows.Forms.CheckBox
        Me.aperçu5 = New System.Windows.Forms.PictureBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.couleur_pvs = New System.Windows.Forms.Button
        Me.Check_pvs = New System.Windows.Forms.CheckBox
        Me.aperçu6 = New System.Windows.Forms.PictureBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.diag2 = New System.Windows.Forms.RadioButton
        Me.diag1 = New System.Windows.Forms.RadioButton
        Me.diag0 = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.r_temp = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.d_temp = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.g_temp = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Restaurer = New System.Windows.Forms.Button
        Me.appliquer = New System.Windows.Forms.Button
        Me.Quitter = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.couleur_fond = New System.Windows.Forms.Button
        Me.alt_def = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.alt_p = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.GroupBox1.SuspendLayout()
        CType(Me.aperçu0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.aperçu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.aperçu2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.aperçu3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.aperçu4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.aperçu5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.aperçu6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.r_temp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_temp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_temp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.type_ts)
        Me.GroupBox1.Controls.Add(Me.p_ts)
        Me.GroupBox1.Controls.Add(Me.couleur_ts)
        Me.GroupBox1.Controls.Add(Me.aperçu0)
        Me.GroupBox1.Controls.Add(Me.Check_ts)
        Me.GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 45)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Isothermes de bulbe sec"
        '
        'type_ts
        '
        Me.type_ts.Items.Add("Continu")
        Me.type_ts.Items.Add("Tiret court")
        Me.type_ts.Items.Add("Tiret long")
        Me.type_ts.Items.Add("Tiret-point")
        Me.type_ts.Location = New System.Drawing.Point(185, 17)
        Me.type_ts.Name = "type_ts"
        Me.type_ts.Size = New System.Drawing.Size(75, 20)
        Me.type_ts.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.type_ts, "Type de ligne")
        '
        'p_ts
        '
        Me.p_ts.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.p_ts.Items.Add("1 °C")
        Me.p_ts.Items.Add("2 °C")
        Me.p_ts.Items.Add("5 °C")
        Me.p_ts.Items.Add("10 °C")
        Me.p_ts.Location = New System.Drawing.Point(69, 16)
        Me.p_ts.Name = "p_ts"
        Me.p_ts.ReadOnly = True
        Me.p_ts.Size = New System.Drawing.Size(80, 20)
        Me.p_ts.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.p_ts, "Pas des isothermes de bulbe sec")
        '
        'couleur_ts
        '
        Me.couleur_ts.BackColor = System.Drawing.Color.RoyalBlue
        Me.couleur_ts.ForeColor = System.Drawing.Color.RoyalBlue
        Me.couleur_ts.Location = New System.Drawing.Point(152, 16)
        Me.couleur_ts.Name = "couleur_ts"
        Me.couleur_ts.Size = New System.Drawing.Size(30, 20)
        Me.couleur_ts.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.couleur_ts, "Couleur de ligne")
        Me.couleur_ts.UseVisualStyleBackColor = False
        '
        'aperçu0
        '
        Me.aperçu0.BackColor = System.Drawing.Color.White
        Me.aperçu0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu0.Location = New System.Drawing.Point(264, 17)
        Me.aperçu0.Name = "aperçu0"
        Me.aperçu0.Size = New System.Drawing.Size(30, 18)
        Me.aperçu0.TabIndex = 1
        Me.aperçu0.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu0, "Aperçu avec la couleur du fond")
        '
        'Check_ts
        '
        Me.Check_ts.AutoSize = True
        Me.Check_ts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_ts.Location = New System.Drawing.Point(6, 18)
        Me.Check_ts.Margin = New System.Windows.Forms.Padding(0)
        Me.Check_ts.Name = "Check_ts"
        Me.Check_ts.Size = New System.Drawing.Size(62, 17)
        Me.Check_ts.TabIndex = 0
        Me.Check_ts.Text = "Afficher"
        Me.Check_ts.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.type_r)
        Me.GroupBox2.Controls.Add(Me.p_r)
        Me.GroupBox2.Controls.Add(Me.couleur_r)
        Me.GroupBox2.Controls.Add(Me.Check_r)
        Me.GroupBox2.Controls.Add(Me.aperçu1)
        Me.GroupBox2.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.GroupBox2.Location = New System.Drawing.Point(311, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(309, 45)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Isohydres"
        '
        'type_r
        '
        Me.type_r.Items.Add("Continu")
        Me.type_r.Items.Add("Tiret court")
        Me.type_r.Items.Add("Tiret long")
        Me.type_r.Items.Add("Tiret-point")
        Me.type_r.Location = New System.Drawing.Point(198, 16)
        Me.type_r.Name = "type_r"
        Me.type_r.Size = New System.Drawing.Size(75, 20)
        Me.type_r.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.type_r, "Type de ligne")
        '
        'p_r
        '
        Me.p_r.Items.Add("0.5 g/kgas")
        Me.p_r.Items.Add("1 g/kgas")
        Me.p_r.Items.Add("2 g/kgas")
        Me.p_r.Items.Add("5 g/kgas")
        Me.p_r.Location = New System.Drawing.Point(65, 16)
        Me.p_r.Name = "p_r"
        Me.p_r.Size = New System.Drawing.Size(100, 20)
        Me.p_r.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.p_r, "Pas des isohydres")
        '
        'couleur_r
        '
        Me.couleur_r.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.couleur_r.Location = New System.Drawing.Point(166, 16)
        Me.couleur_r.Name = "couleur_r"
        Me.couleur_r.Size = New System.Drawing.Size(30, 20)
        Me.couleur_r.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.couleur_r, "Couleur de ligne")
        Me.couleur_r.UseVisualStyleBackColor = False
        '
        'Check_r
        '
        Me.Check_r.AutoSize = True
        Me.Check_r.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_r.Location = New System.Drawing.Point(6, 18)
        Me.Check_r.Name = "Check_r"
        Me.Check_r.Size = New System.Drawing.Size(62, 17)
        Me.Check_r.TabIndex = 0
        Me.Check_r.Text = "Afficher"
        Me.Check_r.UseVisualStyleBackColor = True
        '
        'aperçu1
        '
        Me.aperçu1.BackColor = System.Drawing.Color.White
        Me.aperçu1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu1.Location = New System.Drawing.Point(275, 17)
        Me.aperçu1.Name = "aperçu1"
        Me.aperçu1.Size = New System.Drawing.Size(30, 18)
        Me.aperçu1.TabIndex = 2
        Me.aperçu1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu1, "Aperçu avec la couleur du fond")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.type_h)
        Me.GroupBox3.Controls.Add(Me.p_h)
        Me.GroupBox3.Controls.Add(Me.couleur_h)
        Me.GroupBox3.Controls.Add(Me.Check_h)
        Me.GroupBox3.Controls.Add(Me.aperçu2)
        Me.GroupBox3.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.GroupBox3.Location = New System.Drawing.Point(5, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 45)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Isenthalpes"
        '
        'type_h
        '
        Me.type_h.Items.Add("Continu")
        Me.type_h.Items.Add("Tiret court")
        Me.type_h.Items.Add("Tiret long")
        Me.type_h.Items.Add("Tiret-point")
        Me.type_h.Location = New System.Drawing.Point(185, 16)
        Me.type_h.Name = "type_h"
        Me.type_h.Size = New System.Drawing.Size(75, 20)
        Me.type_h.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.type_h, "Type de ligne")
        '
        'p_h
        '
        Me.p_h.Items.Add("1 kJ/kgas")
        Me.p_h.Items.Add("2 kJ/kgas")
        Me.p_h.Items.Add("5 kJ/kgas")
        Me.p_h.Items.Add("10 kJ/kgas")
        Me.p_h.Location = New System.Drawing.Point(69, 16)
        Me.p_h.Name = "p_h"
        Me.p_h.Size = New System.Drawing.Size(80, 20)
        Me.p_h.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.p_h, "Pas des isenthalpes")
        '
        'couleur_h
        '
        Me.couleur_h.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.couleur_h.Location = New System.Drawing.Point(152, 16)
        Me.couleur_h.Name = "couleur_h"
        Me.couleur_h.Size = New System.Drawing.Size(30, 20)
        Me.couleur_h.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.couleur_h, "Couleur de ligne")
        Me.couleur_h.UseVisualStyleBackColor = False
        '
        'Check_h
        '
        Me.Check_h.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_h.Location = New System.Drawing.Point(6, 18)
        Me.Check_h.Name = "Check_h"
        Me.Check_h.Size = New System.Drawing.Size(62, 17)
        Me.Check_h.TabIndex = 0
        Me.Check_h.Text = "Afficher"
        Me.Check_h.UseVisualStyleBackColor = True
        '
        'aperçu2
        '
        Me.aperçu2.BackColor = System.Drawing.Color.White
        Me.aperçu2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu2.Location = New System.Drawing.Point(264, 17)
        Me.aperçu2.Name = "aperçu2"
        Me.aperçu2.Size = New System.Drawing.Size(30, 18)
        Me.aperçu2.TabIndex = 2
        Me.aperçu2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu2, "Aperçu avec la couleur du fond")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.p_th)
        Me.GroupBox4.Controls.Add(Me.type_th)
        Me.GroupBox4.Controls.Add(Me.couleur_th)
        Me.GroupBox4.Controls.Add(Me.Check_th)
        Me.GroupBox4.Controls.Add(Me.aperçu3)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Teal
        Me.GroupBox4.Location = New System.Drawing.Point(311, 56)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(309, 45)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Isothermes de bulbe humide"
        '
        'p_th
        '
        Me.p_th.Items.Add("1 °C")
        Me.p_th.Items.Add("2 °C")
        Me.p_th.Items.Add("5 °C")
        Me.p_th.Items.Add("10 °C")
        Me.p_th.Location = New System.Drawing.Point(65, 16)
        Me.p_th.Name = "p_th"
        Me.p_th.Size = New System.Drawing.Size(100, 20)
        Me.p_th.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.p_th, "Pas des isothermes de bulbe humide")
        '
        'type_th
        '
        Me.type_th.Items.Add("Continu")
        Me.type_th.Items.Add("Tiret court")
        Me.type_th.Items.Add("Tiret long")
        Me.type_th.Items.Add("Tiret-point")
        Me.type_th.Location = New System.Drawing.Point(198, 16)
        Me.type_th.Name = "type_th"
        Me.type_th.Size = New System.Drawing.Size(75, 20)
        Me.type_th.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.type_th, "Type de ligne")
        '
        'couleur_th
        '
        Me.couleur_th.BackColor = System.Drawing.Color.Teal
        Me.couleur_th.Location = New System.Drawing.Point(166, 16)
        Me.couleur_th.Name = "couleur_th"
        Me.couleur_th.Size = New System.Drawing.Size(30, 20)
        Me.couleur_th.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.couleur_th, "Couleur de ligne")
        Me.couleur_th.UseVisualStyleBackColor = False
        '
        'Check_th
        '
        Me.Check_th.AutoSize = True
        Me.Check_th.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_th.Location = New System.Drawing.Point(6, 18)
        Me.Check_th.Name = "Check_th"
        Me.Check_th.Size = New System.Drawing.Size(62, 17)
        Me.Check_th.TabIndex = 0
        Me.Check_th.Text = "Afficher"
        Me.Check_th.UseVisualStyleBackColor = True
        '
        'aperçu3
        '
        Me.aperçu3.BackColor = System.Drawing.Color.White
        Me.aperçu3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu3.Location = New System.Drawing.Point(275, 17)
        Me.aperçu3.Name = "aperçu3"
        Me.aperçu3.Size = New System.Drawing.Size(30, 18)
        Me.aperçu3.TabIndex = 2
        Me.aperçu3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu3, "Aperçu avec la couleur du fond")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.p_hr)
        Me.GroupBox5.Controls.Add(Me.type_hr)
        Me.GroupBox5.Controls.Add(Me.couleur_hr)
        Me.GroupBox5.Controls.Add(Me.Check_hr)
        Me.GroupBox5.Controls.Add(Me.aperçu4)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Red
        Me.GroupBox5.Location = New System.Drawing.Point(5, 107)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(300, 45)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Lignes d'égales humidités relatives"
        '
        'p_hr
        '
        Me.p_hr.Items.Add("5 %")
        Me.p_hr.Items.Add("10 %")
        Me.p_hr.Items.Add("20 %")
        Me.p_hr.Location = New System.Drawing.Point(69, 17)
        Me.p_hr.Name = "p_hr"
        Me.p_hr.Size = New System.Drawing.Size(80, 20)
        Me.p_hr.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.p_hr, "Pas des lignes d'égale humidité relative")
        '
        'type_hr
        '
        Me.type_hr.Items.Add("Continu")
        Me.type_hr.Items.Add("Tiret court")
        Me.type_hr.Items.Add("Tiret long")
        Me.type_hr.Items.Add("Tiret-point")
        Me.type_hr.Location = New System.Drawing.Point(185, 17)
        Me.type_hr.Name = "type_hr"
        Me.type_hr.Size = New System.Drawing.Size(75, 20)
        Me.type_hr.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.type_hr, "Type de ligne")
        '
        'couleur_hr
        '
        Me.couleur_hr.BackColor = System.Drawing.Color.Red
        Me.couleur_hr.Location = New System.Drawing.Point(152, 17)
        Me.couleur_hr.Name = "couleur_hr"
        Me.couleur_hr.Size = New System.Drawing.Size(30, 20)
        Me.couleur_hr.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.couleur_hr, "Couleur de ligne")
        Me.couleur_hr.UseVisualStyleBackColor = False
        '
        'Check_hr
        '
        Me.Check_hr.AutoSize = True
        Me.Check_hr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_hr.Location = New System.Drawing.Point(6, 19)
        Me.Check_hr.Name = "Check_hr"
        Me.Check_hr.Size = New System.Drawing.Size(62, 17)
        Me.Check_hr.TabIndex = 0
        Me.Check_hr.Text = "Afficher"
        Me.Check_hr.UseVisualStyleBackColor = True
        '
        'aperçu4
        '
        Me.aperçu4.BackColor = System.Drawing.Color.White
        Me.aperçu4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu4.Location = New System.Drawing.Point(264, 18)
        Me.aperçu4.Name = "aperçu4"
        Me.aperçu4.Size = New System.Drawing.Size(30, 18)
        Me.aperçu4.TabIndex = 2
        Me.aperçu4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu4, "Aperçu avec la couleur du fond")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.p_v)
        Me.GroupBox6.Controls.Add(Me.type_v)
        Me.GroupBox6.Controls.Add(Me.couleur_v)
        Me.GroupBox6.Controls.Add(Me.Check_v)
        Me.GroupBox6.Controls.Add(Me.aperçu5)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(311, 107)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(309, 45)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Isochores"
        '
        'p_v
        '
        Me.p_v.Items.Add("0,005 m3/kgas")
        Me.p_v.Items.Add("0,010 m3/kgas")
        Me.p_v.Items.Add("0,020 m3/kgas")
        Me.p_v.Items.Add("0,050 m3/kgas")
        Me.p_v.Location = New System.Drawing.Point(65, 16)
        Me.p_v.Name = "p_v"
        Me.p_v.Size = New System.Drawing.Size(100, 20)
        Me.p_v.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.p_v, "Pas des isochores")
        '
        'type_v
        '
        Me.type_v.Items.Add("Continu")
        Me.type_v.Items.Add("Tiret court")
        Me.type_v.Items.Add("Tiret long")
        Me.type_v.Items.Add("Tiret-point")
        Me.type_v.Location = New System.Drawing.Point(198, 16)
        Me.type_v.Name = "type_v"
        Me.type_v.Size = New System.Drawing.Size(75, 20)
        Me.type_v.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.type_v, "Type de ligne")
        '
        'couleur_v
        '
        Me.couleur_v.BackColor = System.Drawing.Color.Gray
        Me.couleur_v.Location = New System.Drawing.Point(166, 16)
        Me.couleur_v.Name = "couleur_v"
        Me.couleur_v.Size = New System.Drawing.Size(30, 20)
        Me.couleur_v.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.couleur_v, "Couleur de ligne")
        Me.couleur_v.UseVisualStyleBackColor = False
        '
        'Check_v
        '
        Me.Check_v.AutoSize = True
        Me.Check_v.Location = New System.Drawing.Point(6, 18)
        Me.Check_v.Name = "Check_v"
        Me.Check_v.Size = New System.Drawing.Size(62, 17)
        Me.Check_v.TabIndex = 0
        Me.Check_v.Text = "Afficher"
        Me.Check_v.UseVisualStyleBackColor = True
        '
        'aperçu5
        '
        Me.aperçu5.BackColor = System.Drawing.Color.White
        Me.aperçu5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu5.Location = New System.Drawing.Point(275, 17)
        Me.aperçu5.Name = "aperçu5"
        Me.aperçu5.Size = New System.Drawing.Size(30, 18)
        Me.aperçu5.TabIndex = 2
        Me.aperçu5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu5, "Aperçu avec la couleur du fond")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.couleur_pvs)
        Me.GroupBox7.Controls.Add(Me.Check_pvs)
        Me.GroupBox7.Controls.Add(Me.aperçu6)
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox7.Location = New System.Drawing.Point(5, 158)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(300, 45)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Pression de vapeur saturante"
        '
        'couleur_pvs
        '
        Me.couleur_pvs.BackColor = System.Drawing.Color.Black
        Me.couleur_pvs.ForeColor = System.Drawing.Color.Black
        Me.couleur_pvs.Location = New System.Drawing.Point(152, 17)
        Me.couleur_pvs.Name = "couleur_pvs"
        Me.couleur_pvs.Size = New System.Drawing.Size(30, 20)
        Me.couleur_pvs.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.couleur_pvs, "Couleur d'axe")
        Me.couleur_pvs.UseVisualStyleBackColor = False
        '
        'Check_pvs
        '
        Me.Check_pvs.AutoSize = True
        Me.Check_pvs.Location = New System.Drawing.Point(6, 19)
        Me.Check_pvs.Name = "Check_pvs"
        Me.Check_pvs.Size = New System.Drawing.Size(62, 17)
        Me.Check_pvs.TabIndex = 0
        Me.Check_pvs.Text = "Afficher"
        Me.Check_pvs.UseVisualStyleBackColor = True
        '
        'aperçu6
        '
        Me.aperçu6.BackColor = System.Drawing.Color.White
        Me.aperçu6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aperçu6.Location = New System.Drawing.Point(264, 18)
        Me.aperçu6.Name = "aperçu6"
        Me.aperçu6.Size = New System.Drawing.Size(30, 18)
        Me.aperçu6.TabIndex = 2
        Me.aperçu6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.aperçu6, "Aperçu avec la couleur du fond")
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.diag2)
        Me.GroupBox8.Controls.Add(Me.diag1)
        Me.GroupBox8.Controls.Add(Me.diag0)
        Me.GroupBox8.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.GroupBox8.Location = New System.Drawing.Point(5, 238)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(300, 78)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Enthalpie de référence"
        '
        'diag2
        '
        Me.diag2.AutoSize = True
        Me.diag2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.diag2.Location = New System.Drawing.Point(7, 55)
        Me.diag2.Name = "diag2"
        Me.diag2.Size = New System.Drawing.Size(191, 17)
        Me.diag2.TabIndex = 2
        Me.diag2.TabStop = True
        Me.diag2.Text = "h = 1,0060.ts + r . (2501 + 1,805.ts)"
        Me.diag2.UseVisualStyleBackColor = True
        '
        'diag1
        '
        Me.diag1.AutoSize = True
        Me.diag1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.diag1.Location = New System.Drawing.Point(7, 36)
        Me.diag1.Name = "diag1"
        Me.diag1.Size = New System.Drawing.Size(191, 17)
        Me.diag1.TabIndex = 1
        Me.diag1.TabStop = True
        Me.diag1.Text = "h = 1,0045.ts + r . (2498 + 1,880.ts)"
        Me.diag1.UseVisualStyleBackColor = True
        '
        'diag0
        '
        Me.diag0.AutoSize = True
        Me.diag0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.diag0.Location = New System.Drawing.Point(7, 16)
        Me.diag0.Name = "diag0"
        Me.diag0.Size = New System.Drawing.Size(191, 17)
        Me.diag0.TabIndex = 0
        Me.diag0.TabStop = True
        Me.diag0.Text = "h = 1,0000.ts + r . (2490 + 1,960.ts)"
        Me.diag0.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.r_temp)
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.d_temp)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.g_temp)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox9.Location = New System.Drawing.Point(311, 158)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(310, 99)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Bornes par défaut"
        '
        'r_temp
        '
        Me.r_temp.BackColor = System.Drawing.Color.Ivory
        Me.r_temp.Location = New System.Drawing.Point(195, 68)
        Me.r_temp.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.r_temp.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.r_temp.Name = "r_temp"
        Me.r_temp.ReadOnly = True
        Me.r_temp.Size = New System.Drawing.Size(45, 20)
        Me.r_temp.TabIndex = 2
        Me.r_temp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.r_temp.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(138, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 13)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Maximale                     g/kgas"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label5.Location = New System.Drawing.Point(-2, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 15)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Humidité absolue"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'd_temp
        '
        Me.d_temp.BackColor = System.Drawing.Color.Ivory
        Me.d_temp.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.d_temp.Location = New System.Drawing.Point(196, 38)
        Me.d_temp.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.d_temp.Name = "d_temp"
        Me.d_temp.ReadOnly = True
        Me.d_temp.Size = New System.Drawing.Size(45, 20)
        Me.d_temp.TabIndex = 1
        Me.d_temp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.d_temp.Value = New Decimal(New Integer() {55, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(139, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 13)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "Maximale                     °C"
        '
        'g_temp
        '
        Me.g_temp.BackColor = System.Drawing.Color.Ivory
        Me.g_temp.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.g_temp.Location = New System.Drawing.Point(195, 12)
        Me.g_temp.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.g_temp.Minimum = New Decimal(New Integer() {35, 0, 0, -2147483648})
        Me.g_temp.Name = "g_temp"
        Me.g_temp.ReadOnly = True
        Me.g_temp.Size = New System.Drawing.Size(45, 20)
        Me.g_temp.TabIndex = 0
        Me.g_temp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.g_temp.Value = New Decimal(New Integer() {15, 0, 0, -2147483648})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(139, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(147, 13)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Minimale                      °C"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(6, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 15)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Températures sèches"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Restaurer
        '
        Me.Restaurer.Image = CType(resources.GetObject("Restaurer.Image"), System.Drawing.Image)
        Me.Restaurer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Restaurer.Location = New System.Drawing.Point(331, 291)
        Me.Restaurer.Name = "Restaurer"
        Me.Restaurer.Size = New System.Drawing.Size(90, 25)
        Me.Restaurer.TabIndex = 11
        Me.Restaurer.Text = "  &Restaurer"
        Me.ToolTip1.SetToolTip(Me.Restaurer, "Restaurer les valeurs par défaut")
        Me.Restaurer.UseVisualStyleBackColor = True
        '
        'appliquer
        '
        Me.appliquer.Image = CType(resources.GetObject("appliquer.Image"), System.Drawing.Image)
        Me.appliquer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.appliquer.Location = New System.Drawing.Point(427, 291)
        Me.appliquer.Name = "appliquer"
        Me.appliquer.Size = New System.Drawing.Size(90, 25)
        Me.appliquer.TabIndex = 10
        Me.appliquer.Text = "  &Sauver"
        Me.ToolTip1.SetToolTip(Me.appliquer, "Sauver et mettre à jour avec les nouvelles valeurs")
        Me.appliquer.UseVisualStyleBackColor = True
        '
        'Quitter
        '
        Me.Quitter.Image = CType(resources.GetObject("Quitter.Image"), System.Drawing.Image)
        Me.Quitter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Quitter.Location = New System.Drawing.Point(523, 291)
        Me.Quitter.Name = "Quitter"
        Me.Quitter.Size = New System.Drawing.Size(90, 25)
        Me.Quitter.TabIndex = 0
        Me.Quitter.Text = "  &Quitter"
        Me.ToolTip1.SetToolTip(Me.Quitter, "Abandonner sans sauver")
        Me.Quitter.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(314, 266)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Altitude par défaut :                  m"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(41, 216)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 15)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Couleur du fond de diagramme"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'couleur_fond
        '
        Me.couleur_fond.BackColor = System.Drawing.Color.White
        Me.couleur_fond.Location = New System.Drawing.Point(204, 211)
        Me.couleur_fond.Name = "couleur_fond"
        Me.couleur_fond.Size = New System.Drawing.Size(35, 25)
        Me.couleur_fond.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.couleur_fond, "Couleur de fond de diagramme ")
        Me.couleur_fond.UseVisualStyleBackColor = False
        '
        'alt_def
        '
        Me.alt_def.Location = New System.Drawing.Point(417, 263)
        Me.alt_def.MaxLength = 4
        Me.alt_def.Name = "alt_def"
        Me.alt_def.Size = New System.Drawing.Size(40, 20)
        Me.alt_def.TabIndex = 9
        Me.alt_def.Text = "0"
        Me.alt_def.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(478, 266)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "soit environ"
        '
        'alt_p
        '
        Me.alt_p.Location = New System.Drawing.Point(538, 266)
        Me.alt_p.Name = "alt_p"
        Me.alt_p.Size = New System.Drawing.Size(81, 13)
        Me.alt_p.TabIndex = 42
        Me.alt_p.Text = "101325,2 Pa"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'preferences
        '
        Me.CancelButton = Me.Quitter
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(625, 320)
        Me.Controls.Add(Me.alt_p)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.alt_def)
        Me.Controls.Add(Me.couleur_fond)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Quitter)
        Me.Controls.Add(Me.appliquer)
        Me.Controls.Add(Me.Restaurer)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "preferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Préférences"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.aperçu0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.aperçu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.aperçu2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.aperçu3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.aperçu4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.aperçu5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.aperçu6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.r_temp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_temp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_temp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents aperçu0 As System.Windows.Forms.PictureBox
    Friend WithEvents Check_ts As System.Windows.Forms.CheckBox
    Friend WithEvents Check_r As System.Windows.Forms.CheckBox
    Friend WithEvents aperçu1 As System.Windows.Forms.PictureBox
    Friend WithEvents Check_h As System.Windows.Forms.CheckBox
    Friend WithEvents aperçu2 As System.Windows.Forms.PictureBox
    Friend WithEvents Check_th As System.Windows.Forms.CheckBox
    Friend WithEvents aperçu3 As System.Windows.Forms.PictureBox
    Friend WithEvents Check_hr As System.Windows.Forms.CheckBox
    Friend WithEvents aperçu4 As System.Windows.Forms.PictureBox
    Friend WithEvents Check_v As System.Windows.Forms.CheckBox
    Friend WithEvents aperçu5 As System.Windows.Forms.PictureBox
    Friend WithEvents Check_pvs As System.Windows.Forms.CheckBox
    Friend WithEvents aperçu6 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Restaurer As System.Windows.Forms.Button
    Friend WithEvents appliquer As System.Windows.Forms.Button
    Friend WithEvents Quitter As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents r_temp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents d_temp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents g_temp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents couleur_fond As System.Windows.Forms.Button
    Friend WithEvents couleur_ts As System.Windows.Forms.Button
    Friend WithEvents couleur_h As System.Windows.Forms.Button
    Friend WithEvents couleur_hr As System.Windows.Forms.Button
    Friend WithEvents couleur_pvs As System.Windows.Forms.Button
    Friend WithEvents couleur_r As System.Windows.Forms.Button
    Friend WithEvents couleur_th As System.Windows.Forms.Button
    Friend WithEvents couleur_v As System.Windows.Forms.Button
    Friend WithEvents alt_def As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents alt_p As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents p_ts As System.Windows.Forms.DomainUpDown
    Friend WithEvents type_ts As System.Windows.Forms.DomainUpDown
    Friend WithEvents p_h As System.Windows.Forms.DomainUpDown
    Friend WithEvents p_r As System.Windows.Forms.DomainUpDown
    Friend WithEvents type_r As System.Windows.Forms.DomainUpDown
    Friend WithEvents type_h As System.Windows.Forms.DomainUpDown
    Friend WithEvents type_th As System.Windows.Forms.DomainUpDown
    Friend WithEvents type_hr As System.Windows.Forms.DomainUpDown
    Friend WithEvents type_v As System.Windows.Forms.DomainUpDown
    Friend WithEvents p_th As System.Windows.Forms.DomainUpDown
    Friend WithEvents p_hr As System.Windows.Forms.DomainUpDown
    Friend WithEvents p_v As System.Windows.Forms.DomainUpDown
    Friend WithEvents diag1 As System.Windows.Forms.RadioButton
    Friend WithEvents diag0 As System.Windows.Forms.RadioButton
    Friend WithEvents diag2 As System.Windows.Forms.RadioButton
End Class
