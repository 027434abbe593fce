Namespace Jackpot
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
            Me.Button1 = New System.Windows.Forms.Button
            Me.PictureBox1 = New System.Windows.Forms.PictureBox
            Me.PictureBox2 = New System.Windows.Forms.PictureBox
            Me.PictureBox3 = New System.Windows.Forms.PictureBox
            Me.PictureBox4 = New System.Windows.Forms.PictureBox
            Me.PictureBox5 = New System.Windows.Forms.PictureBox
            Me.Button2 = New System.Windows.Forms.Button
            Me.Button3 = New System.Windows.Forms.Button
            Me.Button4 = New System.Windows.Forms.Button
            Me.Button5 = New System.Windows.Forms.Button
            Me.Button6 = New System.Windows.Forms.Button
            Me.Button7 = New System.Windows.Forms.Button
            Me.Button8 = New System.Windows.Forms.Button
            Me.Label1 = New System.Windows.Forms.Label
            Me.TextBox1 = New System.Windows.Forms.TextBox
            Me.Label2 = New System.Windows.Forms.Label
            Me.Label3 = New System.Windows.Forms.Label
            Me.Label4 = New System.Windows.Forms.Label
            Me.Label5 = New System.Windows.Forms.Label
            Me.Label6 = New System.Windows.Forms.Label
            Me.Label7 = New System.Windows.Forms.Label
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
            Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
            Me.RèglesDuJeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.PictureBox6 = New System.Windows.Forms.PictureBox
            Me.PictureBox7 = New System.Windows.Forms.PictureBox
            Me.PictureBox8 = New System.Windows.Forms.PictureBox
            Me.PictureBox9 = New System.Windows.Forms.PictureBox
            Me.PictureBox10 = New System.Windows.Forms.PictureBox
            Me.PictureBox11 = New System.Windows.Forms.PictureBox
            Me.PictureBox12 = New System.Windows.Forms.PictureBox
            Me.PictureBox13 = New System.Windows.Forms.PictureBox
            Me.PictureBox14 = New System.Windows.Forms.PictureBox
            Me.PictureBox15 = New System.Windows.Forms.PictureBox
            Me.PictureBox16 = New System.Windows.Forms.PictureBox
            Me.PictureBox17 = New System.Windows.Forms.PictureBox
            Me.PictureBox18 = New System.Windows.Forms.PictureBox
            Me.PictureBox19 = New System.Windows.Forms.PictureBox
            Me.PictureBox20 = New System.Windows.Forms.PictureBox
            Me.PictureBox21 = New System.Windows.Forms.PictureBox
            Me.PictureBox22 = New System.Windows.Forms.PictureBox
            Me.PictureBox23 = New System.Windows.Forms.PictureBox
            Me.PictureBox24 = New System.Windows.Forms.PictureBox
            Me.PictureBox25 = New System.Windows.Forms.PictureBox
            Me.PictureBox26 = New System.Windows.Forms.PictureBox
            Me.PictureBox27 = New System.Windows.Forms.PictureBox
            Me.PictureBox28 = New System.Windows.Forms.PictureBox
            Me.PictureBox29 = New System.Windows.Forms.PictureBox
            Me.PictureBox30 = New System.Windows.Forms.PictureBox
            Me.PictureBox31 = New System.Windows.Forms.PictureBox
            Me.PictureBox32 = New System.Windows.Forms.PictureBox
            Me.PictureBox33 = New System.Windows.Forms.PictureBox
            Me.PictureBox34 = New System.Windows.Forms.PictureBox
            Me.PictureBox35 = New System.Windows.Forms.PictureBox
            Me.PictureBox36 = New System.Windows.Forms.PictureBox
            Me.PictureBox37 = New System.Windows.Forms.PictureBox
            Me.PictureBox38 = New System.Windows.Forms.PictureBox
            Me.PictureBox39 = New System.Windows.Forms.PictureBox
            Me.PictureBox40 = New System.Windows.Forms.PictureBox
            Me.PictureBox41 = New System.Windows.Forms.PictureBox
            Me.PictureBox42 = New System.Windows.Forms.PictureBox
            Me.PictureBox43 = New System.Windows.Forms.PictureBox
            Me.PictureBox44 = New System.Windows.Forms.PictureBox
            Me.PictureBox45 = New System.Windows.Forms.PictureBox
            Me.PictureBox46 = New System.Windows.Forms.PictureBox
            Me.PictureBox47 = New System.Windows.Forms.PictureBox
            Me.PictureBox48 = New System.Windows.Forms.PictureBox
            Me.PictureBox49 = New System.Windows.Forms.PictureBox
            Me.PictureBox50 = New System.Windows.Forms.PictureBox
            Me.PictureBox51 = New System.Windows.Forms.PictureBox
            Me.PictureBox52 = New System.Windows.Forms.PictureBox
            Me.PictureBox53 = New System.Windows.Forms.PictureBox
            Me.PictureBox54 = New System.Windows.Forms.PictureBox
            Me.PictureBox55 = New System.Windows.Forms.PictureBox
            Me.PictureBox56 = New System.Windows.Forms.PictureBox
            Me.PictureBox57 = New System.Windows.Forms.PictureBox
            Me.PictureBox58 = New System.Windows.Forms.PictureBox
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox39, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox41, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox42, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox44, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox45, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox46, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox47, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox49, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox50, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox51, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox52, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox53, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox54, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox55, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox56, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox57, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox58, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'Button1
            '
            Me.Button1.Location = New System.Drawing.Point(24, 33)
            Me.Button1.Name = "Button1"
            Me.Button1.Size = New System.Drawing.Size(89, 23)
            Me.Button1.TabIndex = 3
            Me.Button1.Text = "Jouer"
            Me.Button1.UseVisualStyleBackColor = True
            '
            'PictureBox1
            '
            Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox1.Location = New System.Drawing.Point(265, 33)
            Me.PictureBox1.Name = "PictureBox1"
            Me.PictureBox1.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox1.TabIndex = 4
            Me.PictureBox1.TabStop = False
            '
            'PictureBox2
            '
            Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox2.Location = New System.Drawing.Point(359, 33)
            Me.PictureBox2.Name = "PictureBox2"
            Me.PictureBox2.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox2.TabIndex = 5
            Me.PictureBox2.TabStop = False
            '
            'PictureBox3
            '
            Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox3.Location = New System.Drawing.Point(453, 33)
            Me.PictureBox3.Name = "PictureBox3"
            Me.PictureBox3.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox3.TabIndex = 6
            Me.PictureBox3.TabStop = False
            '
            'PictureBox4
            '
            Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox4.Location = New System.Drawing.Point(547, 33)
            Me.PictureBox4.Name = "PictureBox4"
            Me.PictureBox4.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox4.TabIndex = 7
            Me.PictureBox4.TabStop = False
            '
            'PictureBox5
            '
            Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox5.Location = New System.Drawing.Point(641, 33)
            Me.PictureBox5.Name = "PictureBox5"
            Me.PictureBox5.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox5.TabIndex = 8
            Me.PictureBox5.TabStop = False
            '
            'Button2
            '
            Me.Button2.Location = New System.Drawing.Point(65, 291)
            Me.Button2.Name = "Button2"
            Me.Button2.Size = New System.Drawing.Size(98, 23)
            Me.Button2.TabIndex = 9
            Me.Button2.Text = "Quitter"
            Me.Button2.UseVisualStyleBackColor = True
            '
            'Button3
            '
            Me.Button3.Location = New System.Drawing.Point(119, 33)
            Me.Button3.Name = "Button3"
            Me.Button3.Size = New System.Drawing.Size(89, 23)
            Me.Button3.TabIndex = 10
            Me.Button3.Text = "Recommencer"
            Me.Button3.UseVisualStyleBackColor = True
            '
            'Button4
            '
            Me.Button4.Location = New System.Drawing.Point(265, 159)
            Me.Button4.Name = "Button4"
            Me.Button4.Size = New System.Drawing.Size(88, 23)
            Me.Button4.TabIndex = 11
            Me.Button4.Text = "Je jette"
            Me.Button4.UseVisualStyleBackColor = True
            '
            'Button5
            '
            Me.Button5.Location = New System.Drawing.Point(359, 159)
            Me.Button5.Name = "Button5"
            Me.Button5.Size = New System.Drawing.Size(88, 23)
            Me.Button5.TabIndex = 12
            Me.Button5.Text = "Je jette"
            Me.Button5.UseVisualStyleBackColor = True
            '
            'Button6
            '
            Me.Button6.Location = New System.Drawing.Point(453, 159)
            Me.Button6.Name = "Button6"
            Me.Button6.Size = New System.Drawing.Size(88, 23)
            Me.Button6.TabIndex = 13
            Me.Button6.Text = "Je jette"
            Me.Button6.UseVisualStyleBackColor = True
            '
            'Button7
            '
            Me.Button7.Location = New System.Drawing.Point(547, 159)
            Me.Button7.Name = "Button7"
            Me.Button7.Size = New System.Drawing.Size(88, 23)
            Me.Button7.TabIndex = 14
            Me.Button7.Text = "Je jette"
            Me.Button7.UseVisualStyleBackColor = True
            '
            'Button8
            '
            Me.Button8.Location = New System.Drawing.Point(641, 159)
            Me.Button8.Name = "Button8"
            Me.Button8.Size = New System.Drawing.Size(88, 23)
            Me.Button8.TabIndex = 15
            Me.Button8.Text = "Je jette"
            Me.Button8.UseVisualStyleBackColor = True
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label1.Location = New System.Drawing.Point(48, 86)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(51, 20)
            Me.Label1.TabIndex = 16
            Me.Label1.Text = "Mise:"
            '
            'TextBox1
            '
            Me.TextBox1.Location = New System.Drawing.Point(105, 86)
            Me.TextBox1.Name = "TextBox1"
            Me.TextBox1.Size = New System.Drawing.Size(42, 20)
            Me.TextBox1.TabIndex = 17
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label2.Location = New System.Drawing.Point(144, 86)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(19, 20)
            Me.Label2.TabIndex = 18
            Me.Label2.Text = "$"
            '
            'Label3
            '
            Me.Label3.AutoSize = True
            Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label3.Location = New System.Drawing.Point(42, 125)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(155, 20)
            Me.Label3.TabIndex = 19
            Me.Label3.Text = "Somme disponible"
            '
            'Label4
            '
            Me.Label4.AutoSize = True
            Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label4.Location = New System.Drawing.Point(91, 159)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New System.Drawing.Size(72, 24)
            Me.Label4.TabIndex = 20
            Me.Label4.Text = "Label4"
            Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'Label5
            '
            Me.Label5.AutoSize = True
            Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label5.Location = New System.Drawing.Point(169, 158)
            Me.Label5.Name = "Label5"
            Me.Label5.Size = New System.Drawing.Size(21, 24)
            Me.Label5.TabIndex = 21
            Me.Label5.Text = "$"
            '
            'Label6
            '
            Me.Label6.AutoSize = True
            Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label6.ForeColor = System.Drawing.Color.Red
            Me.Label6.Location = New System.Drawing.Point(59, 236)
            Me.Label6.Name = "Label6"
            Me.Label6.Size = New System.Drawing.Size(72, 24)
            Me.Label6.TabIndex = 22
            Me.Label6.Text = "Label6"
            '
            'Label7
            '
            Me.Label7.AutoSize = True
            Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Label7.ForeColor = System.Drawing.Color.Blue
            Me.Label7.Location = New System.Drawing.Point(252, 210)
            Me.Label7.Name = "Label7"
            Me.Label7.Size = New System.Drawing.Size(232, 73)
            Me.Label7.TabIndex = 23
            Me.Label7.Text = "Label7"
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.RèglesDuJeuToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = "MenuStrip1"
            Me.MenuStrip1.Size = New System.Drawing.Size(760, 24)
            Me.MenuStrip1.TabIndex = 24
            Me.MenuStrip1.Text = "MenuStrip1"
            '
            'ToolStripMenuItem1
            '
            Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
            Me.ToolStripMenuItem1.Size = New System.Drawing.Size(62, 20)
            Me.ToolStripMenuItem1.Text = "A propos"
            '
            'RèglesDuJeuToolStripMenuItem
            '
            Me.RèglesDuJeuToolStripMenuItem.Name = "RèglesDuJeuToolStripMenuItem"
            Me.RèglesDuJeuToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
            Me.RèglesDuJeuToolStripMenuItem.Text = "Règles du jeu"
            '
            'PictureBox6
            '
            Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
            Me.PictureBox6.Location = New System.Drawing.Point(672, 198)
            Me.PictureBox6.Name = "PictureBox6"
            Me.PictureBox6.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox6.TabIndex = 25
            Me.PictureBox6.TabStop = False
            Me.PictureBox6.Visible = False
            '
            'PictureBox7
            '
            Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
            Me.PictureBox7.Location = New System.Drawing.Point(631, 210)
            Me.PictureBox7.Name = "PictureBox7"
            Me.PictureBox7.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox7.TabIndex = 26
            Me.PictureBox7.TabStop = False
            Me.PictureBox7.Visible = False
            '
            'PictureBox8
            '
            Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
            Me.PictureBox8.Location = New System.Drawing.Point(641, 210)
            Me.PictureBox8.Name = "PictureBox8"
            Me.PictureBox8.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox8.TabIndex = 27
            Me.PictureBox8.TabStop = False
            Me.PictureBox8.Visible = False
            '
            'PictureBox9
            '
            Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
            Me.PictureBox9.Location = New System.Drawing.Point(631, 210)
            Me.PictureBox9.Name = "PictureBox9"
            Me.PictureBox9.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox9.TabIndex = 28
            Me.PictureBox9.TabStop = False
            Me.PictureBox9.Visible = False
            '
            'PictureBox10
            '
            Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
            Me.PictureBox10.Location = New System.Drawing.Point(631, 210)
            Me.PictureBox10.Name = "PictureBox10"
            Me.PictureBox10.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox10.TabIndex = 29
            Me.PictureBox10.TabStop = False
            Me.PictureBox10.Visible = False
            '
            'PictureBox11
            '
            Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
            Me.PictureBox11.Location = New System.Drawing.Point(641, 210)
            Me.PictureBox11.Name = "PictureBox11"
            Me.PictureBox11.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox11.TabIndex = 30
            Me.PictureBox11.TabStop = False
            Me.PictureBox11.Visible = False
            '
            'PictureBox12
            '
            Me.PictureBox12.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
            Me.PictureBox12.Location = New System.Drawing.Point(641, 210)
            Me.PictureBox12.Name = "PictureBox12"
            Me.PictureBox12.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox12.TabIndex = 31
            Me.PictureBox12.TabStop = False
            Me.PictureBox12.Visible = False
            '
            'PictureBox13
            '
            Me.PictureBox13.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
            Me.PictureBox13.Location = New System.Drawing.Point(641, 194)
            Me.PictureBox13.Name = "PictureBox13"
            Me.PictureBox13.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox13.TabIndex = 32
            Me.PictureBox13.TabStop = False
            Me.PictureBox13.Visible = False
            '
            'PictureBox14
            '
            Me.PictureBox14.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
            Me.PictureBox14.Location = New System.Drawing.Point(641, 210)
            Me.PictureBox14.Name = "PictureBox14"
            Me.PictureBox14.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox14.TabIndex = 33
            Me.PictureBox14.TabStop = False
            Me.PictureBox14.Visible = False
            '
            'PictureBox15
            '
            Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
            Me.PictureBox15.Location = New System.Drawing.Point(631, 198)
            Me.PictureBox15.Name = "PictureBox15"
            Me.PictureBox15.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox15.TabIndex = 34
            Me.PictureBox15.TabStop = False
            Me.PictureBox15.Visible = False
            '
            'PictureBox16
            '
            Me.PictureBox16.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
            Me.PictureBox16.Location = New System.Drawing.Point(631, 198)
            Me.PictureBox16.Name = "PictureBox16"
            Me.PictureBox16.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox16.TabIndex = 35
            Me.PictureBox16.TabStop = False
            Me.PictureBox16.Visible = False
            '
            'PictureBox17
            '
            Me.PictureBox17.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
            Me.PictureBox17.Location = New System.Drawing.Point(631, 210)
            Me.PictureBox17.Name = "PictureBox17"
            Me.PictureBox17.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox17.TabIndex = 36
            Me.PictureBox17.TabStop = False
            Me.PictureBox17.Visible = False
            '
            'PictureBox18
            '
            Me.PictureBox18.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
            Me.PictureBox18.Location = New System.Drawing.Point(641, 223)
            Me.PictureBox18.Name = "PictureBox18"
            Me.PictureBox18.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox18.TabIndex = 37
            Me.PictureBox18.TabStop = False
            Me.PictureBox18.Visible = False
            '
            'PictureBox19
            '
            Me.PictureBox19.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
            Me.PictureBox19.Location = New System.Drawing.Point(641, 210)
            Me.PictureBox19.Name = "PictureBox19"
            Me.PictureBox19.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox19.TabIndex = 38
            Me.PictureBox19.TabStop = False
            Me.PictureBox19.Visible = False
            '
            'PictureBox20
            '
            Me.PictureBox20.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
            Me.PictureBox20.Location = New System.Drawing.Point(620, 198)
            Me.PictureBox20.Name = "PictureBox20"
            Me.PictureBox20.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox20.TabIndex = 39
            Me.PictureBox20.TabStop = False
            Me.PictureBox20.Visible = False
            '
            'PictureBox21
            '
            Me.PictureBox21.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
            Me.PictureBox21.Location = New System.Drawing.Point(608, 198)
            Me.PictureBox21.Name = "PictureBox21"
            Me.PictureBox21.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox21.TabIndex = 40
            Me.PictureBox21.TabStop = False
            Me.PictureBox21.Visible = False
            '
            'PictureBox22
            '
            Me.PictureBox22.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
            Me.PictureBox22.Location = New System.Drawing.Point(620, 188)
            Me.PictureBox22.Name = "PictureBox22"
            Me.PictureBox22.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox22.TabIndex = 41
            Me.PictureBox22.TabStop = False
            Me.PictureBox22.Visible = False
            '
            'PictureBox23
            '
            Me.PictureBox23.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
            Me.PictureBox23.Location = New System.Drawing.Point(620, 188)
            Me.PictureBox23.Name = "PictureBox23"
            Me.PictureBox23.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox23.TabIndex = 42
            Me.PictureBox23.TabStop = False
            Me.PictureBox23.Visible = False
            '
            'PictureBox24
            '
            Me.PictureBox24.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
            Me.PictureBox24.Location = New System.Drawing.Point(608, 178)
            Me.PictureBox24.Name = "PictureBox24"
            Me.PictureBox24.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox24.TabIndex = 43
            Me.PictureBox24.TabStop = False
            Me.PictureBox24.Visible = False
            '
            'PictureBox25
            '
            Me.PictureBox25.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
            Me.PictureBox25.Location = New System.Drawing.Point(641, 178)
            Me.PictureBox25.Name = "PictureBox25"
            Me.PictureBox25.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox25.TabIndex = 44
            Me.PictureBox25.TabStop = False
            Me.PictureBox25.Visible = False
            '
            'PictureBox26
            '
            Me.PictureBox26.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
            Me.PictureBox26.Location = New System.Drawing.Point(620, 198)
            Me.PictureBox26.Name = "PictureBox26"
            Me.PictureBox26.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox26.TabIndex = 45
            Me.PictureBox26.TabStop = False
            Me.PictureBox26.Visible = False
            '
            'PictureBox27
            '
            Me.PictureBox27.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox27.Image = CType(resources.GetObject("PictureBox27.Image"), System.Drawing.Image)
            Me.PictureBox27.Location = New System.Drawing.Point(608, 188)
            Me.PictureBox27.Name = "PictureBox27"
            Me.PictureBox27.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox27.TabIndex = 46
            Me.PictureBox27.TabStop = False
            Me.PictureBox27.Visible = False
            '
            'PictureBox28
            '
            Me.PictureBox28.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox28.Image = CType(resources.GetObject("PictureBox28.Image"), System.Drawing.Image)
            Me.PictureBox28.Location = New System.Drawing.Point(660, 223)
            Me.PictureBox28.Name = "PictureBox28"
            Me.PictureBox28.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox28.TabIndex = 47
            Me.PictureBox28.TabStop = False
            Me.PictureBox28.Visible = False
            '
            'PictureBox29
            '
            Me.PictureBox29.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox29.Image = CType(resources.GetObject("PictureBox29.Image"), System.Drawing.Image)
            Me.PictureBox29.Location = New System.Drawing.Point(587, 188)
            Me.PictureBox29.Name = "PictureBox29"
            Me.PictureBox29.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox29.TabIndex = 48
            Me.PictureBox29.TabStop = False
            Me.PictureBox29.Visible = False
            '
            'PictureBox30
            '
            Me.PictureBox30.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox30.Image = CType(resources.GetObject("PictureBox30.Image"), System.Drawing.Image)
            Me.PictureBox30.Location = New System.Drawing.Point(620, 188)
            Me.PictureBox30.Name = "PictureBox30"
            Me.PictureBox30.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox30.TabIndex = 49
            Me.PictureBox30.TabStop = False
            Me.PictureBox30.Visible = False
            '
            'PictureBox31
            '
            Me.PictureBox31.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox31.Image = CType(resources.GetObject("PictureBox31.Image"), System.Drawing.Image)
            Me.PictureBox31.Location = New System.Drawing.Point(608, 194)
            Me.PictureBox31.Name = "PictureBox31"
            Me.PictureBox31.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox31.TabIndex = 50
            Me.PictureBox31.TabStop = False
            Me.PictureBox31.Visible = False
            '
            'PictureBox32
            '
            Me.PictureBox32.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
            Me.PictureBox32.Location = New System.Drawing.Point(641, 210)
            Me.PictureBox32.Name = "PictureBox32"
            Me.PictureBox32.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox32.TabIndex = 51
            Me.PictureBox32.TabStop = False
            Me.PictureBox32.Visible = False
            '
            'PictureBox33
            '
            Me.PictureBox33.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox33.Image = CType(resources.GetObject("PictureBox33.Image"), System.Drawing.Image)
            Me.PictureBox33.Location = New System.Drawing.Point(620, 194)
            Me.PictureBox33.Name = "PictureBox33"
            Me.PictureBox33.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox33.TabIndex = 52
            Me.PictureBox33.TabStop = False
            Me.PictureBox33.Visible = False
            '
            'PictureBox34
            '
            Me.PictureBox34.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox34.Image = CType(resources.GetObject("PictureBox34.Image"), System.Drawing.Image)
            Me.PictureBox34.Location = New System.Drawing.Point(608, 210)
            Me.PictureBox34.Name = "PictureBox34"
            Me.PictureBox34.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox34.TabIndex = 53
            Me.PictureBox34.TabStop = False
            Me.PictureBox34.Visible = False
            '
            'PictureBox35
            '
            Me.PictureBox35.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox35.Image = CType(resources.GetObject("PictureBox35.Image"), System.Drawing.Image)
            Me.PictureBox35.Location = New System.Drawing.Point(620, 188)
            Me.PictureBox35.Name = "PictureBox35"
            Me.PictureBox35.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox35.TabIndex = 54
            Me.PictureBox35.TabStop = False
            Me.PictureBox35.Visible = False
            '
            'PictureBox36
            '
            Me.PictureBox36.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox36.Image = CType(resources.GetObject("PictureBox36.Image"), System.Drawing.Image)
            Me.PictureBox36.Location = New System.Drawing.Point(620, 210)
            Me.PictureBox36.Name = "PictureBox36"
            Me.PictureBox36.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox36.TabIndex = 55
            Me.PictureBox36.TabStop = False
            Me.PictureBox36.Visible = False
            '
            'PictureBox37
            '
            Me.PictureBox37.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox37.Image = CType(resources.GetObject("PictureBox37.Image"), System.Drawing.Image)
            Me.PictureBox37.Location = New System.Drawing.Point(587, 194)
            Me.PictureBox37.Name = "PictureBox37"
            Me.PictureBox37.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox37.TabIndex = 56
            Me.PictureBox37.TabStop = False
            Me.PictureBox37.Visible = False
            '
            'PictureBox38
            '
            Me.PictureBox38.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox38.Image = CType(resources.GetObject("PictureBox38.Image"), System.Drawing.Image)
            Me.PictureBox38.Location = New System.Drawing.Point(641, 223)
            Me.PictureBox38.Name = "PictureBox38"
            Me.PictureBox38.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox38.TabIndex = 57
            Me.PictureBox38.TabStop = False
            Me.PictureBox38.Visible = False
            '
            'PictureBox39
            '
            Me.PictureBox39.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox39.Image = CType(resources.GetObject("PictureBox39.Image"), System.Drawing.Image)
            Me.PictureBox39.Location = New System.Drawing.Point(641, 198)
            Me.PictureBox39.Name = "PictureBox39"
            Me.PictureBox39.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox39.TabIndex = 58
            Me.PictureBox39.TabStop = False
            Me.PictureBox39.Visible = False
            '
            'PictureBox40
            '
            Me.PictureBox40.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox40.Image = CType(resources.GetObject("PictureBox40.Image"), System.Drawing.Image)
            Me.PictureBox40.Location = New System.Drawing.Point(631, 194)
            Me.PictureBox40.Name = "PictureBox40"
            Me.PictureBox40.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox40.TabIndex = 59
            Me.PictureBox40.TabStop = False
            Me.PictureBox40.Visible = False
            '
            'PictureBox41
            '
            Me.PictureBox41.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox41.Image = CType(resources.GetObject("PictureBox41.Image"), System.Drawing.Image)
            Me.PictureBox41.Location = New System.Drawing.Point(587, 194)
            Me.PictureBox41.Name = "PictureBox41"
            Me.PictureBox41.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox41.TabIndex = 60
            Me.PictureBox41.TabStop = False
            Me.PictureBox41.Visible = False
            '
            'PictureBox42
            '
            Me.PictureBox42.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox42.Image = CType(resources.GetObject("PictureBox42.Image"), System.Drawing.Image)
            Me.PictureBox42.Location = New System.Drawing.Point(587, 198)
            Me.PictureBox42.Name = "PictureBox42"
            Me.PictureBox42.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox42.TabIndex = 61
            Me.PictureBox42.TabStop = False
            Me.PictureBox42.Visible = False
            '
            'PictureBox43
            '
            Me.PictureBox43.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox43.Image = CType(resources.GetObject("PictureBox43.Image"), System.Drawing.Image)
            Me.PictureBox43.Location = New System.Drawing.Point(608, 194)
            Me.PictureBox43.Name = "PictureBox43"
            Me.PictureBox43.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox43.TabIndex = 62
            Me.PictureBox43.TabStop = False
            Me.PictureBox43.Visible = False
            '
            'PictureBox44
            '
            Me.PictureBox44.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox44.Image = CType(resources.GetObject("PictureBox44.Image"), System.Drawing.Image)
            Me.PictureBox44.Location = New System.Drawing.Point(578, 194)
            Me.PictureBox44.Name = "PictureBox44"
            Me.PictureBox44.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox44.TabIndex = 63
            Me.PictureBox44.TabStop = False
            Me.PictureBox44.Visible = False
            '
            'PictureBox45
            '
            Me.PictureBox45.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox45.Image = CType(resources.GetObject("PictureBox45.Image"), System.Drawing.Image)
            Me.PictureBox45.Location = New System.Drawing.Point(620, 210)
            Me.PictureBox45.Name = "PictureBox45"
            Me.PictureBox45.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox45.TabIndex = 64
            Me.PictureBox45.TabStop = False
            Me.PictureBox45.Visible = False
            '
            'PictureBox46
            '
            Me.PictureBox46.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox46.Image = CType(resources.GetObject("PictureBox46.Image"), System.Drawing.Image)
            Me.PictureBox46.Location = New System.Drawing.Point(599, 210)
            Me.PictureBox46.Name = "PictureBox46"
            Me.PictureBox46.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox46.TabIndex = 65
            Me.PictureBox46.TabStop = False
            Me.PictureBox46.Visible = False
            '
            'PictureBox47
            '
            Me.PictureBox47.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox47.Image = CType(resources.GetObject("PictureBox47.Image"), System.Drawing.Image)
            Me.PictureBox47.Location = New System.Drawing.Point(631, 188)
            Me.PictureBox47.Name = "PictureBox47"
            Me.PictureBox47.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox47.TabIndex = 66
            Me.PictureBox47.TabStop = False
            Me.PictureBox47.Visible = False
            '
            'PictureBox48
            '
            Me.PictureBox48.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox48.Image = CType(resources.GetObject("PictureBox48.Image"), System.Drawing.Image)
            Me.PictureBox48.Location = New System.Drawing.Point(660, 178)
            Me.PictureBox48.Name = "PictureBox48"
            Me.PictureBox48.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox48.TabIndex = 67
            Me.PictureBox48.TabStop = False
            Me.PictureBox48.Visible = False
            '
            'PictureBox49
            '
            Me.PictureBox49.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox49.Image = CType(resources.GetObject("PictureBox49.Image"), System.Drawing.Image)
            Me.PictureBox49.Location = New System.Drawing.Point(641, 188)
            Me.PictureBox49.Name = "PictureBox49"
            Me.PictureBox49.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox49.TabIndex = 68
            Me.PictureBox49.TabStop = False
            Me.PictureBox49.Visible = False
            '
            'PictureBox50
            '
            Me.PictureBox50.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox50.Image = CType(resources.GetObject("PictureBox50.Image"), System.Drawing.Image)
            Me.PictureBox50.Location = New System.Drawing.Point(631, 198)
            Me.PictureBox50.Name = "PictureBox50"
            Me.PictureBox50.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox50.TabIndex = 69
            Me.PictureBox50.TabStop = False
            Me.PictureBox50.Visible = False
            '
            'PictureBox51
            '
            Me.PictureBox51.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox51.Image = CType(resources.GetObject("PictureBox51.Image"), System.Drawing.Image)
            Me.PictureBox51.Location = New System.Drawing.Point(631, 210)
            Me.PictureBox51.Name = "PictureBox51"
            Me.PictureBox51.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox51.TabIndex = 70
            Me.PictureBox51.TabStop = False
            Me.PictureBox51.Visible = False
            '
            'PictureBox52
            '
            Me.PictureBox52.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox52.Image = CType(resources.GetObject("PictureBox52.Image"), System.Drawing.Image)
            Me.PictureBox52.Location = New System.Drawing.Point(620, 188)
            Me.PictureBox52.Name = "PictureBox52"
            Me.PictureBox52.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox52.TabIndex = 71
            Me.PictureBox52.TabStop = False
            Me.PictureBox52.Visible = False
            '
            'PictureBox53
            '
            Me.PictureBox53.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox53.Image = CType(resources.GetObject("PictureBox53.Image"), System.Drawing.Image)
            Me.PictureBox53.Location = New System.Drawing.Point(599, 188)
            Me.PictureBox53.Name = "PictureBox53"
            Me.PictureBox53.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox53.TabIndex = 72
            Me.PictureBox53.TabStop = False
            Me.PictureBox53.Visible = False
            '
            'PictureBox54
            '
            Me.PictureBox54.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox54.Image = CType(resources.GetObject("PictureBox54.Image"), System.Drawing.Image)
            Me.PictureBox54.Location = New System.Drawing.Point(587, 178)
            Me.PictureBox54.Name = "PictureBox54"
            Me.PictureBox54.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox54.TabIndex = 73
            Me.PictureBox54.TabStop = False
            Me.PictureBox54.Visible = False
            '
            'PictureBox55
            '
            Me.PictureBox55.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox55.Image = CType(resources.GetObject("PictureBox55.Image"), System.Drawing.Image)
            Me.PictureBox55.Location = New System.Drawing.Point(599, 198)
            Me.PictureBox55.Name = "PictureBox55"
            Me.PictureBox55.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox55.TabIndex = 74
            Me.PictureBox55.TabStop = False
            Me.PictureBox55.Visible = False
            '
            'PictureBox56
            '
            Me.PictureBox56.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox56.Image = CType(resources.GetObject("PictureBox56.Image"), System.Drawing.Image)
            Me.PictureBox56.Location = New System.Drawing.Point(599, 198)
            Me.PictureBox56.Name = "PictureBox56"
            Me.PictureBox56.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox56.TabIndex = 75
            Me.PictureBox56.TabStop = False
            Me.PictureBox56.Visible = False
            '
            'PictureBox57
            '
            Me.PictureBox57.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox57.Image = CType(resources.GetObject("PictureBox57.Image"), System.Drawing.Image)
            Me.PictureBox57.Location = New System.Drawing.Point(578, 210)
            Me.PictureBox57.Name = "PictureBox57"
            Me.PictureBox57.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox57.TabIndex = 76
            Me.PictureBox57.TabStop = False
            Me.PictureBox57.Visible = False
            '
            'PictureBox58
            '
            Me.PictureBox58.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox58.Image = CType(resources.GetObject("PictureBox58.Image"), System.Drawing.Image)
            Me.PictureBox58.Location = New System.Drawing.Point(620, 210)
            Me.PictureBox58.Name = "PictureBox58"
            Me.PictureBox58.Size = New System.Drawing.Size(88, 120)
            Me.PictureBox58.TabIndex = 77
            Me.PictureBox58.TabStop = False
            Me.PictureBox58.Visible = False
            '
            'Form1
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.Green
            Me.ClientSize = New System.Drawing.Size(760, 330)
            Me.Controls.Add(Me.PictureBox58)
            Me.Controls.Add(Me.PictureBox57)
            Me.Controls.Add(Me.PictureBox56)
            Me.Controls.Add(Me.PictureBox55)
            Me.Controls.Add(Me.PictureBox54)
            Me.Controls.Add(Me.PictureBox53)
            Me.Controls.Add(Me.PictureBox52)
            Me.Controls.Add(Me.PictureBox51)
            Me.Controls.Add(Me.PictureBox50)
            Me.Controls.Add(Me.PictureBox49)
            Me.Controls.Add(Me.PictureBox48)
            Me.Controls.Add(Me.PictureBox47)
            Me.Controls.Add(Me.PictureBox46)
            Me.Controls.Add(Me.PictureBox45)
            Me.Controls.Add(Me.PictureBox44)
            Me.Controls.Add(Me.PictureBox43)
            Me.Controls.Add(Me.PictureBox42)
            Me.Controls.Add(Me.PictureBox41)
            Me.Controls.Add(Me.PictureBox40)
            Me.Controls.Add(Me.PictureBox39)
            Me.Controls.Add(Me.PictureBox38)
            Me.Controls.Add(Me.PictureBox37)
            Me.Controls.Add(Me.PictureBox36)
            Me.Controls.Add(Me.PictureBox35)
            Me.Controls.Add(Me.PictureBox34)
            Me.Controls.Add(Me.PictureBox33)
            Me.Controls.Add(Me.PictureBox32)
            Me.Controls.Add(Me.PictureBox31)
            Me.Controls.Add(Me.PictureBox30)
            Me.Controls.Add(Me.PictureBox29)
            Me.Controls.Add(Me.PictureBox28)
            Me.Controls.Add(Me.PictureBox27)
            Me.Controls.Add(Me.PictureBox26)
            Me.Controls.Add(Me.PictureBox25)
            Me.Controls.Add(Me.PictureBox24)
            Me.Controls.Add(Me.PictureBox23)
            Me.Controls.Add(Me.PictureBox22)
            Me.Controls.Add(Me.PictureBox21)
            Me.Controls.Add(Me.PictureBox20)
            Me.Controls.Add(Me.PictureBox19)
            Me.Controls.Add(Me.PictureBox18)
            Me.Controls.Add(Me.PictureBox17)
            Me.Controls.Add(Me.PictureBox16)
            Me.Controls.Add(Me.PictureBox15)
            Me.Controls.Add(Me.PictureBox14)
            Me.Controls.Add(Me.PictureBox13)
            Me.Controls.Add(Me.PictureBox12)
            Me.Controls.Add(Me.PictureBox11)
            Me.Controls.Add(Me.PictureBox10)
            Me.Controls.Add(Me.PictureBox9)
            Me.Controls.Add(Me.PictureBox8)
            Me.Controls.Add(Me.PictureBox7)
            Me.Controls.Add(Me.PictureBox6)
            Me.Controls.Add(Me.Label7)
            Me.Controls.Add(Me.Label6)
            Me.Controls.Add(Me.Label5)
            Me.Controls.Add(Me.Label4)
            Me.Controls.Add(Me.Label3)
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.TextBox1)
            Me.Controls.Add(Me.Label1)
            Me.Controls.Add(Me.Button8)
            Me.Controls.Add(Me.Button7)
            Me.Controls.Add(Me.Button6)
            Me.Controls.Add(Me.Button5)
            Me.Controls.Add(Me.Button4)
            Me.Controls.Add(Me.Button3)
            Me.Controls.Add(Me.Button2)
            Me.Controls.Add(Me.PictureBox5)
            Me.Controls.Add(Me.PictureBox4)
            Me.Controls.Add(Me.PictureBox3)
            Me.Controls.Add(Me.PictureBox2)
            Me.Controls.Add(Me.PictureBox1)
            Me.Controls.Add(Me.Button1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.MinimizeBox = False
            Me.Name = "Form1"
            Me.Text = "Jackpot"
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox39, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox41, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox42, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox44, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox45, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox46, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox47, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox49, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox50, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox51, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox52, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox53, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox54, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox55, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox56, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox57, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox58, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
        Friend WithEvents Button2 As System.Windows.Forms.Button
        Friend WithEvents Button3 As System.Windows.Forms.Button
        Friend WithEvents Button4 As System.Windows.Forms.Button
        Friend WithEvents Button5 As System.Windows.Forms.Button
        Friend WithEvents Button6 As System.Windows.Forms.Button
        Friend WithEvents Button7 As System.Windows.Forms.Button
        Friend WithEvents Button8 As System.Windows.Forms.Button
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents RèglesDuJeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox34 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox35 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox36 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox37 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox38 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox39 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox40 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox41 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox42 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox43 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox44 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox45 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox46 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox47 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox48 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox49 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox50 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox51 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox52 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox53 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox54 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox55 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox56 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox57 As System.Windows.Forms.PictureBox
        Friend WithEvents PictureBox58 As System.Windows.Forms.PictureBox

    End Class
End Namespace
