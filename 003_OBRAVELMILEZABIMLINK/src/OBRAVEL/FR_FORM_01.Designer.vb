Imports OBRAVEL.MILEZA.BIMLINK
Namespace Global.OBRAVEL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FR_FORM_01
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
        Me.BT_LINK_TO_ETABS = New System.Windows.Forms.Button()
        Me.BT_SELECTED_FRAMES = New System.Windows.Forms.Button()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.SuspendLayout()
        '
        'BT_LINK_TO_ETABS
        '
        Me.BT_LINK_TO_ETABS.Location = New System.Drawing.Point(13, 34)
        Me.BT_LINK_TO_ETABS.Name = "BT_LINK_TO_ETABS"
        Me.BT_LINK_TO_ETABS.Size = New System.Drawing.Size(102, 30)
        Me.BT_LINK_TO_ETABS.TabIndex = 0
        Me.BT_LINK_TO_ETABS.Text = "Enlace ETABS"
        Me.BT_LINK_TO_ETABS.UseVisualStyleBackColor = True
        '
        'BT_SELECTED_FRAMES
        '
        Me.BT_SELECTED_FRAMES.Location = New System.Drawing.Point(13, 100)
        Me.BT_SELECTED_FRAMES.Name = "BT_SELECTED_FRAMES"
        Me.BT_SELECTED_FRAMES.Size = New System.Drawing.Size(121, 28)
        Me.BT_SELECTED_FRAMES.TabIndex = 1
        Me.BT_SELECTED_FRAMES.Text = "Leer Barras"
        Me.BT_SELECTED_FRAMES.UseVisualStyleBackColor = True
        '
        'HScrollBar1
        '
        Me.HScrollBar1.LargeChange = 5
        Me.HScrollBar1.Location = New System.Drawing.Point(13, 153)
        Me.HScrollBar1.Maximum = 359
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(233, 21)
        Me.HScrollBar1.TabIndex = 92
        '
        'FR_FORM_01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.BT_SELECTED_FRAMES)
        Me.Controls.Add(Me.BT_LINK_TO_ETABS)
        Me.Name = "FR_FORM_01"
        Me.Text = "MILEZA BIM LINK"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BT_LINK_TO_ETABS As Button
    Friend WithEvents BT_SELECTED_FRAMES As Button
    Friend WithEvents HScrollBar1 As HScrollBar
End Class
End Namespace
