' Drives the cascading document-classification picker of this form. Clicking a module button lists
' its submodules, clicking a submodule lists its file types, and clicking a file type builds the
' required-fields panel and the multiple-file grid in tlp_archivos. Seleccionar_boton keeps at
' most one selected button per group through Tag and colour, and each level's handler reads that
' Tag to decide whether to rebuild the level below or only clear it. Lower levels are found by
' GroupBox name and discarded whenever a higher level changes, so no stale selection survives.
' Field buttons then copy the value of their input control into the grid column named after the
' field.
Imports MySqlConnector

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for a module button. The button's Name is converted to the module id, so a
    ''' non-numeric Name makes CType throw. It first removes the submodule and file-type groups and
    ''' both file-side panels. Only when the button is now selected does it list that module's
    ''' submodules in row 3 of tlp_modulos.
    ''' </summary>
    Public Sub Seleccionar_modulos(sender As Object, e As EventArgs)
        Dim boton As Button = CType(sender, Button)
        Dim id_modulo As Integer = CType(boton.Name, Integer)
        ' The id has already passed through an Integer conversion, so only digits reach this SQL
        ' text.
        Dim consulta As String = "SELECT * FROM submodulos WHERE id_modulo = " & id_modulo
        For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If controlDesinstanciado.Name = "submodulos" Or controlDesinstanciado.Name = "tipos_ficheros" Then
                tlp_modulos.Controls.Remove(controlDesinstanciado)
            End If
        Next
        For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
            If controlDesinstanciado.Name = "gb_campo_requerido" Or controlDesinstanciado.Name = "gb_dtg_multiple" Then
                tlp_archivos.Controls.Remove(controlDesinstanciado)
            End If
        Next
        ' Tag 1 is the selected state set by Seleccionar_boton. With Tag 0 the method only clears,
        ' leaving nothing below the module row.
        If boton.Tag = 1 Then
            Dim grupo As GroupBox = Modulo_submodulo_tipofichero(consulta, "submodulos", "id_submodulo", "submodulo")
            tlp_modulos.Controls.Add(grupo, 0, 3)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern one level down, with the Name holding the submodule id. Only the file-type
    ''' group and the file-side panels are removed, so the submodule list itself stays. The file
    ''' types go into row 4.
    ''' </summary>
    Public Sub Seleccionar_submodulos(sender As Object, e As EventArgs)
        Dim boton As Button = CType(sender, Button)
        Dim id_submodulo As Integer = CType(boton.Name, Integer)
        Dim consulta As String = "SELECT * FROM tipos_ficheros WHERE id_submodulo = " & id_submodulo
        For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If controlDesinstanciado.Name = "tipos_ficheros" Then
                tlp_modulos.Controls.Remove(controlDesinstanciado)
            End If
        Next
        For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
            If controlDesinstanciado.Name = "gb_campo_requerido" Or controlDesinstanciado.Name = "gb_dtg_multiple" Then
                tlp_archivos.Controls.Remove(controlDesinstanciado)
            End If
        Next
        If boton.Tag = 1 Then
            Dim grupo As GroupBox = Modulo_submodulo_tipofichero(consulta, "tipos_ficheros", "id_tipo_fichero", "tipo_fichero")
            tlp_modulos.Controls.Add(grupo, 0, 4)
        End If
    End Sub

    ''' <summary>
    ''' Handler for a file-type button. It always clears the file-side panels first. When the button
    ''' is selected, it rebuilds them from the file type's required-field configuration.
    ''' </summary>
    Public Sub Seleccionar_tipos_ficheros(sender As Object, e As EventArgs)
        Dim boton As Button = CType(sender, Button)
        Dim id_tipo_ficheros As Integer = CType(boton.Name, Integer)
        For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
            If controlDesinstanciado.Name = "gb_campo_requerido" Or controlDesinstanciado.Name = "gb_dtg_multiple" Then
                tlp_archivos.Controls.Remove(controlDesinstanciado)
            End If
        Next
        If boton.Tag = 1 Then
            Dim consulta As String = consulta_campos_requeridos(id_tipo_ficheros)
            Dim elementos_campos_requeridos As DataTable = consulta_datatable(consulta)
            ' With no configuration rows the user is warned and nothing is rebuilt, so both
            ' file-side panels stay removed.
            If elementos_campos_requeridos.Rows.Count = 0 Then
                MsgBox("No hay configuración para la opcion seleccionada")
                Return
            End If
            Dim groupbox_campos_requeridos As GroupBox = Campos_requeridos(elementos_campos_requeridos)
            ' The required fields sit in row 3 and the upload grid group in row 2 of tlp_archivos.
            tlp_archivos.Controls.Add(groupbox_campos_requeridos, 0, 3)

            Dim groupbox_dtg_multiples As GroupBox = Gb_dtg_multiple("gb_dtg_multiple", "Configuracion de archivos para subir al servidor de documentos")
            tlp_archivos.Controls.Add(groupbox_dtg_multiples, 0, 2)

            ' This new panel is only a fallback. The loop replaces it with the last panel named
            ' "tlp_multiples" inside the grid group. If none exists, the grid is added to this
            ' detached panel and never appears.
            Dim tablelayoutpanel_dtg_multiple_control As New TableLayoutPanel
            For Each controlDesinstanciado As Control In ObtenerControles(Of TableLayoutPanel)(groupbox_dtg_multiples)
                If controlDesinstanciado.Name = "tlp_multiples" Then
                    tablelayoutpanel_dtg_multiple_control = CType(controlDesinstanciado, TableLayoutPanel)
                End If
            Next

            ' Cell (0,1) is where the grid lives. Clearing any occupant first leaves that cell to
            ' the fresh grid from llenar_dtg_multiple(0).
            If Not IsNothing(tablelayoutpanel_dtg_multiple_control.GetControlFromPosition(0, 1)) Then
                tablelayoutpanel_dtg_multiple_control.Controls.Remove(tablelayoutpanel_dtg_multiple_control.GetControlFromPosition(0, 1))
            End If
            Dim dtg_multiple As DataGridView = llenar_dtg_multiple(0)
            tablelayoutpanel_dtg_multiple_control.Controls.Add(dtg_multiple, 0, 1)
            ' The grid spans both columns of the panel's second row.
            tablelayoutpanel_dtg_multiple_control.SetColumnSpan(dtg_multiple, 2)
        End If
    End Sub

    ''' <summary>
    ''' Makes a group of sibling buttons behave like a single-choice toggle. Tag 1 plus a pale green
    ''' colour marks the chosen button.
    ''' </summary>
    Private Sub Seleccionar_boton(sender As Button, e As EventArgs)
        Dim cliked_button As Button = sender
        ' Tag is read before the loop because the loop resets every sibling, sender included, to
        ' 0.
        Dim is_enable As Integer = CType(cliked_button.Tag, Integer)
        For Each elemento As System.Windows.Forms.Control In sender.Parent.Controls
            If TypeOf elemento Is Button Then
                cliked_button = CType(elemento, Button)
                cliked_button.BackColor = SystemColors.Control
                cliked_button.Tag = 0
            End If
        Next
        ' A button that was not selected becomes the only selected one. Clicking the selected
        ' button again leaves the whole group unselected.
        If is_enable <> 1 Then
            sender.BackColor = Color.PaleGreen
            sender.Tag = 1
        Else
            ' After the loop cliked_button refers to the last sibling Button, not necessarily
            ' sender. All siblings share one parent, so Parent.Parent is still the group whose
            ' name tells which level was deselected.
            Select Case cliked_button.Parent.Parent.Name
                Case "modulos"
                    ' Deselecting a module removes both lower levels.
                    For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
                        If controlDesinstanciado.Name = "submodulos" Or controlDesinstanciado.Name = "tipos_ficheros" Then
                            tlp_modulos.Controls.Remove(controlDesinstanciado)
                        End If
                    Next
                Case "submodulos"
                    For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
                        If controlDesinstanciado.Name = "tipos_ficheros" Then
                            tlp_modulos.Controls.Remove(controlDesinstanciado)
                        End If
                    Next
                ' Deselecting a file type removes the group named "tipos_ficheros" from
                ' tlp_modulos, as in the submodule case.
                Case "tipos_ficheros"
                    For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
                        If controlDesinstanciado.Name = "tipos_ficheros" Then
                            tlp_modulos.Controls.Remove(controlDesinstanciado)
                        End If
                    Next
            End Select
            ' Any deselection also drops the required-fields and grid panels, since they depend on
            ' a full selection.
            For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
                If controlDesinstanciado.Name = "gb_campo_requerido" Or controlDesinstanciado.Name = "gb_dtg_multiple" Then
                    tlp_archivos.Controls.Remove(controlDesinstanciado)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the required-fields group as a four-column grid. Row 0 holds the path box (spanning
    ''' three columns) and the add-document button. Rows 1 to n hold one field each: a button in
    ''' column 0 and its input control from column 1. The last row holds the hidden list box. For 3
    ''' configuration rows, RowCount is 5: fields go in rows 1–3 and the list box in row 4.
    ''' </summary>
    Public Function Campos_requeridos(elementos_campos_requeridos As DataTable) As GroupBox
        Dim nombre As String = "gb_campo_requerido"
        Dim gb_campo_requerido As New GroupBox With {.Name = nombre, .Text = "Campos requeridos", .Dock = DockStyle.Fill}
        gb_campo_requerido.Font = New Font(gb_campo_requerido.Font, FontStyle.Bold)
        Dim tlp_gb_campo_requerido As New TableLayoutPanel With {
            .AutoScroll = True,
            .Name = "tlp_" & nombre
            }
        tlp_gb_campo_requerido.ColumnCount = 4
        tlp_gb_campo_requerido.RowCount = elementos_campos_requeridos.Rows.Count + 2
        For i = 0 To tlp_gb_campo_requerido.ColumnCount - 1
            ' Each column gets 1/4 = 0.25 percent. Percent styles are relative, so the four
            ' columns share the width equally.
            tlp_gb_campo_requerido.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 1 / tlp_gb_campo_requerido.ColumnCount))
        Next
        For j = 0 To tlp_gb_campo_requerido.RowCount - 1
            ' Every row is a fixed 30 pixels, and AutoScroll lets long field lists scroll.
            tlp_gb_campo_requerido.RowStyles.Add(New RowStyle(SizeType.Absolute, 30))
        Next

        tlp_gb_campo_requerido.Dock = DockStyle.Fill
        Dim fila As Integer = 1
        ' id_ruta is overwritten for each row, so the path shown comes from the last configuration
        ' row.
        Dim id_ruta As String = "" 'ubicamos el valor
        For Each registro_campo_requerido As Object In elementos_campos_requeridos.Rows
            Dim bt_nombre_campo As Button 'creamos al boton que corresponde con el nombre del campo requerido
            ' The button's Name is cod_campo, which traspasar_datos_a_dtg_multiple uses as the
            ' grid column name. Its caption falls back to cod_campo when nombre_button is NULL.
            bt_nombre_campo = Crear_cuadro_herramienta(5, CType(registro_campo_requerido("cod_campo"), String), IIf(IsDBNull(registro_campo_requerido("nombre_button")), registro_campo_requerido("cod_campo"), registro_campo_requerido("nombre_button")), 0, 1)
            bt_nombre_campo.Dock = DockStyle.Fill
            tlp_gb_campo_requerido.Controls.Add(bt_nombre_campo, 0, fila) 'lo agregamos al table layout panel de campos requeridos
            ' MouseUp is used rather than Click so that right-clicks also reach the handler, which
            ' uses them to toggle a mark.
            AddHandler bt_nombre_campo.MouseUp, AddressOf traspasar_datos_a_dtg_multiple
            id_ruta = registro_campo_requerido("id_ruta")

            '------------------------------------------------------------------------------------------------
            Dim tabla_campo_requerido, nombre_campo_requerido As String, tipo_campo_requerido As Integer
            Dim campo_visible_tabla_campo_requerido As String
            Dim setcolumnspan_campo_requerido, is_enable As Integer
            Dim consulta_campo_requerido As String
            Dim tb_campo_requerido As Object 'creamos al cuadro de texto
            ' "#" and -1 stand for a NULL column in the configuration row, and "#" in consulta
            ' means no query is configured. A NULL setcolumnspan or is_enable counts as 1.
            tabla_campo_requerido = IIf(IsDBNull(registro_campo_requerido("tabla_origen_campo")), "#", registro_campo_requerido("tabla_origen_campo"))
            nombre_campo_requerido = IIf(IsDBNull(registro_campo_requerido("campo_id_tabla")), "#", registro_campo_requerido("campo_id_tabla"))
            campo_visible_tabla_campo_requerido = IIf(IsDBNull(registro_campo_requerido("campo_visible_tabla")), "#", registro_campo_requerido("campo_visible_tabla"))
            tipo_campo_requerido = IIf(IsDBNull(registro_campo_requerido("tipo_campo")), -1, registro_campo_requerido("tipo_campo"))
            setcolumnspan_campo_requerido = IIf(IsDBNull(registro_campo_requerido("setcolumnspan")), 1, registro_campo_requerido("setcolumnspan"))
            is_enable = IIf(IsDBNull(registro_campo_requerido("is_enable")), 1, registro_campo_requerido("is_enable"))
            consulta_campo_requerido = IIf(IsDBNull(registro_campo_requerido("consulta")), "#", registro_campo_requerido("consulta"))
            tb_campo_requerido = Cuadro_herramientas(tabla_campo_requerido, nombre_campo_requerido, campo_visible_tabla_campo_requerido, tipo_campo_requerido, is_enable)
            tb_campo_requerido.Dock = DockStyle.Fill
            ' The input goes in the column right after its button. traspasar_datos_a_dtg_multiple
            ' depends on that adjacency to find it.
            tlp_gb_campo_requerido.Controls.Add(tb_campo_requerido, 1, fila) 'lo agregamos al table layout panel de campos requeridos
            tlp_gb_campo_requerido.SetColumnSpan(tb_campo_requerido, setcolumnspan_campo_requerido)
            ' Type 2 fields with a configured id column get autocomplete. A type-2 input is
            ' expected to be a TextBox, since it is assigned to one below.
            If tipo_campo_requerido = 2 And nombre_campo_requerido <> "#" Then
                If nombre_campo_requerido = "cod_empleado" Then
                    todos_datos = todosEmpleados
                Else
                    If consulta_campo_requerido = "#" Then
                        ' Without a configured query, one is built from the configuration columns.
                        ' For example, table t, id column a and visible column b give "SELECT a as
                        ' id, b as cod FROM t".
                        consulta_campo_requerido = "SELECT " & nombre_campo_requerido & " as id, " & campo_visible_tabla_campo_requerido & " as cod FROM " & tabla_campo_requerido
                    End If
                    todos_datos = consulta_lista_string(consulta_campo_requerido)
                End If
                Dim cuadro_texto As TextBox = tb_campo_requerido
                ' Each text box gets its own Empleado holding the list current at that moment, so
                ' later fields do not change its suggestions.
                Dim lista_autocomplete As New Empleado(_auth_id, todos_datos)
                AddHandler cuadro_texto.TextChanged, AddressOf lista_autocomplete.tb_TextChanged
                AddHandler cuadro_texto.Click, AddressOf lista_autocomplete.input_Click
            End If
            '----------------------------------------------------------------------------------------------------
            fila += 1
        Next

        gb_campo_requerido.Controls.Add(tlp_gb_campo_requerido)
        Dim lbx_nombre As New ListBox
        lbx_nombre.Name = "lbx_nombre"
        lbx_nombre.Visible = False
        lbx_nombre.Dock = DockStyle.Fill
        Dim nuevo_empleado As New Empleado(_auth_id, todos_datos)
        AddHandler lbx_nombre.KeyUp, AddressOf nuevo_empleado.lista_autocomplete_KeyUp
        ' The list box goes in the last row, RowCount - 1, under the input columns.
        tlp_gb_campo_requerido.Controls.Add(lbx_nombre, 1, tlp_gb_campo_requerido.RowCount - 1)
        tlp_gb_campo_requerido.SetColumnSpan(lbx_nombre, 3)

        Dim bt_añadir_administrativo As Button = Crear_cuadro_herramienta(5, "bt_añadir_documento", "añadir documento", 0, 1)
        bt_añadir_administrativo.Dock = DockStyle.Fill
        tlp_gb_campo_requerido.Controls.Add(bt_añadir_administrativo, 3, 0)
        AddHandler bt_añadir_administrativo.Click, AddressOf Ubicar_documento_individual_definitivo

        Dim tb_ruta As TextBox = Crear_cuadro_herramienta(2, "tb_ruta", "", 0, 0) 'cremos al cuadro de texto de la ruta
        tb_ruta.Dock = DockStyle.Fill
        ' The path text is looked up once, when the group is built.
        tb_ruta.Text = consulta_string("SELECT ruta FROM rutas WHERE id_ruta = " & id_ruta, "ruta") 'consultamos la ruta de la BBDD
        tlp_gb_campo_requerido.Controls.Add(tb_ruta, 0, 0)
        tlp_gb_campo_requerido.SetColumnSpan(tb_ruta, 3)
        ' Only the table panel is a direct child. Giving it a regular font lets its children
        ' inherit it, while the group caption stays bold.
        For Each elemento As Control In gb_campo_requerido.Controls
            elemento.Font = New Font(gb_campo_requerido.Font, FontStyle.Regular)
        Next
        Return gb_campo_requerido
    End Function

    ''' <summary>
    ''' MouseUp handler of the field buttons. A right click toggles the button's mark (Tag and
    ''' colour). Any other button copies the field's current value into the upload grid.
    ''' </summary>
    Public Sub traspasar_datos_a_dtg_multiple(sender As Button, e As MouseEventArgs)
        Dim boton_clicado As Button = sender
        Dim is_enable As String = CType(boton_clicado.Tag, String)
        If e.Button = MouseButtons.Right Then
            ' Tag is read as a string and compared with the numbers 0 and 1. Any other Tag value
            ' leaves the button unchanged.
            If is_enable = 0 Then
                boton_clicado.Tag = 1
                boton_clicado.BackColor = Color.PaleGreen
            ElseIf is_enable = 1 Then
                boton_clicado.Tag = 0
                boton_clicado.BackColor = SystemColors.Control
            End If
        Else
            ' Each lookup starts from a detached new control, which remains in use if the named
            ' control is not found.
            Dim grupo As New GroupBox
            For Each controlDesinstanciado As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
                If controlDesinstanciado.Name = "gb_dtg_multiple" Then
                    grupo = CType(controlDesinstanciado, GroupBox)
                    Exit For
                End If
            Next

            Dim dtg_multiple As New DataGridView
            For Each controlDesinstanciado As Control In ObtenerControles(Of DataGridView)(grupo)
                If controlDesinstanciado.Name = "dtg_multiple" Then
                    dtg_multiple = CType(controlDesinstanciado, DataGridView)
                    Exit For
                End If
            Next

            Dim tlp_gb_campo_requerido As New TableLayoutPanel
            For Each controlDesinstanciado As Control In ObtenerControles(Of TableLayoutPanel)(tlp_archivos)
                If controlDesinstanciado.Name = "tlp_gb_campo_requerido" Then
                    tlp_gb_campo_requerido = CType(controlDesinstanciado, TableLayoutPanel)
                    Exit For
                End If
            Next

            ' The button Name is the field code, so the grid must have a column with exactly that
            ' name.
            Dim columna_a_añadir As String = boton_clicado.Name
            Dim control_a_analizar As Object
            Dim fila As Integer
            Dim columna As Integer
            fila = tlp_gb_campo_requerido.GetPositionFromControl(boton_clicado).Row
            columna = tlp_gb_campo_requerido.GetPositionFromControl(boton_clicado).Column
            ' The input is the control one column to the right of the button in the same row.
            control_a_analizar = tlp_gb_campo_requerido.GetControlFromPosition(columna + 1, fila)
            Dim dato As String = dato_campo_requerido(control_a_analizar)

            ' "-1" from dato_campo_requerido means the text box's own text is used instead. If the
            ' control is not a TextBox, the empty new one stays and an empty string is written.
            If dato <> "-1" Then
                ' With exactly one selected row, only the row holding the current cell is updated.
                ' With none or several selected, every row gets the value. A grid of 3 rows with 2
                ' selected therefore has all 3 filled.
                If dtg_multiple.SelectedRows.Count = 1 Then
                    Dim fila_seleccionada As Integer = dtg_multiple.CurrentCell.RowIndex
                    dtg_multiple.Rows(fila_seleccionada).Cells(columna_a_añadir).Value = dato
                Else
                    For i = 0 To dtg_multiple.Rows.Count - 1
                        dtg_multiple.Rows(i).Cells(columna_a_añadir).Value = dato
                    Next
                End If
            Else
                Dim cuadro_texto As New TextBox
                If TypeOf control_a_analizar Is TextBox Then cuadro_texto = CType(control_a_analizar, TextBox)
                If dtg_multiple.SelectedRows.Count = 1 Then
                    Dim fila_seleccionada As Integer = dtg_multiple.CurrentCell.RowIndex
                    dtg_multiple.Rows(fila_seleccionada).Cells(columna_a_añadir).Value = cuadro_texto.Text
                Else
                    For i = 0 To dtg_multiple.Rows.Count - 1
                        dtg_multiple.Rows(i).Cells(columna_a_añadir).Value = cuadro_texto.Text
                    Next
                End If
            End If
        End If
    End Sub
End Class
End Namespace
