Namespace GestorDocumental
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class panel_miniaturas
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tlp = New System.Windows.Forms.TableLayoutPanel()
        Me.bt_desbloquear = New System.Windows.Forms.Button()
        Me.bt_reptir_final = New System.Windows.Forms.Button()
        Me.bt_reptir_inicio = New System.Windows.Forms.Button()
        Me.pb_pagina_pdf = New System.Windows.Forms.PictureBox()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.tlp.SuspendLayout()
        CType(Me.pb_pagina_pdf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp
        '
        Me.tlp.ColumnCount = 4
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp.Controls.Add(Me.bt_desbloquear, 3, 1)
        Me.tlp.Controls.Add(Me.bt_reptir_final, 2, 1)
        Me.tlp.Controls.Add(Me.bt_reptir_inicio, 1, 1)
        Me.tlp.Controls.Add(Me.pb_pagina_pdf, 0, 0)
        Me.tlp.Controls.Add(Me.bt_ok, 0, 1)
        Me.tlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp.Location = New System.Drawing.Point(0, 0)
        Me.tlp.Name = "tlp"
        Me.tlp.RowCount = 2
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp.Size = New System.Drawing.Size(232, 232)
        Me.tlp.TabIndex = 0
        '
        'bt_desbloquear
        '
        Me.bt_desbloquear.BackgroundImage = My.Resources.Resources.candado_abierto
        Me.bt_desbloquear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bt_desbloquear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_desbloquear.Location = New System.Drawing.Point(177, 188)
        Me.bt_desbloquear.Name = "bt_desbloquear"
        Me.bt_desbloquear.Size = New System.Drawing.Size(52, 41)
        Me.bt_desbloquear.TabIndex = 7
        Me.bt_desbloquear.Tag = "0"
        Me.bt_desbloquear.UseVisualStyleBackColor = True
        '
        'bt_reptir_final
        '
        Me.bt_reptir_final.BackgroundImage = My.Resources.Resources.inicio_fin
        Me.bt_reptir_final.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bt_reptir_final.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_reptir_final.Location = New System.Drawing.Point(119, 188)
        Me.bt_reptir_final.Name = "bt_reptir_final"
        Me.bt_reptir_final.Size = New System.Drawing.Size(52, 41)
        Me.bt_reptir_final.TabIndex = 6
        Me.bt_reptir_final.Tag = "0"
        Me.bt_reptir_final.UseVisualStyleBackColor = True
        '
        'bt_reptir_inicio
        '
        Me.bt_reptir_inicio.BackgroundImage = My.Resources.Resources.inicio_fin
        Me.bt_reptir_inicio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bt_reptir_inicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_reptir_inicio.Location = New System.Drawing.Point(61, 188)
        Me.bt_reptir_inicio.Name = "bt_reptir_inicio"
        Me.bt_reptir_inicio.Size = New System.Drawing.Size(52, 41)
        Me.bt_reptir_inicio.TabIndex = 5
        Me.bt_reptir_inicio.Tag = "0"
        Me.bt_reptir_inicio.UseVisualStyleBackColor = True
        '
        'pb_pagina_pdf
        '
        Me.tlp.SetColumnSpan(Me.pb_pagina_pdf, 4)
        Me.pb_pagina_pdf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pb_pagina_pdf.Location = New System.Drawing.Point(3, 3)
        Me.pb_pagina_pdf.Name = "pb_pagina_pdf"
        Me.pb_pagina_pdf.Size = New System.Drawing.Size(226, 179)
        Me.pb_pagina_pdf.TabIndex = 3
        Me.pb_pagina_pdf.TabStop = False
        '
        'bt_ok
        '
        Me.bt_ok.BackgroundImage = My.Resources.Resources.checkverde
        Me.bt_ok.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bt_ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_ok.Location = New System.Drawing.Point(3, 188)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(52, 41)
        Me.bt_ok.TabIndex = 4
        Me.bt_ok.Tag = "0"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'panel_miniaturas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlp)
        Me.Name = "panel_miniaturas"
        Me.Size = New System.Drawing.Size(232, 232)
        Me.tlp.ResumeLayout(False)
        CType(Me.pb_pagina_pdf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlp As TableLayoutPanel
    Friend WithEvents pb_pagina_pdf As PictureBox
    Friend WithEvents bt_desbloquear As Button
    Friend WithEvents bt_reptir_final As Button
    Friend WithEvents bt_reptir_inicio As Button
    Friend WithEvents bt_ok As Button
End Class
End Namespace
