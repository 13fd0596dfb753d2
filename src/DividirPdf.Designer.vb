Namespace GestorDocumental
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DividirPdf
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DividirPdf))
        Me.spc_dividirpdf = New System.Windows.Forms.SplitContainer()
        Me.tlp_dividir = New System.Windows.Forms.TableLayoutPanel()
        Me.gb_resultado = New System.Windows.Forms.GroupBox()
        Me.tlp_resultado = New System.Windows.Forms.TableLayoutPanel()
        Me.lbx_resultado = New System.Windows.Forms.ListBox()
        Me.gb_separar_paginas = New System.Windows.Forms.GroupBox()
        Me.tlp_separar_paginas = New System.Windows.Forms.TableLayoutPanel()
        Me.bt_ejecutar_proceso = New System.Windows.Forms.Button()
        Me.lb_nombre_nuevo = New System.Windows.Forms.Label()
        Me.lb_separar_paginas = New System.Windows.Forms.Label()
        Me.tb_nombre_nuevo = New System.Windows.Forms.TextBox()
        Me.gb_opciones = New System.Windows.Forms.GroupBox()
        Me.tlp_opciones = New System.Windows.Forms.TableLayoutPanel()
        Me.bt_archivo_miniaturas = New System.Windows.Forms.Button()
        Me.bt_miniaturas = New System.Windows.Forms.Button()
        Me.bt_preseleccionar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gb_seleccionar_paginas = New System.Windows.Forms.GroupBox()
        Me.tlp_seleccionar_paginas = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_seleccionar_paginas = New System.Windows.Forms.TextBox()
        Me.rb_cada_x_hojas = New System.Windows.Forms.RadioButton()
        Me.rb_seleccionar_paginas = New System.Windows.Forms.RadioButton()
        Me.gb_repetir_paginas = New System.Windows.Forms.GroupBox()
        Me.tlp_repetir_pag = New System.Windows.Forms.TableLayoutPanel()
        Me.ck_repetir_final = New System.Windows.Forms.CheckBox()
        Me.ck_repetir_inicio = New System.Windows.Forms.CheckBox()
        Me.tb_repetir_paginas_final = New System.Windows.Forms.TextBox()
        Me.tb_repetir_paginas_inicio = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtg_archivos_a_obtener = New System.Windows.Forms.DataGridView()
        Me.Archivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Paginas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total_paginas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gb_dividir = New System.Windows.Forms.GroupBox()
        Me.tlp_dividir_ficheros_cola = New System.Windows.Forms.TableLayoutPanel()
        Me.gb_dividir_cola = New System.Windows.Forms.GroupBox()
        Me.tlp_dividir_cola = New System.Windows.Forms.TableLayoutPanel()
        Me.gb_selector = New System.Windows.Forms.GroupBox()
        Me.tlp_botones_selector = New System.Windows.Forms.TableLayoutPanel()
        Me.bt_delegacion = New System.Windows.Forms.Button()
        Me.bt_empleado = New System.Windows.Forms.Button()
        Me.bt_tipo_fichero = New System.Windows.Forms.Button()
        Me.bt_submodulo = New System.Windows.Forms.Button()
        Me.bt_modulo = New System.Windows.Forms.Button()
        Me.gb_cola_origen_destino = New System.Windows.Forms.GroupBox()
        Me.tlp_cola_origen_destino = New System.Windows.Forms.TableLayoutPanel()
        Me.cb_cola_origen = New System.Windows.Forms.ComboBox()
        Me.rb_cola_origen = New System.Windows.Forms.RadioButton()
        Me.rb_cola_destino = New System.Windows.Forms.RadioButton()
        Me.cb_cola_destino = New System.Windows.Forms.ComboBox()
        Me.lbx_cola_origen = New System.Windows.Forms.ListBox()
        Me.pnl_select_fich_cola = New System.Windows.Forms.Panel()
        Me.rb_coladoc = New System.Windows.Forms.RadioButton()
        Me.rb_fichero = New System.Windows.Forms.RadioButton()
        Me.gb_dividir_ficheros = New System.Windows.Forms.GroupBox()
        Me.tlp_dividir_archivo_pdf = New System.Windows.Forms.TableLayoutPanel()
        Me.gb_carpeta_destino = New System.Windows.Forms.GroupBox()
        Me.tlp_carpeta_destino = New System.Windows.Forms.TableLayoutPanel()
        Me.tb_carpeta_destino = New System.Windows.Forms.TextBox()
        Me.bt_carpeta_destino = New System.Windows.Forms.Button()
        Me.gb_informacion = New System.Windows.Forms.GroupBox()
        Me.tlp_informacion = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_titulo = New System.Windows.Forms.Label()
        Me.tb_titulo = New System.Windows.Forms.TextBox()
        Me.tb_asunto = New System.Windows.Forms.TextBox()
        Me.tb_palabra_clave = New System.Windows.Forms.TextBox()
        Me.lb_informacion = New System.Windows.Forms.Label()
        Me.tb_autor = New System.Windows.Forms.TextBox()
        Me.lb_asunto = New System.Windows.Forms.Label()
        Me.lb_palabra_clave = New System.Windows.Forms.Label()
        Me.lb_autor = New System.Windows.Forms.Label()
        Me.gb_fichero_dividir = New System.Windows.Forms.GroupBox()
        Me.tlp_fichero_dividir = New System.Windows.Forms.TableLayoutPanel()
        Me.bt_fichereo_origen = New System.Windows.Forms.Button()
        Me.tb_fichero_origen = New System.Windows.Forms.TextBox()
        Me.tlp_total_paginas = New System.Windows.Forms.TableLayoutPanel()
        Me.tb_total_paginas = New System.Windows.Forms.TextBox()
        Me.lb_total_paginas = New System.Windows.Forms.Label()
        CType(Me.spc_dividirpdf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_dividirpdf.Panel1.SuspendLayout()
        Me.spc_dividirpdf.SuspendLayout()
        Me.tlp_dividir.SuspendLayout()
        Me.gb_resultado.SuspendLayout()
        Me.tlp_resultado.SuspendLayout()
        Me.gb_separar_paginas.SuspendLayout()
        Me.tlp_separar_paginas.SuspendLayout()
        Me.gb_opciones.SuspendLayout()
        Me.tlp_opciones.SuspendLayout()
        Me.gb_seleccionar_paginas.SuspendLayout()
        Me.tlp_seleccionar_paginas.SuspendLayout()
        Me.gb_repetir_paginas.SuspendLayout()
        Me.tlp_repetir_pag.SuspendLayout()
        CType(Me.dtg_archivos_a_obtener, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_dividir.SuspendLayout()
        Me.tlp_dividir_ficheros_cola.SuspendLayout()
        Me.gb_dividir_cola.SuspendLayout()
        Me.tlp_dividir_cola.SuspendLayout()
        Me.gb_selector.SuspendLayout()
        Me.tlp_botones_selector.SuspendLayout()
        Me.gb_cola_origen_destino.SuspendLayout()
        Me.tlp_cola_origen_destino.SuspendLayout()
        Me.pnl_select_fich_cola.SuspendLayout()
        Me.gb_dividir_ficheros.SuspendLayout()
        Me.tlp_dividir_archivo_pdf.SuspendLayout()
        Me.gb_carpeta_destino.SuspendLayout()
        Me.tlp_carpeta_destino.SuspendLayout()
        Me.gb_informacion.SuspendLayout()
        Me.tlp_informacion.SuspendLayout()
        Me.gb_fichero_dividir.SuspendLayout()
        Me.tlp_fichero_dividir.SuspendLayout()
        Me.tlp_total_paginas.SuspendLayout()
        Me.SuspendLayout()
        '
        'spc_dividirpdf
        '
        Me.spc_dividirpdf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_dividirpdf.Location = New System.Drawing.Point(0, 0)
        Me.spc_dividirpdf.Name = "spc_dividirpdf"
        '
        'spc_dividirpdf.Panel1
        '
        Me.spc_dividirpdf.Panel1.Controls.Add(Me.tlp_dividir)
        Me.spc_dividirpdf.Size = New System.Drawing.Size(1866, 923)
        Me.spc_dividirpdf.SplitterDistance = 1065
        Me.spc_dividirpdf.TabIndex = 0
        '
        'tlp_dividir
        '
        Me.tlp_dividir.ColumnCount = 6
        Me.tlp_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlp_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlp_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlp_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlp_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlp_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlp_dividir.Controls.Add(Me.gb_resultado, 0, 8)
        Me.tlp_dividir.Controls.Add(Me.gb_opciones, 0, 6)
        Me.tlp_dividir.Controls.Add(Me.dtg_archivos_a_obtener, 3, 8)
        Me.tlp_dividir.Controls.Add(Me.gb_dividir, 0, 0)
        Me.tlp_dividir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_dividir.Location = New System.Drawing.Point(0, 0)
        Me.tlp_dividir.Name = "tlp_dividir"
        Me.tlp_dividir.RowCount = 12
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_dividir.Size = New System.Drawing.Size(1065, 923)
        Me.tlp_dividir.TabIndex = 0
        '
        'gb_resultado
        '
        Me.tlp_dividir.SetColumnSpan(Me.gb_resultado, 3)
        Me.gb_resultado.Controls.Add(Me.tlp_resultado)
        Me.gb_resultado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_resultado.Location = New System.Drawing.Point(3, 611)
        Me.gb_resultado.Name = "gb_resultado"
        Me.tlp_dividir.SetRowSpan(Me.gb_resultado, 4)
        Me.gb_resultado.Size = New System.Drawing.Size(525, 309)
        Me.gb_resultado.TabIndex = 1
        Me.gb_resultado.TabStop = False
        Me.gb_resultado.Text = "Resultado"
        '
        'tlp_resultado
        '
        Me.tlp_resultado.ColumnCount = 1
        Me.tlp_resultado.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_resultado.Controls.Add(Me.lbx_resultado, 0, 1)
        Me.tlp_resultado.Controls.Add(Me.gb_separar_paginas, 0, 0)
        Me.tlp_resultado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_resultado.Location = New System.Drawing.Point(3, 16)
        Me.tlp_resultado.Name = "tlp_resultado"
        Me.tlp_resultado.RowCount = 2
        Me.tlp_resultado.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_resultado.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.tlp_resultado.Size = New System.Drawing.Size(519, 290)
        Me.tlp_resultado.TabIndex = 6
        '
        'lbx_resultado
        '
        Me.lbx_resultado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbx_resultado.FormattingEnabled = True
        Me.lbx_resultado.Location = New System.Drawing.Point(3, 75)
        Me.lbx_resultado.Name = "lbx_resultado"
        Me.lbx_resultado.Size = New System.Drawing.Size(513, 212)
        Me.lbx_resultado.TabIndex = 5
        '
        'gb_separar_paginas
        '
        Me.gb_separar_paginas.Controls.Add(Me.tlp_separar_paginas)
        Me.gb_separar_paginas.Location = New System.Drawing.Point(3, 3)
        Me.gb_separar_paginas.Name = "gb_separar_paginas"
        Me.gb_separar_paginas.Size = New System.Drawing.Size(504, 66)
        Me.gb_separar_paginas.TabIndex = 4
        Me.gb_separar_paginas.TabStop = False
        Me.gb_separar_paginas.Text = "Separar páginas PDF"
        '
        'tlp_separar_paginas
        '
        Me.tlp_separar_paginas.ColumnCount = 3
        Me.tlp_separar_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlp_separar_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tlp_separar_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlp_separar_paginas.Controls.Add(Me.bt_ejecutar_proceso, 2, 0)
        Me.tlp_separar_paginas.Controls.Add(Me.lb_nombre_nuevo, 0, 0)
        Me.tlp_separar_paginas.Controls.Add(Me.lb_separar_paginas, 0, 1)
        Me.tlp_separar_paginas.Controls.Add(Me.tb_nombre_nuevo, 1, 0)
        Me.tlp_separar_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_separar_paginas.Location = New System.Drawing.Point(3, 16)
        Me.tlp_separar_paginas.Name = "tlp_separar_paginas"
        Me.tlp_separar_paginas.RowCount = 2
        Me.tlp_separar_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_separar_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_separar_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_separar_paginas.Size = New System.Drawing.Size(498, 47)
        Me.tlp_separar_paginas.TabIndex = 12
        '
        'bt_ejecutar_proceso
        '
        Me.bt_ejecutar_proceso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_ejecutar_proceso.Location = New System.Drawing.Point(425, 3)
        Me.bt_ejecutar_proceso.Name = "bt_ejecutar_proceso"
        Me.tlp_separar_paginas.SetRowSpan(Me.bt_ejecutar_proceso, 2)
        Me.bt_ejecutar_proceso.Size = New System.Drawing.Size(70, 41)
        Me.bt_ejecutar_proceso.TabIndex = 11
        Me.bt_ejecutar_proceso.Text = "Ejecutar proceso"
        Me.bt_ejecutar_proceso.UseVisualStyleBackColor = True
        '
        'lb_nombre_nuevo
        '
        Me.lb_nombre_nuevo.AutoSize = True
        Me.lb_nombre_nuevo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_nombre_nuevo.Location = New System.Drawing.Point(3, 0)
        Me.lb_nombre_nuevo.Name = "lb_nombre_nuevo"
        Me.lb_nombre_nuevo.Size = New System.Drawing.Size(68, 23)
        Me.lb_nombre_nuevo.TabIndex = 7
        Me.lb_nombre_nuevo.Text = "Nombre"
        Me.lb_nombre_nuevo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb_separar_paginas
        '
        Me.lb_separar_paginas.AutoSize = True
        Me.tlp_separar_paginas.SetColumnSpan(Me.lb_separar_paginas, 2)
        Me.lb_separar_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_separar_paginas.Location = New System.Drawing.Point(3, 26)
        Me.lb_separar_paginas.Margin = New System.Windows.Forms.Padding(3)
        Me.lb_separar_paginas.Name = "lb_separar_paginas"
        Me.lb_separar_paginas.Size = New System.Drawing.Size(416, 18)
        Me.lb_separar_paginas.TabIndex = 10
        Me.lb_separar_paginas.Text = "Nombre de los ficheros PDF, se añadirá el número de página al final"
        Me.lb_separar_paginas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_nombre_nuevo
        '
        Me.tb_nombre_nuevo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_nombre_nuevo.Location = New System.Drawing.Point(77, 3)
        Me.tb_nombre_nuevo.Name = "tb_nombre_nuevo"
        Me.tb_nombre_nuevo.Size = New System.Drawing.Size(342, 20)
        Me.tb_nombre_nuevo.TabIndex = 6
        '
        'gb_opciones
        '
        Me.tlp_dividir.SetColumnSpan(Me.gb_opciones, 6)
        Me.gb_opciones.Controls.Add(Me.tlp_opciones)
        Me.gb_opciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_opciones.Location = New System.Drawing.Point(3, 459)
        Me.gb_opciones.Name = "gb_opciones"
        Me.tlp_dividir.SetRowSpan(Me.gb_opciones, 2)
        Me.gb_opciones.Size = New System.Drawing.Size(1059, 146)
        Me.gb_opciones.TabIndex = 6
        Me.gb_opciones.TabStop = False
        Me.gb_opciones.Text = "Opciones"
        '
        'tlp_opciones
        '
        Me.tlp_opciones.ColumnCount = 9
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlp_opciones.Controls.Add(Me.bt_archivo_miniaturas, 8, 1)
        Me.tlp_opciones.Controls.Add(Me.bt_miniaturas, 7, 1)
        Me.tlp_opciones.Controls.Add(Me.bt_preseleccionar, 6, 1)
        Me.tlp_opciones.Controls.Add(Me.Label3, 6, 0)
        Me.tlp_opciones.Controls.Add(Me.gb_seleccionar_paginas, 0, 0)
        Me.tlp_opciones.Controls.Add(Me.gb_repetir_paginas, 3, 0)
        Me.tlp_opciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_opciones.Location = New System.Drawing.Point(3, 16)
        Me.tlp_opciones.Name = "tlp_opciones"
        Me.tlp_opciones.RowCount = 2
        Me.tlp_opciones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_opciones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_opciones.Size = New System.Drawing.Size(1053, 127)
        Me.tlp_opciones.TabIndex = 8
        '
        'bt_archivo_miniaturas
        '
        Me.bt_archivo_miniaturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_archivo_miniaturas.Enabled = False
        Me.bt_archivo_miniaturas.Location = New System.Drawing.Point(939, 66)
        Me.bt_archivo_miniaturas.Name = "bt_archivo_miniaturas"
        Me.bt_archivo_miniaturas.Size = New System.Drawing.Size(111, 58)
        Me.bt_archivo_miniaturas.TabIndex = 10
        Me.bt_archivo_miniaturas.Text = "Archivo Miniaturas"
        Me.bt_archivo_miniaturas.UseVisualStyleBackColor = True
        '
        'bt_miniaturas
        '
        Me.bt_miniaturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_miniaturas.Enabled = False
        Me.bt_miniaturas.Location = New System.Drawing.Point(822, 66)
        Me.bt_miniaturas.Name = "bt_miniaturas"
        Me.bt_miniaturas.Size = New System.Drawing.Size(111, 58)
        Me.bt_miniaturas.TabIndex = 9
        Me.bt_miniaturas.Tag = "0"
        Me.bt_miniaturas.Text = "Miniaturas"
        Me.bt_miniaturas.UseVisualStyleBackColor = True
        '
        'bt_preseleccionar
        '
        Me.bt_preseleccionar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_preseleccionar.Enabled = False
        Me.bt_preseleccionar.Location = New System.Drawing.Point(705, 66)
        Me.bt_preseleccionar.Name = "bt_preseleccionar"
        Me.bt_preseleccionar.Size = New System.Drawing.Size(111, 58)
        Me.bt_preseleccionar.TabIndex = 8
        Me.bt_preseleccionar.Text = "Preseleccionar"
        Me.bt_preseleccionar.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.tlp_opciones.SetColumnSpan(Me.Label3, 3)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(705, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(345, 63)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'gb_seleccionar_paginas
        '
        Me.tlp_opciones.SetColumnSpan(Me.gb_seleccionar_paginas, 3)
        Me.gb_seleccionar_paginas.Controls.Add(Me.tlp_seleccionar_paginas)
        Me.gb_seleccionar_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_seleccionar_paginas.Location = New System.Drawing.Point(3, 3)
        Me.gb_seleccionar_paginas.Name = "gb_seleccionar_paginas"
        Me.tlp_opciones.SetRowSpan(Me.gb_seleccionar_paginas, 2)
        Me.gb_seleccionar_paginas.Size = New System.Drawing.Size(345, 121)
        Me.gb_seleccionar_paginas.TabIndex = 6
        Me.gb_seleccionar_paginas.TabStop = False
        Me.gb_seleccionar_paginas.Text = "Selecciona el criterio para dividir el archivo"
        '
        'tlp_seleccionar_paginas
        '
        Me.tlp_seleccionar_paginas.ColumnCount = 2
        Me.tlp_seleccionar_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_seleccionar_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_seleccionar_paginas.Controls.Add(Me.Label2, 0, 2)
        Me.tlp_seleccionar_paginas.Controls.Add(Me.tb_seleccionar_paginas, 0, 1)
        Me.tlp_seleccionar_paginas.Controls.Add(Me.rb_cada_x_hojas, 0, 0)
        Me.tlp_seleccionar_paginas.Controls.Add(Me.rb_seleccionar_paginas, 1, 0)
        Me.tlp_seleccionar_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_seleccionar_paginas.Location = New System.Drawing.Point(3, 16)
        Me.tlp_seleccionar_paginas.Name = "tlp_seleccionar_paginas"
        Me.tlp_seleccionar_paginas.RowCount = 3
        Me.tlp_seleccionar_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp_seleccionar_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp_seleccionar_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp_seleccionar_paginas.Size = New System.Drawing.Size(339, 102)
        Me.tlp_seleccionar_paginas.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.tlp_seleccionar_paginas.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(333, 34)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Esta seleccion excluye las páginas a repetir.  "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_seleccionar_paginas
        '
        Me.tlp_seleccionar_paginas.SetColumnSpan(Me.tb_seleccionar_paginas, 2)
        Me.tb_seleccionar_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_seleccionar_paginas.Location = New System.Drawing.Point(3, 37)
        Me.tb_seleccionar_paginas.Multiline = True
        Me.tb_seleccionar_paginas.Name = "tb_seleccionar_paginas"
        Me.tb_seleccionar_paginas.Size = New System.Drawing.Size(333, 28)
        Me.tb_seleccionar_paginas.TabIndex = 3
        Me.tb_seleccionar_paginas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rb_cada_x_hojas
        '
        Me.rb_cada_x_hojas.AutoSize = True
        Me.rb_cada_x_hojas.Location = New System.Drawing.Point(3, 3)
        Me.rb_cada_x_hojas.Name = "rb_cada_x_hojas"
        Me.rb_cada_x_hojas.Size = New System.Drawing.Size(88, 17)
        Me.rb_cada_x_hojas.TabIndex = 0
        Me.rb_cada_x_hojas.Text = "Cada X hojas"
        Me.rb_cada_x_hojas.UseVisualStyleBackColor = True
        '
        'rb_seleccionar_paginas
        '
        Me.rb_seleccionar_paginas.AutoSize = True
        Me.rb_seleccionar_paginas.Location = New System.Drawing.Point(172, 3)
        Me.rb_seleccionar_paginas.Name = "rb_seleccionar_paginas"
        Me.rb_seleccionar_paginas.Size = New System.Drawing.Size(121, 17)
        Me.rb_seleccionar_paginas.TabIndex = 1
        Me.rb_seleccionar_paginas.Text = "Seleccionar páginas"
        Me.rb_seleccionar_paginas.UseVisualStyleBackColor = True
        '
        'gb_repetir_paginas
        '
        Me.tlp_opciones.SetColumnSpan(Me.gb_repetir_paginas, 3)
        Me.gb_repetir_paginas.Controls.Add(Me.tlp_repetir_pag)
        Me.gb_repetir_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_repetir_paginas.Location = New System.Drawing.Point(354, 3)
        Me.gb_repetir_paginas.Name = "gb_repetir_paginas"
        Me.tlp_opciones.SetRowSpan(Me.gb_repetir_paginas, 2)
        Me.gb_repetir_paginas.Size = New System.Drawing.Size(345, 121)
        Me.gb_repetir_paginas.TabIndex = 7
        Me.gb_repetir_paginas.TabStop = False
        Me.gb_repetir_paginas.Text = "Repetir Páginas"
        '
        'tlp_repetir_pag
        '
        Me.tlp_repetir_pag.ColumnCount = 2
        Me.tlp_repetir_pag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_repetir_pag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_repetir_pag.Controls.Add(Me.ck_repetir_final, 0, 1)
        Me.tlp_repetir_pag.Controls.Add(Me.ck_repetir_inicio, 0, 0)
        Me.tlp_repetir_pag.Controls.Add(Me.tb_repetir_paginas_final, 1, 1)
        Me.tlp_repetir_pag.Controls.Add(Me.tb_repetir_paginas_inicio, 1, 0)
        Me.tlp_repetir_pag.Controls.Add(Me.Label1, 0, 2)
        Me.tlp_repetir_pag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_repetir_pag.Location = New System.Drawing.Point(3, 16)
        Me.tlp_repetir_pag.Name = "tlp_repetir_pag"
        Me.tlp_repetir_pag.RowCount = 3
        Me.tlp_repetir_pag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp_repetir_pag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp_repetir_pag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlp_repetir_pag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_repetir_pag.Size = New System.Drawing.Size(339, 102)
        Me.tlp_repetir_pag.TabIndex = 8
        '
        'ck_repetir_final
        '
        Me.ck_repetir_final.AutoSize = True
        Me.ck_repetir_final.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck_repetir_final.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ck_repetir_final.Location = New System.Drawing.Point(3, 37)
        Me.ck_repetir_final.Name = "ck_repetir_final"
        Me.ck_repetir_final.Size = New System.Drawing.Size(163, 28)
        Me.ck_repetir_final.TabIndex = 2
        Me.ck_repetir_final.Text = "Repetir al final"
        Me.ck_repetir_final.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck_repetir_final.UseVisualStyleBackColor = True
        '
        'ck_repetir_inicio
        '
        Me.ck_repetir_inicio.AutoSize = True
        Me.ck_repetir_inicio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck_repetir_inicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ck_repetir_inicio.Location = New System.Drawing.Point(3, 3)
        Me.ck_repetir_inicio.Name = "ck_repetir_inicio"
        Me.ck_repetir_inicio.Size = New System.Drawing.Size(163, 28)
        Me.ck_repetir_inicio.TabIndex = 2
        Me.ck_repetir_inicio.Text = "Repetir al inicio"
        Me.ck_repetir_inicio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck_repetir_inicio.UseVisualStyleBackColor = True
        '
        'tb_repetir_paginas_final
        '
        Me.tb_repetir_paginas_final.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_repetir_paginas_final.Location = New System.Drawing.Point(172, 37)
        Me.tb_repetir_paginas_final.Multiline = True
        Me.tb_repetir_paginas_final.Name = "tb_repetir_paginas_final"
        Me.tb_repetir_paginas_final.Size = New System.Drawing.Size(164, 28)
        Me.tb_repetir_paginas_final.TabIndex = 4
        Me.tb_repetir_paginas_final.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_repetir_paginas_inicio
        '
        Me.tb_repetir_paginas_inicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_repetir_paginas_inicio.Location = New System.Drawing.Point(172, 3)
        Me.tb_repetir_paginas_inicio.Multiline = True
        Me.tb_repetir_paginas_inicio.Name = "tb_repetir_paginas_inicio"
        Me.tb_repetir_paginas_inicio.Size = New System.Drawing.Size(164, 28)
        Me.tb_repetir_paginas_inicio.TabIndex = 2
        Me.tb_repetir_paginas_inicio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.tlp_repetir_pag.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(333, 34)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Estas páginas no se tendrán en cuenta para dividir el archivo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtg_archivos_a_obtener
        '
        Me.dtg_archivos_a_obtener.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtg_archivos_a_obtener.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Archivo, Me.Paginas, Me.total_paginas})
        Me.tlp_dividir.SetColumnSpan(Me.dtg_archivos_a_obtener, 3)
        Me.dtg_archivos_a_obtener.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtg_archivos_a_obtener.Location = New System.Drawing.Point(534, 611)
        Me.dtg_archivos_a_obtener.Name = "dtg_archivos_a_obtener"
        Me.tlp_dividir.SetRowSpan(Me.dtg_archivos_a_obtener, 4)
        Me.dtg_archivos_a_obtener.Size = New System.Drawing.Size(528, 309)
        Me.dtg_archivos_a_obtener.TabIndex = 8
        '
        'Archivo
        '
        Me.Archivo.Frozen = True
        Me.Archivo.HeaderText = "Archivos"
        Me.Archivo.Name = "Archivo"
        Me.Archivo.ReadOnly = True
        Me.Archivo.Width = 85
        '
        'Paginas
        '
        Me.Paginas.Frozen = True
        Me.Paginas.HeaderText = "Páginas"
        Me.Paginas.Name = "Paginas"
        Me.Paginas.ReadOnly = True
        Me.Paginas.Width = 275
        '
        'total_paginas
        '
        Me.total_paginas.Frozen = True
        Me.total_paginas.HeaderText = "Total Páginas"
        Me.total_paginas.Name = "total_paginas"
        Me.total_paginas.ReadOnly = True
        Me.total_paginas.Width = 85
        '
        'gb_dividir
        '
        Me.tlp_dividir.SetColumnSpan(Me.gb_dividir, 6)
        Me.gb_dividir.Controls.Add(Me.tlp_dividir_ficheros_cola)
        Me.gb_dividir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_dividir.Location = New System.Drawing.Point(3, 3)
        Me.gb_dividir.Name = "gb_dividir"
        Me.tlp_dividir.SetRowSpan(Me.gb_dividir, 6)
        Me.gb_dividir.Size = New System.Drawing.Size(1059, 450)
        Me.gb_dividir.TabIndex = 9
        Me.gb_dividir.TabStop = False
        Me.gb_dividir.Text = "Selecciona Origen del Fichero a Dividir"
        '
        'tlp_dividir_ficheros_cola
        '
        Me.tlp_dividir_ficheros_cola.ColumnCount = 2
        Me.tlp_dividir_ficheros_cola.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_dividir_ficheros_cola.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_dividir_ficheros_cola.Controls.Add(Me.gb_dividir_cola, 1, 1)
        Me.tlp_dividir_ficheros_cola.Controls.Add(Me.pnl_select_fich_cola, 0, 0)
        Me.tlp_dividir_ficheros_cola.Controls.Add(Me.gb_dividir_ficheros, 0, 1)
        Me.tlp_dividir_ficheros_cola.Controls.Add(Me.tlp_total_paginas, 1, 0)
        Me.tlp_dividir_ficheros_cola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_dividir_ficheros_cola.Location = New System.Drawing.Point(3, 16)
        Me.tlp_dividir_ficheros_cola.Name = "tlp_dividir_ficheros_cola"
        Me.tlp_dividir_ficheros_cola.RowCount = 2
        Me.tlp_dividir_ficheros_cola.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_dividir_ficheros_cola.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_dividir_ficheros_cola.Size = New System.Drawing.Size(1053, 431)
        Me.tlp_dividir_ficheros_cola.TabIndex = 0
        '
        'gb_dividir_cola
        '
        Me.gb_dividir_cola.Controls.Add(Me.tlp_dividir_cola)
        Me.gb_dividir_cola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_dividir_cola.Location = New System.Drawing.Point(529, 38)
        Me.gb_dividir_cola.Name = "gb_dividir_cola"
        Me.gb_dividir_cola.Size = New System.Drawing.Size(521, 390)
        Me.gb_dividir_cola.TabIndex = 2
        Me.gb_dividir_cola.TabStop = False
        Me.gb_dividir_cola.Text = "Dividir Cola Documentación"
        '
        'tlp_dividir_cola
        '
        Me.tlp_dividir_cola.ColumnCount = 2
        Me.tlp_dividir_cola.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_dividir_cola.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_dividir_cola.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_dividir_cola.Controls.Add(Me.gb_selector, 0, 0)
        Me.tlp_dividir_cola.Controls.Add(Me.gb_cola_origen_destino, 0, 1)
        Me.tlp_dividir_cola.Controls.Add(Me.lbx_cola_origen, 0, 2)
        Me.tlp_dividir_cola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_dividir_cola.Location = New System.Drawing.Point(3, 16)
        Me.tlp_dividir_cola.Name = "tlp_dividir_cola"
        Me.tlp_dividir_cola.RowCount = 3
        Me.tlp_dividir_cola.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_dividir_cola.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_dividir_cola.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_dividir_cola.Size = New System.Drawing.Size(515, 371)
        Me.tlp_dividir_cola.TabIndex = 0
        '
        'gb_selector
        '
        Me.tlp_dividir_cola.SetColumnSpan(Me.gb_selector, 2)
        Me.gb_selector.Controls.Add(Me.tlp_botones_selector)
        Me.gb_selector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_selector.Location = New System.Drawing.Point(3, 3)
        Me.gb_selector.Name = "gb_selector"
        Me.gb_selector.Size = New System.Drawing.Size(509, 86)
        Me.gb_selector.TabIndex = 0
        Me.gb_selector.TabStop = False
        Me.gb_selector.Text = "Selector de colas de documentación"
        '
        'tlp_botones_selector
        '
        Me.tlp_botones_selector.CausesValidation = False
        Me.tlp_botones_selector.ColumnCount = 5
        Me.tlp_botones_selector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_botones_selector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_botones_selector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_botones_selector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_botones_selector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_botones_selector.Controls.Add(Me.bt_delegacion, 4, 0)
        Me.tlp_botones_selector.Controls.Add(Me.bt_empleado, 3, 0)
        Me.tlp_botones_selector.Controls.Add(Me.bt_tipo_fichero, 2, 0)
        Me.tlp_botones_selector.Controls.Add(Me.bt_submodulo, 1, 0)
        Me.tlp_botones_selector.Controls.Add(Me.bt_modulo, 0, 0)
        Me.tlp_botones_selector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_botones_selector.Location = New System.Drawing.Point(3, 16)
        Me.tlp_botones_selector.Name = "tlp_botones_selector"
        Me.tlp_botones_selector.RowCount = 1
        Me.tlp_botones_selector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_botones_selector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.tlp_botones_selector.Size = New System.Drawing.Size(503, 67)
        Me.tlp_botones_selector.TabIndex = 0
        '
        'bt_delegacion
        '
        Me.bt_delegacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_delegacion.Location = New System.Drawing.Point(403, 3)
        Me.bt_delegacion.Name = "bt_delegacion"
        Me.bt_delegacion.Size = New System.Drawing.Size(97, 61)
        Me.bt_delegacion.TabIndex = 4
        Me.bt_delegacion.Text = "Delegación"
        Me.bt_delegacion.UseVisualStyleBackColor = True
        '
        'bt_empleado
        '
        Me.bt_empleado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_empleado.Location = New System.Drawing.Point(303, 3)
        Me.bt_empleado.Name = "bt_empleado"
        Me.bt_empleado.Size = New System.Drawing.Size(94, 61)
        Me.bt_empleado.TabIndex = 3
        Me.bt_empleado.Text = "Empleado"
        Me.bt_empleado.UseVisualStyleBackColor = True
        '
        'bt_tipo_fichero
        '
        Me.bt_tipo_fichero.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_tipo_fichero.Location = New System.Drawing.Point(203, 3)
        Me.bt_tipo_fichero.Name = "bt_tipo_fichero"
        Me.bt_tipo_fichero.Size = New System.Drawing.Size(94, 61)
        Me.bt_tipo_fichero.TabIndex = 2
        Me.bt_tipo_fichero.Text = "Tipos_fichero"
        Me.bt_tipo_fichero.UseVisualStyleBackColor = True
        '
        'bt_submodulo
        '
        Me.bt_submodulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_submodulo.Location = New System.Drawing.Point(103, 3)
        Me.bt_submodulo.Name = "bt_submodulo"
        Me.bt_submodulo.Size = New System.Drawing.Size(94, 61)
        Me.bt_submodulo.TabIndex = 1
        Me.bt_submodulo.Text = "Submódulos"
        Me.bt_submodulo.UseVisualStyleBackColor = True
        '
        'bt_modulo
        '
        Me.bt_modulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_modulo.Location = New System.Drawing.Point(3, 3)
        Me.bt_modulo.Name = "bt_modulo"
        Me.bt_modulo.Size = New System.Drawing.Size(94, 61)
        Me.bt_modulo.TabIndex = 0
        Me.bt_modulo.Text = "Módulos"
        Me.bt_modulo.UseVisualStyleBackColor = True
        '
        'gb_cola_origen_destino
        '
        Me.tlp_dividir_cola.SetColumnSpan(Me.gb_cola_origen_destino, 2)
        Me.gb_cola_origen_destino.Controls.Add(Me.tlp_cola_origen_destino)
        Me.gb_cola_origen_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_cola_origen_destino.Location = New System.Drawing.Point(3, 95)
        Me.gb_cola_origen_destino.Name = "gb_cola_origen_destino"
        Me.gb_cola_origen_destino.Size = New System.Drawing.Size(509, 86)
        Me.gb_cola_origen_destino.TabIndex = 1
        Me.gb_cola_origen_destino.TabStop = False
        Me.gb_cola_origen_destino.Text = "Selecciona origen y destino"
        '
        'tlp_cola_origen_destino
        '
        Me.tlp_cola_origen_destino.ColumnCount = 2
        Me.tlp_cola_origen_destino.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_cola_origen_destino.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_cola_origen_destino.Controls.Add(Me.cb_cola_origen, 0, 1)
        Me.tlp_cola_origen_destino.Controls.Add(Me.rb_cola_origen, 0, 0)
        Me.tlp_cola_origen_destino.Controls.Add(Me.rb_cola_destino, 1, 0)
        Me.tlp_cola_origen_destino.Controls.Add(Me.cb_cola_destino, 1, 1)
        Me.tlp_cola_origen_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_cola_origen_destino.Location = New System.Drawing.Point(3, 16)
        Me.tlp_cola_origen_destino.Name = "tlp_cola_origen_destino"
        Me.tlp_cola_origen_destino.RowCount = 2
        Me.tlp_cola_origen_destino.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_cola_origen_destino.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_cola_origen_destino.Size = New System.Drawing.Size(503, 67)
        Me.tlp_cola_origen_destino.TabIndex = 4
        '
        'cb_cola_origen
        '
        Me.cb_cola_origen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cb_cola_origen.FormattingEnabled = True
        Me.cb_cola_origen.Location = New System.Drawing.Point(3, 36)
        Me.cb_cola_origen.Name = "cb_cola_origen"
        Me.cb_cola_origen.Size = New System.Drawing.Size(245, 21)
        Me.cb_cola_origen.TabIndex = 2
        '
        'rb_cola_origen
        '
        Me.rb_cola_origen.AutoSize = True
        Me.rb_cola_origen.Checked = True
        Me.rb_cola_origen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rb_cola_origen.Location = New System.Drawing.Point(3, 3)
        Me.rb_cola_origen.Name = "rb_cola_origen"
        Me.rb_cola_origen.Size = New System.Drawing.Size(245, 27)
        Me.rb_cola_origen.TabIndex = 0
        Me.rb_cola_origen.TabStop = True
        Me.rb_cola_origen.Text = "Cola Origen"
        Me.rb_cola_origen.UseVisualStyleBackColor = True
        '
        'rb_cola_destino
        '
        Me.rb_cola_destino.AutoSize = True
        Me.rb_cola_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rb_cola_destino.Location = New System.Drawing.Point(254, 3)
        Me.rb_cola_destino.Name = "rb_cola_destino"
        Me.rb_cola_destino.Size = New System.Drawing.Size(246, 27)
        Me.rb_cola_destino.TabIndex = 1
        Me.rb_cola_destino.Text = "Cola Destino"
        Me.rb_cola_destino.UseVisualStyleBackColor = True
        '
        'cb_cola_destino
        '
        Me.cb_cola_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cb_cola_destino.FormattingEnabled = True
        Me.cb_cola_destino.Location = New System.Drawing.Point(254, 36)
        Me.cb_cola_destino.Name = "cb_cola_destino"
        Me.cb_cola_destino.Size = New System.Drawing.Size(246, 21)
        Me.cb_cola_destino.TabIndex = 3
        '
        'lbx_cola_origen
        '
        Me.tlp_dividir_cola.SetColumnSpan(Me.lbx_cola_origen, 2)
        Me.lbx_cola_origen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbx_cola_origen.FormattingEnabled = True
        Me.lbx_cola_origen.Location = New System.Drawing.Point(3, 187)
        Me.lbx_cola_origen.Name = "lbx_cola_origen"
        Me.lbx_cola_origen.Size = New System.Drawing.Size(509, 181)
        Me.lbx_cola_origen.TabIndex = 2
        '
        'pnl_select_fich_cola
        '
        Me.pnl_select_fich_cola.Controls.Add(Me.rb_coladoc)
        Me.pnl_select_fich_cola.Controls.Add(Me.rb_fichero)
        Me.pnl_select_fich_cola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_select_fich_cola.Location = New System.Drawing.Point(3, 3)
        Me.pnl_select_fich_cola.Name = "pnl_select_fich_cola"
        Me.pnl_select_fich_cola.Size = New System.Drawing.Size(520, 29)
        Me.pnl_select_fich_cola.TabIndex = 0
        '
        'rb_coladoc
        '
        Me.rb_coladoc.AutoSize = True
        Me.rb_coladoc.Enabled = False
        Me.rb_coladoc.Location = New System.Drawing.Point(159, 3)
        Me.rb_coladoc.Name = "rb_coladoc"
        Me.rb_coladoc.Size = New System.Drawing.Size(185, 17)
        Me.rb_coladoc.TabIndex = 1
        Me.rb_coladoc.Text = "Dividir desde cola de documentos"
        Me.rb_coladoc.UseVisualStyleBackColor = True
        '
        'rb_fichero
        '
        Me.rb_fichero.AutoSize = True
        Me.rb_fichero.Checked = True
        Me.rb_fichero.Location = New System.Drawing.Point(7, 3)
        Me.rb_fichero.Name = "rb_fichero"
        Me.rb_fichero.Size = New System.Drawing.Size(124, 17)
        Me.rb_fichero.TabIndex = 0
        Me.rb_fichero.TabStop = True
        Me.rb_fichero.Text = "Dividir desde Fichero"
        Me.rb_fichero.UseVisualStyleBackColor = True
        '
        'gb_dividir_ficheros
        '
        Me.gb_dividir_ficheros.Controls.Add(Me.tlp_dividir_archivo_pdf)
        Me.gb_dividir_ficheros.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_dividir_ficheros.Location = New System.Drawing.Point(3, 38)
        Me.gb_dividir_ficheros.Name = "gb_dividir_ficheros"
        Me.gb_dividir_ficheros.Size = New System.Drawing.Size(520, 390)
        Me.gb_dividir_ficheros.TabIndex = 1
        Me.gb_dividir_ficheros.TabStop = False
        Me.gb_dividir_ficheros.Text = "Dividir Ficheros pdf"
        '
        'tlp_dividir_archivo_pdf
        '
        Me.tlp_dividir_archivo_pdf.ColumnCount = 1
        Me.tlp_dividir_archivo_pdf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_dividir_archivo_pdf.Controls.Add(Me.gb_carpeta_destino, 0, 2)
        Me.tlp_dividir_archivo_pdf.Controls.Add(Me.gb_informacion, 0, 1)
        Me.tlp_dividir_archivo_pdf.Controls.Add(Me.gb_fichero_dividir, 0, 0)
        Me.tlp_dividir_archivo_pdf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_dividir_archivo_pdf.Location = New System.Drawing.Point(3, 16)
        Me.tlp_dividir_archivo_pdf.Name = "tlp_dividir_archivo_pdf"
        Me.tlp_dividir_archivo_pdf.RowCount = 4
        Me.tlp_dividir_archivo_pdf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_dividir_archivo_pdf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlp_dividir_archivo_pdf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_dividir_archivo_pdf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_dividir_archivo_pdf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_dividir_archivo_pdf.Size = New System.Drawing.Size(514, 371)
        Me.tlp_dividir_archivo_pdf.TabIndex = 0
        '
        'gb_carpeta_destino
        '
        Me.gb_carpeta_destino.Controls.Add(Me.tlp_carpeta_destino)
        Me.gb_carpeta_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_carpeta_destino.Location = New System.Drawing.Point(3, 225)
        Me.gb_carpeta_destino.Name = "gb_carpeta_destino"
        Me.gb_carpeta_destino.Size = New System.Drawing.Size(508, 68)
        Me.gb_carpeta_destino.TabIndex = 3
        Me.gb_carpeta_destino.TabStop = False
        Me.gb_carpeta_destino.Text = "Carpeta de destino de los ficheros PDF que se crearán de cada página"
        '
        'tlp_carpeta_destino
        '
        Me.tlp_carpeta_destino.ColumnCount = 2
        Me.tlp_carpeta_destino.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_carpeta_destino.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlp_carpeta_destino.Controls.Add(Me.tb_carpeta_destino, 0, 0)
        Me.tlp_carpeta_destino.Controls.Add(Me.bt_carpeta_destino, 1, 0)
        Me.tlp_carpeta_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_carpeta_destino.Location = New System.Drawing.Point(3, 16)
        Me.tlp_carpeta_destino.Name = "tlp_carpeta_destino"
        Me.tlp_carpeta_destino.RowCount = 2
        Me.tlp_carpeta_destino.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_carpeta_destino.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_carpeta_destino.Size = New System.Drawing.Size(502, 49)
        Me.tlp_carpeta_destino.TabIndex = 4
        '
        'tb_carpeta_destino
        '
        Me.tb_carpeta_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_carpeta_destino.Location = New System.Drawing.Point(3, 3)
        Me.tb_carpeta_destino.Name = "tb_carpeta_destino"
        Me.tb_carpeta_destino.Size = New System.Drawing.Size(456, 20)
        Me.tb_carpeta_destino.TabIndex = 2
        '
        'bt_carpeta_destino
        '
        Me.bt_carpeta_destino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_carpeta_destino.Location = New System.Drawing.Point(465, 3)
        Me.bt_carpeta_destino.Name = "bt_carpeta_destino"
        Me.bt_carpeta_destino.Size = New System.Drawing.Size(34, 18)
        Me.bt_carpeta_destino.TabIndex = 3
        Me.bt_carpeta_destino.Text = "..."
        Me.bt_carpeta_destino.UseVisualStyleBackColor = True
        '
        'gb_informacion
        '
        Me.gb_informacion.Controls.Add(Me.tlp_informacion)
        Me.gb_informacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_informacion.Location = New System.Drawing.Point(3, 77)
        Me.gb_informacion.Name = "gb_informacion"
        Me.gb_informacion.Size = New System.Drawing.Size(508, 142)
        Me.gb_informacion.TabIndex = 2
        Me.gb_informacion.TabStop = False
        Me.gb_informacion.Text = "Información de los ficheros PDF que se crearán"
        '
        'tlp_informacion
        '
        Me.tlp_informacion.ColumnCount = 4
        Me.tlp_informacion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlp_informacion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_informacion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlp_informacion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlp_informacion.Controls.Add(Me.lb_titulo, 0, 0)
        Me.tlp_informacion.Controls.Add(Me.tb_titulo, 1, 0)
        Me.tlp_informacion.Controls.Add(Me.tb_asunto, 1, 1)
        Me.tlp_informacion.Controls.Add(Me.tb_palabra_clave, 1, 2)
        Me.tlp_informacion.Controls.Add(Me.lb_informacion, 1, 3)
        Me.tlp_informacion.Controls.Add(Me.tb_autor, 3, 2)
        Me.tlp_informacion.Controls.Add(Me.lb_asunto, 0, 1)
        Me.tlp_informacion.Controls.Add(Me.lb_palabra_clave, 0, 2)
        Me.tlp_informacion.Controls.Add(Me.lb_autor, 2, 2)
        Me.tlp_informacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_informacion.Location = New System.Drawing.Point(3, 16)
        Me.tlp_informacion.Name = "tlp_informacion"
        Me.tlp_informacion.RowCount = 4
        Me.tlp_informacion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_informacion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_informacion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_informacion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_informacion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_informacion.Size = New System.Drawing.Size(502, 123)
        Me.tlp_informacion.TabIndex = 10
        '
        'lb_titulo
        '
        Me.lb_titulo.AutoSize = True
        Me.lb_titulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_titulo.Location = New System.Drawing.Point(3, 0)
        Me.lb_titulo.Name = "lb_titulo"
        Me.lb_titulo.Size = New System.Drawing.Size(44, 30)
        Me.lb_titulo.TabIndex = 5
        Me.lb_titulo.Text = "Título"
        Me.lb_titulo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_titulo
        '
        Me.tlp_informacion.SetColumnSpan(Me.tb_titulo, 3)
        Me.tb_titulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_titulo.Location = New System.Drawing.Point(53, 3)
        Me.tb_titulo.Name = "tb_titulo"
        Me.tb_titulo.Size = New System.Drawing.Size(446, 20)
        Me.tb_titulo.TabIndex = 1
        '
        'tb_asunto
        '
        Me.tlp_informacion.SetColumnSpan(Me.tb_asunto, 3)
        Me.tb_asunto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_asunto.Location = New System.Drawing.Point(53, 33)
        Me.tb_asunto.Name = "tb_asunto"
        Me.tb_asunto.Size = New System.Drawing.Size(446, 20)
        Me.tb_asunto.TabIndex = 2
        '
        'tb_palabra_clave
        '
        Me.tb_palabra_clave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_palabra_clave.Location = New System.Drawing.Point(53, 63)
        Me.tb_palabra_clave.Name = "tb_palabra_clave"
        Me.tb_palabra_clave.Size = New System.Drawing.Size(245, 20)
        Me.tb_palabra_clave.TabIndex = 3
        '
        'lb_informacion
        '
        Me.lb_informacion.AutoSize = True
        Me.tlp_informacion.SetColumnSpan(Me.lb_informacion, 3)
        Me.lb_informacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_informacion.Location = New System.Drawing.Point(53, 90)
        Me.lb_informacion.Name = "lb_informacion"
        Me.lb_informacion.Size = New System.Drawing.Size(446, 33)
        Me.lb_informacion.TabIndex = 9
        Me.lb_informacion.Text = "Estos metadatos se añadirán a los ficheros PDF resultantes de cada página del fic" & _
    "hero PDF origen"
        '
        'tb_autor
        '
        Me.tb_autor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_autor.Location = New System.Drawing.Point(354, 63)
        Me.tb_autor.Name = "tb_autor"
        Me.tb_autor.Size = New System.Drawing.Size(145, 20)
        Me.tb_autor.TabIndex = 4
        '
        'lb_asunto
        '
        Me.lb_asunto.AutoSize = True
        Me.lb_asunto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_asunto.Location = New System.Drawing.Point(3, 30)
        Me.lb_asunto.Name = "lb_asunto"
        Me.lb_asunto.Size = New System.Drawing.Size(44, 30)
        Me.lb_asunto.TabIndex = 6
        Me.lb_asunto.Text = "Asunto"
        Me.lb_asunto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb_palabra_clave
        '
        Me.lb_palabra_clave.AutoSize = True
        Me.lb_palabra_clave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_palabra_clave.Location = New System.Drawing.Point(3, 60)
        Me.lb_palabra_clave.Name = "lb_palabra_clave"
        Me.lb_palabra_clave.Size = New System.Drawing.Size(44, 30)
        Me.lb_palabra_clave.TabIndex = 7
        Me.lb_palabra_clave.Text = "Palabras clave"
        Me.lb_palabra_clave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb_autor
        '
        Me.lb_autor.AutoSize = True
        Me.lb_autor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_autor.Location = New System.Drawing.Point(304, 60)
        Me.lb_autor.Name = "lb_autor"
        Me.lb_autor.Size = New System.Drawing.Size(44, 30)
        Me.lb_autor.TabIndex = 8
        Me.lb_autor.Text = "Autor"
        Me.lb_autor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb_fichero_dividir
        '
        Me.gb_fichero_dividir.Controls.Add(Me.tlp_fichero_dividir)
        Me.gb_fichero_dividir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_fichero_dividir.Location = New System.Drawing.Point(3, 3)
        Me.gb_fichero_dividir.Name = "gb_fichero_dividir"
        Me.gb_fichero_dividir.Size = New System.Drawing.Size(508, 68)
        Me.gb_fichero_dividir.TabIndex = 1
        Me.gb_fichero_dividir.TabStop = False
        Me.gb_fichero_dividir.Text = "Fichero Pdf a dividir"
        '
        'tlp_fichero_dividir
        '
        Me.tlp_fichero_dividir.ColumnCount = 3
        Me.tlp_fichero_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_fichero_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_fichero_dividir.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.tlp_fichero_dividir.Controls.Add(Me.bt_fichereo_origen, 2, 0)
        Me.tlp_fichero_dividir.Controls.Add(Me.tb_fichero_origen, 0, 0)
        Me.tlp_fichero_dividir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_fichero_dividir.Location = New System.Drawing.Point(3, 16)
        Me.tlp_fichero_dividir.Name = "tlp_fichero_dividir"
        Me.tlp_fichero_dividir.RowCount = 2
        Me.tlp_fichero_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_fichero_dividir.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_fichero_dividir.Size = New System.Drawing.Size(502, 49)
        Me.tlp_fichero_dividir.TabIndex = 2
        '
        'bt_fichereo_origen
        '
        Me.bt_fichereo_origen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_fichereo_origen.Location = New System.Drawing.Point(463, 3)
        Me.bt_fichereo_origen.Name = "bt_fichereo_origen"
        Me.bt_fichereo_origen.Size = New System.Drawing.Size(36, 18)
        Me.bt_fichereo_origen.TabIndex = 1
        Me.bt_fichereo_origen.Text = "..."
        Me.bt_fichereo_origen.UseVisualStyleBackColor = True
        '
        'tb_fichero_origen
        '
        Me.tlp_fichero_dividir.SetColumnSpan(Me.tb_fichero_origen, 2)
        Me.tb_fichero_origen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_fichero_origen.Location = New System.Drawing.Point(3, 3)
        Me.tb_fichero_origen.Name = "tb_fichero_origen"
        Me.tb_fichero_origen.Size = New System.Drawing.Size(454, 20)
        Me.tb_fichero_origen.TabIndex = 0
        Me.tb_fichero_origen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tlp_total_paginas
        '
        Me.tlp_total_paginas.ColumnCount = 2
        Me.tlp_total_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.0!))
        Me.tlp_total_paginas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlp_total_paginas.Controls.Add(Me.tb_total_paginas, 1, 0)
        Me.tlp_total_paginas.Controls.Add(Me.lb_total_paginas, 0, 0)
        Me.tlp_total_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_total_paginas.Location = New System.Drawing.Point(529, 3)
        Me.tlp_total_paginas.Name = "tlp_total_paginas"
        Me.tlp_total_paginas.RowCount = 1
        Me.tlp_total_paginas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_total_paginas.Size = New System.Drawing.Size(521, 29)
        Me.tlp_total_paginas.TabIndex = 3
        '
        'tb_total_paginas
        '
        Me.tb_total_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_total_paginas.Enabled = False
        Me.tb_total_paginas.Location = New System.Drawing.Point(445, 3)
        Me.tb_total_paginas.Name = "tb_total_paginas"
        Me.tb_total_paginas.Size = New System.Drawing.Size(73, 20)
        Me.tb_total_paginas.TabIndex = 3
        '
        'lb_total_paginas
        '
        Me.lb_total_paginas.AutoSize = True
        Me.lb_total_paginas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_total_paginas.Location = New System.Drawing.Point(3, 0)
        Me.lb_total_paginas.Name = "lb_total_paginas"
        Me.lb_total_paginas.Size = New System.Drawing.Size(436, 29)
        Me.lb_total_paginas.TabIndex = 2
        Me.lb_total_paginas.Text = "Total Páginas"
        Me.lb_total_paginas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DividirPdf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1866, 923)
        Me.Controls.Add(Me.spc_dividirpdf)
        Me.Name = "DividirPdf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DividirPdf"
        Me.spc_dividirpdf.Panel1.ResumeLayout(False)
        CType(Me.spc_dividirpdf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_dividirpdf.ResumeLayout(False)
        Me.tlp_dividir.ResumeLayout(False)
        Me.gb_resultado.ResumeLayout(False)
        Me.tlp_resultado.ResumeLayout(False)
        Me.gb_separar_paginas.ResumeLayout(False)
        Me.tlp_separar_paginas.ResumeLayout(False)
        Me.tlp_separar_paginas.PerformLayout()
        Me.gb_opciones.ResumeLayout(False)
        Me.tlp_opciones.ResumeLayout(False)
        Me.tlp_opciones.PerformLayout()
        Me.gb_seleccionar_paginas.ResumeLayout(False)
        Me.tlp_seleccionar_paginas.ResumeLayout(False)
        Me.tlp_seleccionar_paginas.PerformLayout()
        Me.gb_repetir_paginas.ResumeLayout(False)
        Me.tlp_repetir_pag.ResumeLayout(False)
        Me.tlp_repetir_pag.PerformLayout()
        CType(Me.dtg_archivos_a_obtener, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_dividir.ResumeLayout(False)
        Me.tlp_dividir_ficheros_cola.ResumeLayout(False)
        Me.gb_dividir_cola.ResumeLayout(False)
        Me.tlp_dividir_cola.ResumeLayout(False)
        Me.gb_selector.ResumeLayout(False)
        Me.tlp_botones_selector.ResumeLayout(False)
        Me.gb_cola_origen_destino.ResumeLayout(False)
        Me.tlp_cola_origen_destino.ResumeLayout(False)
        Me.tlp_cola_origen_destino.PerformLayout()
        Me.pnl_select_fich_cola.ResumeLayout(False)
        Me.pnl_select_fich_cola.PerformLayout()
        Me.gb_dividir_ficheros.ResumeLayout(False)
        Me.tlp_dividir_archivo_pdf.ResumeLayout(False)
        Me.gb_carpeta_destino.ResumeLayout(False)
        Me.tlp_carpeta_destino.ResumeLayout(False)
        Me.tlp_carpeta_destino.PerformLayout()
        Me.gb_informacion.ResumeLayout(False)
        Me.tlp_informacion.ResumeLayout(False)
        Me.tlp_informacion.PerformLayout()
        Me.gb_fichero_dividir.ResumeLayout(False)
        Me.tlp_fichero_dividir.ResumeLayout(False)
        Me.tlp_fichero_dividir.PerformLayout()
        Me.tlp_total_paginas.ResumeLayout(False)
        Me.tlp_total_paginas.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents spc_dividirpdf As SplitContainer
    Friend WithEvents tlp_dividir As TableLayoutPanel
    Friend WithEvents gb_resultado As GroupBox
    Friend WithEvents tlp_resultado As TableLayoutPanel
    Friend WithEvents lbx_resultado As ListBox
    Friend WithEvents rb_seleccionar_paginas As RadioButton
    Friend WithEvents gb_opciones As GroupBox
    Friend WithEvents tlp_opciones As TableLayoutPanel
    Friend WithEvents gb_seleccionar_paginas As GroupBox
    Friend WithEvents rb_cada_x_hojas As RadioButton
    Friend WithEvents gb_repetir_paginas As GroupBox
    Friend WithEvents tlp_repetir_pag As TableLayoutPanel
    Friend WithEvents tb_repetir_paginas_inicio As TextBox
    Friend WithEvents tlp_seleccionar_paginas As TableLayoutPanel
    Friend WithEvents tb_seleccionar_paginas As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents dtg_archivos_a_obtener As DataGridView
    Friend WithEvents Archivo As DataGridViewTextBoxColumn
    Friend WithEvents Paginas As DataGridViewTextBoxColumn
    Friend WithEvents total_paginas As DataGridViewTextBoxColumn
    Friend WithEvents bt_preseleccionar As Button
    Friend WithEvents gb_dividir As GroupBox
    Friend WithEvents tlp_dividir_ficheros_cola As TableLayoutPanel
    Friend WithEvents pnl_select_fich_cola As Panel
    Friend WithEvents gb_dividir_ficheros As GroupBox
    Friend WithEvents tlp_dividir_archivo_pdf As TableLayoutPanel
    Friend WithEvents gb_separar_paginas As GroupBox
    Friend WithEvents tlp_separar_paginas As TableLayoutPanel
    Friend WithEvents bt_ejecutar_proceso As Button
    Friend WithEvents lb_nombre_nuevo As Label
    Friend WithEvents lb_separar_paginas As Label
    Friend WithEvents tb_nombre_nuevo As TextBox
    Friend WithEvents gb_carpeta_destino As GroupBox
    Friend WithEvents tlp_carpeta_destino As TableLayoutPanel
    Friend WithEvents tb_carpeta_destino As TextBox
    Friend WithEvents bt_carpeta_destino As Button
    Friend WithEvents gb_informacion As GroupBox
    Friend WithEvents tlp_informacion As TableLayoutPanel
    Friend WithEvents lb_titulo As Label
    Friend WithEvents tb_titulo As TextBox
    Friend WithEvents tb_asunto As TextBox
    Friend WithEvents tb_palabra_clave As TextBox
    Friend WithEvents lb_informacion As Label
    Friend WithEvents tb_autor As TextBox
    Friend WithEvents lb_asunto As Label
    Friend WithEvents lb_palabra_clave As Label
    Friend WithEvents lb_autor As Label
    Friend WithEvents gb_fichero_dividir As GroupBox
    Friend WithEvents tlp_fichero_dividir As TableLayoutPanel
    Friend WithEvents bt_fichereo_origen As Button
    Friend WithEvents tb_fichero_origen As TextBox
    Friend WithEvents lb_total_paginas As Label
    Friend WithEvents tb_total_paginas As TextBox
    Friend WithEvents rb_coladoc As RadioButton
    Friend WithEvents rb_fichero As RadioButton
    Friend WithEvents tb_repetir_paginas_final As TextBox
    Friend WithEvents ck_repetir_final As CheckBox
    Friend WithEvents ck_repetir_inicio As CheckBox
    Friend WithEvents bt_miniaturas As Button
    Friend WithEvents bt_archivo_miniaturas As Button
    Friend WithEvents gb_dividir_cola As GroupBox
    Friend WithEvents tlp_dividir_cola As TableLayoutPanel
    Friend WithEvents gb_selector As GroupBox
    Friend WithEvents gb_cola_origen_destino As GroupBox
    Friend WithEvents tlp_cola_origen_destino As TableLayoutPanel
    Friend WithEvents cb_cola_origen As ComboBox
    Friend WithEvents rb_cola_origen As RadioButton
    Friend WithEvents rb_cola_destino As RadioButton
    Friend WithEvents cb_cola_destino As ComboBox
    Friend WithEvents tlp_botones_selector As TableLayoutPanel
    Friend WithEvents bt_delegacion As Button
    Friend WithEvents bt_empleado As Button
    Friend WithEvents bt_tipo_fichero As Button
    Friend WithEvents bt_submodulo As Button
    Friend WithEvents bt_modulo As Button
    Friend WithEvents lbx_cola_origen As ListBox
    Friend WithEvents tlp_total_paginas As TableLayoutPanel
End Class
End Namespace
