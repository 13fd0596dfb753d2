' A Windows Forms window, split over partial class files, that lays out a three-column upload
' screen: selector groups on the left, file actions in the middle and a viewer panel on the right.
' On Load it reads the employee's name and delegation from the database for the title bar. It then
' adds the employee, delegation, module and action groups, and starts a background worker that
' loads employees and wires their autocomplete once the controls exist. Module buttons come from a
' query and are laid out four per row. On close it stamps the exit time of the access record,
' clears the saved drive and folder settings and ends the UI thread.
Imports MySqlConnector
Namespace GestorDocumental
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    Public Shared oFullName As String
    ''' <summary>
    ''' Employee code used as cod_empleado in the Load queries and handed to Empleado, so it must be
    ''' set before the form loads.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' Key of the gstpr_acceso row whose fecha_salida is written when the form closes.
    ''' </summary>
    Public id_acceso As Integer
    Public _permisos As ArrayList
    Public _permisos_cptcn As ArrayList
    Public _ruta As String = ""
    Public delegacion_auth_id As String = ""
    Public cuenta As Integer = 0
    ''' <summary>
    ''' Replaced from the worker thread in DoWork with the list returned by Empleado.getEmpleados.
    ''' </summary>
    Public todosEmpleados As List(Of String)
    Public todos_datos As List(Of String)
    Public cadena_busqueda As String = ""

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Gestor_Documental))
        Me.tlp_gestor_documental = New System.Windows.Forms.TableLayoutPanel()
        Me.pnl_visor = New System.Windows.Forms.Panel()
        Me.tlp_modulos = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_archivos = New System.Windows.Forms.TableLayoutPanel()
        Me.tc_subir_documentacion = New System.Windows.Forms.TabControl()
        Me.tp_subir_documentacion = New System.Windows.Forms.TabPage()
        Me.tp_dividir_pdf = New System.Windows.Forms.TabPage()
        Me.Cargar_empleados_worker = New System.ComponentModel.BackgroundWorker()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tlp_gestor_documental.SuspendLayout()
        Me.tc_subir_documentacion.SuspendLayout()
        Me.tp_subir_documentacion.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlp_gestor_documental
        '
        Me.tlp_gestor_documental.CausesValidation = False
        Me.tlp_gestor_documental.ColumnCount = 3
        Me.tlp_gestor_documental.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_gestor_documental.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlp_gestor_documental.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlp_gestor_documental.Controls.Add(Me.pnl_visor, 2, 0)
        Me.tlp_gestor_documental.Controls.Add(Me.tlp_modulos, 0, 0)
        Me.tlp_gestor_documental.Controls.Add(Me.tlp_archivos, 1, 0)
        Me.tlp_gestor_documental.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_gestor_documental.Location = New System.Drawing.Point(3, 3)
        Me.tlp_gestor_documental.Name = "tlp_gestor_documental"
        Me.tlp_gestor_documental.RowCount = 1
        Me.tlp_gestor_documental.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_gestor_documental.Size = New System.Drawing.Size(1410, 573)
        Me.tlp_gestor_documental.TabIndex = 0
        '
        'pnl_visor
        '
        Me.pnl_visor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_visor.Location = New System.Drawing.Point(778, 3)
        Me.pnl_visor.Name = "pnl_visor"
        Me.pnl_visor.Size = New System.Drawing.Size(629, 567)
        Me.pnl_visor.TabIndex = 2
        '
        'tlp_modulos
        '
        Me.tlp_modulos.ColumnCount = 1
        Me.tlp_modulos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_modulos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_modulos.Location = New System.Drawing.Point(3, 3)
        Me.tlp_modulos.Name = "tlp_modulos"
        Me.tlp_modulos.RowCount = 5
        Me.tlp_modulos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlp_modulos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.0!))
        Me.tlp_modulos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.0!))
        Me.tlp_modulos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.0!))
        Me.tlp_modulos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 26.0!))
        Me.tlp_modulos.Size = New System.Drawing.Size(346, 567)
        Me.tlp_modulos.TabIndex = 3
        '
        'tlp_archivos
        '
        Me.tlp_archivos.ColumnCount = 1
        Me.tlp_archivos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_archivos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_archivos.Location = New System.Drawing.Point(355, 3)
        Me.tlp_archivos.Name = "tlp_archivos"
        Me.tlp_archivos.RowCount = 4
        Me.tlp_archivos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.0!))
        Me.tlp_archivos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 38.0!))
        Me.tlp_archivos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.5!))
        Me.tlp_archivos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.5!))
        Me.tlp_archivos.Size = New System.Drawing.Size(417, 567)
        Me.tlp_archivos.TabIndex = 4
        '
        'tc_subir_documentacion
        '
        Me.tc_subir_documentacion.Controls.Add(Me.tp_subir_documentacion)
        Me.tc_subir_documentacion.Controls.Add(Me.tp_dividir_pdf)
        Me.tc_subir_documentacion.Controls.Add(Me.TabPage1)
        Me.tc_subir_documentacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc_subir_documentacion.Location = New System.Drawing.Point(0, 0)
        Me.tc_subir_documentacion.Name = "tc_subir_documentacion"
        Me.tc_subir_documentacion.SelectedIndex = 0
        Me.tc_subir_documentacion.Size = New System.Drawing.Size(1424, 605)
        Me.tc_subir_documentacion.TabIndex = 1
        '
        'tp_subir_documentacion
        '
        Me.tp_subir_documentacion.Controls.Add(Me.tlp_gestor_documental)
        Me.tp_subir_documentacion.Location = New System.Drawing.Point(4, 22)
        Me.tp_subir_documentacion.Name = "tp_subir_documentacion"
        Me.tp_subir_documentacion.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_subir_documentacion.Size = New System.Drawing.Size(1416, 579)
        Me.tp_subir_documentacion.TabIndex = 0
        Me.tp_subir_documentacion.Text = "Subir Documentación"
        Me.tp_subir_documentacion.UseVisualStyleBackColor = True
        '
        'tp_dividir_pdf
        '
        Me.tp_dividir_pdf.Location = New System.Drawing.Point(4, 22)
        Me.tp_dividir_pdf.Name = "tp_dividir_pdf"
        Me.tp_dividir_pdf.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_dividir_pdf.Size = New System.Drawing.Size(1416, 579)
        Me.tp_dividir_pdf.TabIndex = 1
        Me.tp_dividir_pdf.Text = "Dividir Archivo Pdf"
        Me.tp_dividir_pdf.UseVisualStyleBackColor = True
        '
        'Cargar_empleados_worker
        '
        '
        'DirectoryEntry1
        '
        Me.DirectoryEntry1.Path = "WinNT://EXCHANGE/CN=srv01,OU=EXCHDAG1,OU=Exchange Administrative Group (FYDIBOHF2" &
    "3SPDLT),CN=Servers,CN=MAILSRV01,CN=Microsoft Exchange,CN=Services,CN=Configurat" &
    "ion,DC=EMPRESA,DC=EXAMPLE"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1416, 579)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(149, 34)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(222, 20)
        Me.TextBox1.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(34, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Gestor_Documental
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1424, 605)
        Me.Controls.Add(Me.tc_subir_documentacion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Gestor_Documental"
        Me.Text = "Gestor_Documental"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tlp_gestor_documental.ResumeLayout(False)
        Me.tc_subir_documentacion.ResumeLayout(False)
        Me.tp_subir_documentacion.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlp_gestor_documental As TableLayoutPanel
    Friend WithEvents tc_subir_documentacion As TabControl
    Friend WithEvents tp_subir_documentacion As TabPage
    Friend WithEvents pnl_visor As Panel
    Friend WithEvents tp_dividir_pdf As TabPage
    ''' <summary>
    ''' WithEvents is what lets the Handles clause on the DoWork method bind to this worker.
    ''' </summary>
    Friend WithEvents Cargar_empleados_worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tlp_modulos As TableLayoutPanel
    Friend WithEvents tlp_archivos As TableLayoutPanel
    Friend WithEvents DirectoryEntry1 As System.DirectoryServices.DirectoryEntry
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button

    Private Function Crear_directorio(ruta As String) As String
        ' Backslashes are swapped for the platform separator before checking and creating, and
        ' CreateDirectory also creates any missing parent folders.
        If Not System.IO.Directory.Exists(ruta.Replace("\", System.IO.Path.DirectorySeparatorChar)) Then
            System.IO.Directory.CreateDirectory(ruta.Replace("\", System.IO.Path.DirectorySeparatorChar))
        End If
        ' A backslash is always appended, so the input "C:\Gestor_Documental\" comes back with two
        ' trailing backslashes; the Load call discards the result.
        Return ruta & "\"
    End Function

    ''' <summary>
    ''' The delegation is chosen in order: the employee's home delegation, then the open management
    ''' assignment (f_fin null), then the delegation of the contribution account on the contract
    ''' with the latest f_alta.
    ''' </summary>
    Private Sub Gestor_Documental_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Obtener delegacion
        delegacion_auth_id = consulta_string("WITH d as (SELECT d.id_delegacion, d.delegacion FROM delegaciones as d), 
cc as (SELECT hc.cod_empleado, ccc.id_delegacion FROM historico_contratos as hc LEFT JOIN centros_cotizacion as cc on cc.id_centro_cotizacion=hc.id_centro_cotizacion LEFT JOIN cuentas_cotizacion as ccc on ccc.id_cuenta_cotizacion=cc.id_cuenta_cotizacion WHERE hc.f_alta = (SELECT MAX(hc2.f_alta) As fecha FROM historico_contratos AS hc2 WHERE hc2.cod_empleado = hc.cod_empleado))
SELECT e.cod_empleado, IFNULL(d_dom.delegacion, IFNULL(d_g.delegacion, d_cc.delegacion)) as delegacion FROM empleados as e
LEFT JOIN cc ON cc.cod_empleado=e.cod_empleado 
LEFT JOIN empleados_dlg_gestion AS g ON g.id_empleado=e.cod_empleado AND g.f_fin IS NULL 
LEFT JOIN d as d_dom on d_dom.delegacion=e.delegacion_domicilio 
LEFT JOIN d as d_g on d_g.id_delegacion=g.id_delegacion 
LEFT JOIN d as d_cc on d_cc.id_delegacion=cc.id_delegacion 
WHERE e.cod_empleado = '" & MySqlHelper.EscapeString(_auth_id) & "'", "delegacion")

        ' The code is escaped for the SQL text but shown unescaped in the title.
        Me.Text = " Gestor Documental " & consulta_string("SELECT UCASE(nombre_completo) as nombre_completo FROM empleados WHERE cod_empleado = '" & MySqlHelper.EscapeString(_auth_id) & "'", "nombre_completo") & " (" & _auth_id & "). Delegación de " & delegacion_auth_id

        'Empleado
        Dim grupo_empleados As GroupBox = Gb_empleados("gb_empleados", "Seleccionar empleado")
        ' Row 0 takes 15% of the left column, and the group must be in place before the worker's
        ' UI callback searches tlp_modulos for "gb_empleados".
        Me.tlp_modulos.Controls.Add(grupo_empleados, 0, 0)
        ' DoWork runs on a thread-pool thread while the rest of Load carries on; it hooks the
        ' autocomplete to the txt_nombre and lbx_nombre of the group just added.
        Me.Cargar_empleados_worker.RunWorkerAsync()

        'Delegaciones
        Dim grupo_delegaciones As GroupBox = Gb_delegaciones("gb_delegaciones", "Seleccionar delegación")
        Me.tlp_modulos.Controls.Add(grupo_delegaciones, 0, 1)

        'Modulos, submodulos y tipos_ficheros
        Me.mi_delegacion()
        Dim consulta As String = "SELECT * FROM modulos"
        ' The name "modulos" makes each button also get the Seleccionar_modulos handler; the group
        ' fills row 2, which has 32% of the height.
        Dim gb_modulos As GroupBox = Modulo_submodulo_tipofichero(consulta, "modulos", "id_modulo", "modulo")
        Me.tlp_modulos.Controls.Add(gb_modulos, 0, 2)

        'Acciones Subir
        Dim grupo_botones_origen As GroupBox = Gb_botones_origen("gb_botones_origen", "Acciones")
        ' Row 0 of the middle column, 7% of its height.
        Me.tlp_archivos.Controls.Add(grupo_botones_origen, 0, 0)

        ' Runs on every load, but only creates the folder when it is missing.
        Crear_directorio("C:\Gestor_Documental\")
    End Sub
    Private Sub Cargar_empleados_worker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Cargar_empleados_worker.DoWork
        ' The worker builds Empleado from the current list and then overwrites the field with what
        ' getEmpleados returns.
        Dim empleados As New Empleado(_auth_id, Me.todosEmpleados)
        Me.todosEmpleados = empleados.getEmpleados

        ' The controls are looked up and hooked on the UI thread, once Load has finished adding
        ' them. When no control with the searched name is found, the handlers attach to these new
        ' controls, which are never added to the form.
        Me.BeginInvoke(New MethodInvoker(Sub()
            Dim grupo_empleados As New GroupBox
            Dim txt_empleado As New TextBox
            Dim lbx_empleados As New ListBox
            ' If several groups share the name, the loop keeps the last match.
            For Each ctrl As Control In Me.ObtenerControles(Of GroupBox)(tlp_modulos)
                If ctrl.Name = "gb_empleados" Then grupo_empleados = ctrl
            Next
            For Each ctrl As Control In Me.ObtenerControles(Of TextBox)(grupo_empleados)
                If ctrl.Name = "txt_nombre" Then txt_empleado = ctrl
            Next
            For Each ctrl As Control In Me.ObtenerControles(Of ListBox)(grupo_empleados)
                If ctrl.Name = "lbx_nombre" Then lbx_empleados = ctrl
            Next

            ' The handlers belong to the empleados instance, so that instance stays reachable for
            ' as long as the textbox does.
            AddHandler txt_empleado.TextChanged, AddressOf empleados.tb_TextChanged
            AddHandler txt_empleado.Click, AddressOf empleados.input_Click
            AddHandler lbx_empleados.KeyUp, AddressOf empleados.lista_autocomplete_KeyUp
        End Sub))

    End Sub
    Private Sub Gestor_Documental_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Dim conexion_bd As New Conexion
        ' A fresh Conexion is opened only if it is not already open, used for one update and then
        ' closed.
        If Not conexion_bd.isOpen Then
            conexion_bd.abrirConexion()
        End If
        ' id_acceso is an Integer, so plain concatenation yields a numeric literal.
        Dim sUpdate As String = "UPDATE gstpr_acceso SET fecha_salida= Now() WHERE id_acceso = " & Me.id_acceso
        conexion_bd.manipuladorDatos(sUpdate)
        conexion_bd.cerrarConexion()

        ' Each pair is cleared and saved, then Reload rereads the stored values, so later reads
        ' see the cleared state.
        My.Settings.ChkUnidad = Nothing
        My.Settings.StrUnidad = Nothing
        My.Settings.Save()
        My.Settings.Reload()
        My.Settings.ChkCarpeta = Nothing
        My.Settings.StrCarpeta = Nothing
        My.Settings.Save()
        My.Settings.Reload()

        ' Ends the message loop of the current thread, which closes every other form running on
        ' it.
        Application.ExitThread()

    End Sub

    'Función para obtener modulos, submodulos y tipos de ficheros
    Public Function Modulo_submodulo_tipofichero(consulta As String, nombre As String, campo_id As String, campo_nombre As String) As GroupBox
        'Ejecutar consulta y obtener Datatable
        Dim datatable_botones As DataTable = consulta_datatable(consulta)

        'Creo el groupbox
        Dim gb_botones As New GroupBox() With {
        .Name = nombre,
        .Text = nombre,
        .Dock = DockStyle.Fill
        }
        'Hago la tipografía en negrita
        gb_botones.Font = New Font(gb_botones.Font, FontStyle.Bold)

        'Creo Tabla
        Dim tabla_botones As New TableLayoutPanel
        tabla_botones.AutoScroll = True
        tabla_botones.Name = "tlp_" & nombre

        'creo las filas y columnas
        tabla_botones.ColumnCount = 4       '4 columnas
        ' This is a ceiling division: 10 rows give 10 Mod 4 = 2, so 10 \ 4 + 1 = 3 table rows; 8
        ' rows give 2; an empty result gives 0.
        tabla_botones.RowCount = If(datatable_botones.Rows.Count Mod 4 <> 0, datatable_botones.Rows.Count \ 4 + 1, datatable_botones.Rows.Count \ 4)

        'Creo las columnas
        Dim columnas As Integer = 0
        Dim filas As Integer = 0

        For columnas = 0 To tabla_botones.ColumnCount - 1
            ' Percent styles are relative, so four values of 0.25 still split the width equally.
            tabla_botones.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, CSng(1 / tabla_botones.ColumnCount)))
        Next

        For filas = 0 To tabla_botones.RowCount - 1
            ' With 3 rows each gets 1/3; with zero rows the loop does not run.
            tabla_botones.RowStyles.Add(New RowStyle(SizeType.Percent, CSng(1 / tabla_botones.RowCount)))
        Next
        tabla_botones.Dock = DockStyle.Fill

        columnas = 0
        filas = 0

        For Each Registro In datatable_botones.Rows
            'Crea el boton
            Dim boton As Button = Crear_cuadro_herramienta(5, Registro(campo_id), Registro(campo_nombre), 0, 1)
            boton.Dock = DockStyle.Fill
            ' Every button gets Seleccionar_boton first, then at most one type-specific handler,
            ' and Click raises them in that order.
            AddHandler boton.Click, AddressOf Seleccionar_boton

            ' Any other name leaves the button with only the generic handler.
            Select Case nombre
                Case "modulos"
                    AddHandler boton.Click, AddressOf Seleccionar_modulos
                Case "submodulos"
                    AddHandler boton.Click, AddressOf Seleccionar_submodulos
                Case "tipos_ficheros"
                    AddHandler boton.Click, AddressOf Seleccionar_tipos_ficheros
            End Select

            ' A separate ToolTip is created for each button.
            Dim toolTip_nombre As New ToolTip
            toolTip_nombre.SetToolTip(boton, Registro(campo_nombre))

            tabla_botones.Controls.Add(boton, columnas, filas)

            ' Positions wrap after column 3, so the fifth record goes to column 0, row 1.
            If columnas >= 3 Then
                columnas = 0
                filas += 1
            Else
                columnas += 1
            End If

        Next

        gb_botones.Controls.Add(tabla_botones)

        ' The group holds only tabla_botones here, so this sets its font back to regular while the
        ' group caption stays bold; child controls that set no font of their own inherit it.
        For Each ctrl As Control In gb_botones.Controls
            ctrl.Font = New Font(gb_botones.Font, FontStyle.Regular)
        Next

        ' Assigning to the function name sets the value returned.
        Modulo_submodulo_tipofichero = gb_botones
    End Function
End Class
End Namespace
