Imports OBRAVEL.MILEZA.BIMLINK
Namespace Global.OBRAVEL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EC_ETABS_FORM2
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BT_IMPORT_FROM_TEKLA = New System.Windows.Forms.Button()
        Me.BT_EXPORT_TO_TEKLA = New System.Windows.Forms.Button()
        Me.BT_LINK_TEKLA = New System.Windows.Forms.Button()
        Me.BT_unLINK_TEKLA = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BT_LINK_TO_ETABS = New System.Windows.Forms.Button()
        Me.bt_link_sap2000 = New System.Windows.Forms.Button()
        Me.bt_export_2_tekla = New System.Windows.Forms.Button()
        Me.bt_export_beam_to_tekla = New System.Windows.Forms.Button()
        Me.bt_draw_slab_etabs_to_tekla = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BT_EXPORT_MATERIALS = New System.Windows.Forms.Button()
        Me.BT_EXPORT_GRID = New System.Windows.Forms.Button()
        Me.TB_GRIDNAME_TOEXPORT = New System.Windows.Forms.TextBox()
        Me.BT_EXPORT_BRACES_TO_TEKLA = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BT_IMPORT_FROM_TEKLA
        '
        Me.BT_IMPORT_FROM_TEKLA.Enabled = False
        Me.BT_IMPORT_FROM_TEKLA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_IMPORT_FROM_TEKLA.Location = New System.Drawing.Point(3, 37)
        Me.BT_IMPORT_FROM_TEKLA.Name = "BT_IMPORT_FROM_TEKLA"
        Me.BT_IMPORT_FROM_TEKLA.Size = New System.Drawing.Size(84, 28)
        Me.BT_IMPORT_FROM_TEKLA.TabIndex = 74
        Me.BT_IMPORT_FROM_TEKLA.Text = "Imp deTekla"
        Me.BT_IMPORT_FROM_TEKLA.UseVisualStyleBackColor = True
        '
        'BT_EXPORT_TO_TEKLA
        '
        Me.BT_EXPORT_TO_TEKLA.Enabled = False
        Me.BT_EXPORT_TO_TEKLA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_EXPORT_TO_TEKLA.Location = New System.Drawing.Point(3, 3)
        Me.BT_EXPORT_TO_TEKLA.Name = "BT_EXPORT_TO_TEKLA"
        Me.BT_EXPORT_TO_TEKLA.Size = New System.Drawing.Size(84, 28)
        Me.BT_EXPORT_TO_TEKLA.TabIndex = 77
        Me.BT_EXPORT_TO_TEKLA.Text = "Exp a Tekla"
        Me.BT_EXPORT_TO_TEKLA.UseVisualStyleBackColor = True
        '
        'BT_LINK_TEKLA
        '
        Me.BT_LINK_TEKLA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_LINK_TEKLA.Location = New System.Drawing.Point(12, 158)
        Me.BT_LINK_TEKLA.Name = "BT_LINK_TEKLA"
        Me.BT_LINK_TEKLA.Size = New System.Drawing.Size(84, 28)
        Me.BT_LINK_TEKLA.TabIndex = 75
        Me.BT_LINK_TEKLA.Text = "Link Tekla"
        Me.BT_LINK_TEKLA.UseVisualStyleBackColor = True
        '
        'BT_unLINK_TEKLA
        '
        Me.BT_unLINK_TEKLA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BT_unLINK_TEKLA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_unLINK_TEKLA.Location = New System.Drawing.Point(15, 192)
        Me.BT_unLINK_TEKLA.Name = "BT_unLINK_TEKLA"
        Me.BT_unLINK_TEKLA.Size = New System.Drawing.Size(81, 28)
        Me.BT_unLINK_TEKLA.TabIndex = 71
        Me.BT_unLINK_TEKLA.Text = "UnLink Tekla"
        Me.BT_unLINK_TEKLA.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(116, 72)
        Me.GroupBox1.TabIndex = 78
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.LORVAVEX_ESTRUCTURAL
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(3, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 53)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 79
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Red
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(135, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 34)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "ENLACE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 538)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(276, 20)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "AUTOR: JUAN PEREZ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(46, 571)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(213, 20)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "juan.perez@mail.example"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(109, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 28)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "ETABS 18"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(54, 595)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(205, 29)
        Me.LinkLabel1.TabIndex = 90
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DodgerBlue
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(215, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 28)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "SAP2000 V22"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.AliceBlue
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(215, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 28)
        Me.Label6.TabIndex = 92
        Me.Label6.Text = "ACAD 2018"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.DarkOrange
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 28)
        Me.Label7.TabIndex = 93
        Me.Label7.Text = "TEKLA 2019"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Lime
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(134, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(181, 40)
        Me.Label8.TabIndex = 94
        Me.Label8.Text = "MILEZA BIM-LINK"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.YellowGreen
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(215, 316)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 28)
        Me.Label9.TabIndex = 95
        Me.Label9.Text = "EXCEL"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BT_LINK_TO_ETABS
        '
        Me.BT_LINK_TO_ETABS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BT_LINK_TO_ETABS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_LINK_TO_ETABS.Location = New System.Drawing.Point(112, 158)
        Me.BT_LINK_TO_ETABS.Name = "BT_LINK_TO_ETABS"
        Me.BT_LINK_TO_ETABS.Size = New System.Drawing.Size(89, 28)
        Me.BT_LINK_TO_ETABS.TabIndex = 99
        Me.BT_LINK_TO_ETABS.Text = "LINK ETABS"
        Me.BT_LINK_TO_ETABS.UseVisualStyleBackColor = True
        '
        'bt_link_sap2000
        '
        Me.bt_link_sap2000.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_link_sap2000.Location = New System.Drawing.Point(218, 158)
        Me.bt_link_sap2000.Name = "bt_link_sap2000"
        Me.bt_link_sap2000.Size = New System.Drawing.Size(90, 28)
        Me.bt_link_sap2000.TabIndex = 100
        Me.bt_link_sap2000.Text = "LINK SAP2000"
        Me.bt_link_sap2000.UseVisualStyleBackColor = True
        '
        'bt_export_2_tekla
        '
        Me.bt_export_2_tekla.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_export_2_tekla.Location = New System.Drawing.Point(3, 189)
        Me.bt_export_2_tekla.Name = "bt_export_2_tekla"
        Me.bt_export_2_tekla.Size = New System.Drawing.Size(87, 28)
        Me.bt_export_2_tekla.TabIndex = 101
        Me.bt_export_2_tekla.Text = "Exp. Columnas"
        Me.bt_export_2_tekla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_export_2_tekla.UseVisualStyleBackColor = True
        '
        'bt_export_beam_to_tekla
        '
        Me.bt_export_beam_to_tekla.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_export_beam_to_tekla.Location = New System.Drawing.Point(3, 155)
        Me.bt_export_beam_to_tekla.Name = "bt_export_beam_to_tekla"
        Me.bt_export_beam_to_tekla.Size = New System.Drawing.Size(87, 28)
        Me.bt_export_beam_to_tekla.TabIndex = 102
        Me.bt_export_beam_to_tekla.Text = "Exp. Vigas"
        Me.bt_export_beam_to_tekla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_export_beam_to_tekla.UseVisualStyleBackColor = True
        '
        'bt_draw_slab_etabs_to_tekla
        '
        Me.bt_draw_slab_etabs_to_tekla.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_draw_slab_etabs_to_tekla.Location = New System.Drawing.Point(3, 257)
        Me.bt_draw_slab_etabs_to_tekla.Name = "bt_draw_slab_etabs_to_tekla"
        Me.bt_draw_slab_etabs_to_tekla.Size = New System.Drawing.Size(87, 28)
        Me.bt_draw_slab_etabs_to_tekla.TabIndex = 103
        Me.bt_draw_slab_etabs_to_tekla.Text = "Exp. Losas"
        Me.bt_draw_slab_etabs_to_tekla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_draw_slab_etabs_to_tekla.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button9.Location = New System.Drawing.Point(3, 223)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(87, 28)
        Me.Button9.TabIndex = 104
        Me.Button9.Text = "Exp. Muros"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button9.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.BT_EXPORT_TO_TEKLA)
        Me.FlowLayoutPanel1.Controls.Add(Me.BT_IMPORT_FROM_TEKLA)
        Me.FlowLayoutPanel1.Controls.Add(Me.BT_EXPORT_MATERIALS)
        Me.FlowLayoutPanel1.Controls.Add(Me.BT_EXPORT_GRID)
        Me.FlowLayoutPanel1.Controls.Add(Me.TB_GRIDNAME_TOEXPORT)
        Me.FlowLayoutPanel1.Controls.Add(Me.bt_export_beam_to_tekla)
        Me.FlowLayoutPanel1.Controls.Add(Me.bt_export_2_tekla)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button9)
        Me.FlowLayoutPanel1.Controls.Add(Me.bt_draw_slab_etabs_to_tekla)
        Me.FlowLayoutPanel1.Controls.Add(Me.BT_EXPORT_BRACES_TO_TEKLA)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(112, 192)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(97, 327)
        Me.FlowLayoutPanel1.TabIndex = 105
        '
        'BT_EXPORT_MATERIALS
        '
        Me.BT_EXPORT_MATERIALS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_EXPORT_MATERIALS.Location = New System.Drawing.Point(3, 71)
        Me.BT_EXPORT_MATERIALS.Name = "BT_EXPORT_MATERIALS"
        Me.BT_EXPORT_MATERIALS.Size = New System.Drawing.Size(87, 23)
        Me.BT_EXPORT_MATERIALS.TabIndex = 106
        Me.BT_EXPORT_MATERIALS.Text = "Exp. Materiales"
        Me.BT_EXPORT_MATERIALS.UseVisualStyleBackColor = True
        '
        'BT_EXPORT_GRID
        '
        Me.BT_EXPORT_GRID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_EXPORT_GRID.Location = New System.Drawing.Point(3, 100)
        Me.BT_EXPORT_GRID.Name = "BT_EXPORT_GRID"
        Me.BT_EXPORT_GRID.Size = New System.Drawing.Size(87, 23)
        Me.BT_EXPORT_GRID.TabIndex = 106
        Me.BT_EXPORT_GRID.Text = "Exp. Grillas"
        Me.BT_EXPORT_GRID.UseVisualStyleBackColor = True
        '
        'TB_GRIDNAME_TOEXPORT
        '
        Me.TB_GRIDNAME_TOEXPORT.Location = New System.Drawing.Point(3, 129)
        Me.TB_GRIDNAME_TOEXPORT.Name = "TB_GRIDNAME_TOEXPORT"
        Me.TB_GRIDNAME_TOEXPORT.Size = New System.Drawing.Size(87, 20)
        Me.TB_GRIDNAME_TOEXPORT.TabIndex = 107
        '
        'BT_EXPORT_BRACES_TO_TEKLA
        '
        Me.BT_EXPORT_BRACES_TO_TEKLA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BT_EXPORT_BRACES_TO_TEKLA.Location = New System.Drawing.Point(3, 291)
        Me.BT_EXPORT_BRACES_TO_TEKLA.Name = "BT_EXPORT_BRACES_TO_TEKLA"
        Me.BT_EXPORT_BRACES_TO_TEKLA.Size = New System.Drawing.Size(86, 24)
        Me.BT_EXPORT_BRACES_TO_TEKLA.TabIndex = 106
        Me.BT_EXPORT_BRACES_TO_TEKLA.Text = "Exp. Braces"
        Me.BT_EXPORT_BRACES_TO_TEKLA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BT_EXPORT_BRACES_TO_TEKLA.UseVisualStyleBackColor = True
        '
        'EC_ETABS_FORM2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(325, 636)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.BT_LINK_TO_ETABS)
        Me.Controls.Add(Me.bt_link_sap2000)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BT_unLINK_TEKLA)
        Me.Controls.Add(Me.BT_LINK_TEKLA)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "EC_ETABS_FORM2"
        Me.Text = "Mileza BIM LINK"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_IMPORT_FROM_TEKLA As Button
    Friend WithEvents BT_EXPORT_TO_TEKLA As Button
    Friend WithEvents BT_LINK_TEKLA As Button
    Friend WithEvents BT_unLINK_TEKLA As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents BT_LINK_TO_ETABS As Button
    Friend WithEvents bt_link_sap2000 As Button
    Friend WithEvents bt_export_2_tekla As Button
    Friend WithEvents bt_export_beam_to_tekla As Button
    Friend WithEvents bt_draw_slab_etabs_to_tekla As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents BT_EXPORT_MATERIALS As Button
    Friend WithEvents BT_EXPORT_GRID As Button
    Friend WithEvents TB_GRIDNAME_TOEXPORT As TextBox
    Friend WithEvents BT_EXPORT_BRACES_TO_TEKLA As Button
End Class
End Namespace
