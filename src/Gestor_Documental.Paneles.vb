' Builds the group boxes that fill the document manager's working area, and the click handlers
' that swap them in. Each Abrir_ handler disposes whatever sits in cell (0,1) of tlp_archivos and
' places a newly built group box there, so one working panel shows at a time. The list builders
' read colas_seleccionadas, where a value of -1 marks an unused key, turn the other entries into
' SQL filters and fill a ListBox whose selection goes to LstCola_SelectedIndexChanged.
' Gb_botones_origen wires the buttons that call these handlers, and Gb_dtg_multiple provides the
' panel whose grid Abrir_gb_ver_doc_archivados refills.
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports OpenPop
Imports OpenPop.Pop3
Imports OpenPop.Mime
Imports System.Net.Mail
Imports PdfSharp.Pdf.IO
Imports System.Runtime.CompilerServices

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

#Region "Gb dinamicos"
    ''' <summary>
    ''' Returns a group box listing the queue entries that match every key chosen in
    ''' colas_seleccionadas. The entries are neither deleted nor handled yet.
    ''' </summary>
    Public Function Gb_opencola(ByVal nombre As String, ByVal txt_gb As String) As GroupBox
        Dim gb As New GroupBox With {
            .Name = nombre,
            .Text = txt_gb,
            .Dock = DockStyle.Fill
        }
        gb.Font = New Font(gb.Font, FontStyle.Bold) ' Cambiar a negrita
        Dim tlp As TableLayoutPanel = crear_tlp(1, 2, "tlp_new_opencola")

        ' Percent styles share space in proportion to their values, so 1 / ColumnCount gives every
        ' column an equal share. Row 0 takes the remaining height and each later row is 25 pixels
        ' high.
        tlp.ColumnStyles.Clear()
        For i = 0 To tlp.ColumnCount - 1
            tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 1 / tlp.ColumnCount))
        Next
        tlp.RowStyles.Clear()
        For i = 0 To tlp.RowCount - 1
            If i = 0 Then
                tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 1))
            Else
                tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 25))
            End If
        Next

        ' The label starts with a placeholder text. It is replaced by the names of the chosen
        ' filters only when at least one key is selected.
        Dim lb_origen As Label = Crear_cuadro_herramienta(4, "lb_origen", "Ruta origen archivos", 0, 0)

        Dim LstCola As New ListBox With {
            .Dock = DockStyle.Fill,
            .Name = "LstCola"
        }

        Dim HtColas As Hashtable = colas_seleccionadas()

        Dim count_colas As Integer = 0
        Dim txt_colas As String = ""
        Dim Dt As DataTable
        Dim where_colas As String = ""
        ' Each selected key adds "c.key = value" to the filter, joined with AND. Its label is put
        ' in front of txt_colas. For example, cod_empleado = 7 and then id_modulo = 3 give
        ' "c.cod_empleado = 7 AND c.id_modulo = 3" and "MODULO - EMPLEADO". Hashtable enumeration
        ' order is not fixed, so the order of clauses and labels may vary. Keys not named in the
        ' Select Case are counted but add no clause.
        For Each entry As DictionaryEntry In HtColas
            If entry.Value <> -1 Then
                count_colas += 1
                Select Case entry.Key
                    Case "cod_empleado"
                        where_colas = IIf(where_colas.Length > 1, where_colas & " AND c." & entry.Key & " = " & entry.Value, "c." & entry.Key & " = " & entry.Value)
                        txt_colas = IIf(txt_colas.Length > 1, "EMPLEADO - " & txt_colas, "EMPLEADO")
                    Case "id_delegacion"
                        where_colas = IIf(where_colas.Length > 1, where_colas & " AND c." & entry.Key & " = " & entry.Value, "c." & entry.Key & " = " & entry.Value)
                        txt_colas = IIf(txt_colas.Length > 1, "DELEGACION - " & txt_colas, "DELEGACION")
                    Case "id_modulo"
                        where_colas = IIf(where_colas.Length > 1, where_colas & " AND c." & entry.Key & " = " & entry.Value, "c." & entry.Key & " = " & entry.Value)
                        txt_colas = IIf(txt_colas.Length > 1, "MODULO - " & txt_colas, "MODULO")
                    Case "id_submodulo"
                        where_colas = IIf(where_colas.Length > 1, where_colas & " AND c." & entry.Key & " = " & entry.Value, "c." & entry.Key & " = " & entry.Value)
                        txt_colas = IIf(txt_colas.Length > 1, "SUBMODULO - " & txt_colas, "SUBMODULO")
                    Case "id_tipo_fichero"
                        where_colas = IIf(where_colas.Length > 1, where_colas & " AND c." & entry.Key & " = " & entry.Value, "c." & entry.Key & " = " & entry.Value)
                        txt_colas = IIf(txt_colas.Length > 1, "TIPO FICHERO - " & txt_colas, "TIPO FICHERO")
                End Select
            End If
        Next
        ' With nothing selected the user gets a message, and the group box is still returned with
        ' an empty list.
        If count_colas = 0 Then
            MsgBox("No ha seleccionado ninguna cola para ver.")
        Else
            lb_origen.Text = txt_colas
            ' Rows whose f_eliminar or f_gestionar is set are left out. Each item reads
            ' "id_colaupload<>nombre_fichero". Because of the LEFT JOIN, a queue row with no
            ' matching upload still appears, and MySQL's CONCAT then returns NULL for it.
            Dt = consulta_datatable("SELECT CONCAT(c.id_colaupload, '<>', u.nombre_fichero) as resultado FROM gestorDocumental_gestion_upload_cola as c LEFT JOIN uploads as u on u.id_upload=c.id_upload WHERE (c.f_eliminar IS NULL AND c.f_gestionar IS NULL) AND " & where_colas)
            For Each row In Dt.Rows
                LstCola.Items.Add(row("resultado"))
            Next
        End If

        ' This list and the archive list share one selection handler. Only their Name values
        ' differ.
        AddHandler LstCola.SelectedIndexChanged, AddressOf LstCola_SelectedIndexChanged

        tlp.Controls.Add(LstCola, 0, 0)
        tlp.Controls.Add(lb_origen, 0, 1)

        gb.Controls.Add(tlp)
        ' The panel is the box's only direct child. The inner controls take the regular font
        ' through font inheritance unless they set their own.
        For Each control As Control In gb.Controls
            control.Font = New Font(gb.Font, FontStyle.Regular)
        Next
        Return gb
    End Function
    ''' <summary>
    ''' Shows the archive list in the working cell, then replaces the grid in row 1 of the
    ''' "tlp_multiples" panel with a new one from llenar_dtg_multiple(2).
    ''' </summary>
    Sub Abrir_gb_ver_doc_archivados(sender As Object, e As EventArgs)
        If Not IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) Then
            tlp_archivos.GetControlFromPosition(0, 1).Dispose()
        End If
        Dim gb As GroupBox = Gb_ver_doc_archivados("gb_ver_doc_archivados", "Archivos guardados en gestor documental segun tipo fichero seleccionado")
        tlp_archivos.Controls.Add(gb, 0, 1)

        Dim gb_multiple As New GroupBox
        ' If several group boxes are named gb_dtg_multiple, the last one found wins. If none is
        ' found, gb_multiple stays a new empty box, so the grid ends up in a panel that is not on
        ' the form.
        For Each ctr In ObtenerControles(Of GroupBox)(tlp_archivos)
            If ctr.Name = "gb_dtg_multiple" Then
                gb_multiple = ctr
            End If
        Next
        Dim tlp_multiples As New TableLayoutPanel
        For Each ctr In ObtenerControles(Of TableLayoutPanel)(gb_multiple)
            If ctr.Name = "tlp_multiples" Then
                tlp_multiples = ctr
            End If
        Next
        ' The old grid is removed from the panel but not disposed, unlike the working cell above.
        If Not IsNothing(tlp_multiples.GetControlFromPosition(0, 1)) Then
            tlp_multiples.Controls.Remove(tlp_multiples.GetControlFromPosition(0, 1))
        End If

        Dim dtg_multiple As DataGridView = llenar_dtg_multiple(2)
        tlp_multiples.Controls.Add(dtg_multiple, 0, 1)
        ' The grid spans both columns of the panel, under the path box and the upload button.
        tlp_multiples.SetColumnSpan(dtg_multiple, 2)
    End Sub
    ''' <summary>
    ''' Returns a group box listing the files already stored for the chosen id_tipo_fichero. The
    ''' query is put together from helper fragments for that file type's id_gestordocumental.
    ''' </summary>
    Public Function Gb_ver_doc_archivados(ByVal nombre As String, ByVal txt_gb As String) As GroupBox
        Dim gb As New GroupBox
        gb.Name = nombre
        gb.Text = txt_gb
        gb.Dock = DockStyle.Fill
        gb.Font = New Font(gb.Font, FontStyle.Bold) ' Cambiar a negrita
        Dim tlp As TableLayoutPanel = crear_tlp(1, 2, "tlp_new_ver_doc_archivados")

        tlp.ColumnStyles.Clear()
        For i = 0 To tlp.ColumnCount - 1
            tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 1 / tlp.ColumnCount))
        Next
        tlp.RowStyles.Clear()
        For i = 0 To tlp.RowCount - 1
            If i = 0 Then
                tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 1))
            Else
                tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 25))
            End If
        Next
        tlp.Dock = DockStyle.Fill


        Dim lb_origen As Label = Crear_cuadro_herramienta(4, "lb_origen", "Ruta origen archivos", 0, 0)

        Dim LstCola As New ListBox
        LstCola.Dock = DockStyle.Fill
        LstCola.Name = "Lstver_doc_archivados"

        Dim HtColas As Hashtable = colas_seleccionadas()

        Dim count_colas As Integer = 0
        Dim txt_colas As String = ""
        Dim Dt As DataTable
        Dim where As String = ""
        Dim order_by = " ORDER BY a.id_upload DESC"
        Dim left_join = ""
        Dim tabla_upload = ""
        ' Only id_tipo_fichero shapes the query and counts toward count_colas. Other chosen keys
        ' add nothing to it.
        For Each entry As DictionaryEntry In HtColas
            If entry.Value <> -1 Then
                Select Case entry.Key
                    Case "id_tipo_fichero"
                        count_colas += 1
                        ' Three lookups read the same gestorDocumental_gestion_upload row: the
                        ' document label, the upload table and id_gestordocumental. The last one
                        ' is converted implicitly to Integer, so a value that is not numeric
                        ' throws here.
                        txt_colas = "TIPO FICHERO - " & consulta_string("SELECT documento FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & entry.Value, "documento")
                        tabla_upload = consulta_string("SELECT tabla_upload FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & entry.Value, "tabla_upload")
                        Dim id_gestordocumental As Integer = consulta_string("SELECT id_gestordocumental FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & entry.Value, "id_gestordocumental")
                        where = Where_filtrar_ver_doc_archivados(id_gestordocumental)
                        left_join = Left_join_filtrar_ver_doc_archivados(id_gestordocumental, tabla_upload)

                End Select
            End If
        Next
        If count_colas = 0 Then
            MsgBox("No ha seleccionado ninguna cola para ver.")
        Else
            lb_origen.Text = txt_colas
            ' The join fragment starts the statement and the WHERE fragment follows it. ORDER BY
            ' a.id_upload DESC lists the highest ids first. The combined query must return a
            ' column named "resultado".
            Dt = consulta_datatable(left_join & where & order_by)
            For Each row In Dt.Rows
                LstCola.Items.Add(row("resultado"))
            Next
        End If

        AddHandler LstCola.SelectedIndexChanged, AddressOf LstCola_SelectedIndexChanged

        tlp.Controls.Add(LstCola, 0, 0)
        tlp.Controls.Add(lb_origen, 0, 1)

        gb.Controls.Add(tlp)
        For Each control As Control In gb.Controls
            control.Font = New Font(gb.Font, FontStyle.Regular)
        Next
        Return gb
    End Function
    ''' <summary>
    ''' Returns the toolbar of buttons, one per action, each wired to its handler. The buttons fill
    ''' columns 0 to 4 of row 0. The panel gets one more equal-width column, which stays empty.
    ''' </summary>
    Public Function Gb_botones_origen(ByVal nombre As String, ByVal txt_gb As String) As GroupBox
        Dim gb As New GroupBox
        gb.Name = nombre
        gb.Text = txt_gb
        gb.Dock = DockStyle.Fill
        gb.Font = New Font(gb.Font, FontStyle.Bold) ' Cambiar a negrita
        Dim tlp As TableLayoutPanel = crear_tlp(6, 1, "tlp_new_botones")

        tlp.ColumnStyles.Clear()
        For i = 0 To tlp.ColumnCount - 1
            tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 1 / tlp.ColumnCount))
        Next
        tlp.RowStyles.Clear()
        For i = 0 To tlp.RowCount - 1
            If i = 0 Then
                tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 1))
            Else
                tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 25))
            End If
        Next
        tlp.Dock = DockStyle.Fill


        Dim bt_explorar_archivos As Button = Crear_cuadro_herramienta(5, "bt_explorar_archivos", "Explorar Archivos", 0, 1)
        AddHandler bt_explorar_archivos.Click, AddressOf Abrir_gb_opendirectory

        Dim bt_explorar_cola As Button = Crear_cuadro_herramienta(5, "bt_explorar_cola", "Explorar ColaDoc", 0, 1)
        AddHandler bt_explorar_cola.Click, AddressOf Abrir_gb_opencola

        Dim bt_enviar_a_cola As Button = Crear_cuadro_herramienta(5, "bt_enviar_a_cola", "Enviar a ColaDoc", 0, 1)
        AddHandler bt_enviar_a_cola.Click, AddressOf enviar_documento_a_coladoc

        Dim bt_dividir As Button = Crear_cuadro_herramienta(5, "bt_dividir", "Dividir pdf", 0, 1)
        AddHandler bt_dividir.Click, AddressOf dividir_pdf

        Dim bt_ver As Button = Crear_cuadro_herramienta(5, "bt_ver", "Ver Doc Archivados", 0, 1)
        AddHandler bt_ver.Click, AddressOf Abrir_gb_ver_doc_archivados


        tlp.Controls.Add(bt_explorar_archivos, 0, 0)
        tlp.Controls.Add(bt_explorar_cola, 1, 0)
        tlp.Controls.Add(bt_enviar_a_cola, 2, 0)
        tlp.Controls.Add(bt_dividir, 3, 0)
        tlp.Controls.Add(bt_ver, 4, 0)


        gb.Controls.Add(tlp)
        For Each control As Control In gb.Controls
            control.Font = New Font(gb.Font, FontStyle.Regular)
        Next
        Return gb
    End Function
    ''' <summary>
    ''' Returns the upload panel: a multiline path box and an upload button in row 0, and a free row
    ''' 1 where Abrir_gb_ver_doc_archivados places its grid.
    ''' </summary>
    Public Function Gb_dtg_multiple(ByVal nombre As String, ByVal txt_gb As String) As GroupBox
        Dim gb As New GroupBox
        gb.Name = nombre
        gb.Text = txt_gb
        gb.Dock = DockStyle.Fill
        gb.Font = New Font(gb.Font, FontStyle.Bold) ' Cambiar a negrita
        Dim tlp As TableLayoutPanel = crear_tlp(2, 2, "tlp_multiples")

        tlp.ColumnStyles.Clear()
        For i = 0 To tlp.ColumnCount - 1
            ' Percent weights 0.5 and 0.25 give the first column two thirds of the width and the
            ' second one third.
            If i = 0 Then
                tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.5))
            Else
                tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.25))
            End If
        Next
        tlp.RowStyles.Clear()
        ' Row 0 is fixed at 35 pixels for the path box and button, and row 1 takes the rest.
        For i = 0 To tlp.RowCount - 1
            If i = 1 Then
                tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 1))
            Else
                tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 35))
            End If
        Next
        tlp.Dock = DockStyle.Fill

        Dim txt_ruta As TextBox = Crear_cuadro_herramienta(2, "txt_ruta", "Ruta origen archivos", 0, 0)
        txt_ruta.Multiline = True

        Dim bt_subir_documento As Button = Crear_cuadro_herramienta(5, "Bt_subir", "Subir Documentos", 0, 1)
        ' The upload action is wired to Ubicar_documento_definitivo. The box's text is not passed
        ' to it here.
        AddHandler bt_subir_documento.Click, AddressOf Ubicar_documento_definitivo


        tlp.Controls.Add(txt_ruta, 0, 0)
        tlp.Controls.Add(bt_subir_documento, 1, 0)

        gb.Controls.Add(tlp)
        For Each control As Control In gb.Controls
            control.Font = New Font(gb.Font, FontStyle.Regular)
        Next
        Return gb
    End Function
    ''' <summary>
    ''' Same swap pattern as the other Abrir_ handlers: the current occupant of cell (0,1) is
    ''' disposed, which also removes it from the panel, before the mail panel is added.
    ''' </summary>
    Sub Abrir_gb_leer_correos(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) Then
            tlp_archivos.GetControlFromPosition(0, 1).Dispose()
        End If
        Dim gb As GroupBox = Gb_leer_correos("Gb_leer_correos", "Gestionar Correos Entrantes")
        tlp_archivos.Controls.Add(gb, 0, 1)
    End Sub

    Sub Abrir_gb_opendirectory(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) Then
            tlp_archivos.GetControlFromPosition(0, 1).Dispose()
        End If
        ' The file explorer reuses the Gb_leer_correos builder and only passes a different name
        ' and title.
        Dim gb As GroupBox = Gb_leer_correos("gb_openfile_directory", "Explorar Archivos")
        tlp_archivos.Controls.Add(gb, 0, 1)
    End Sub
    Sub Abrir_gb_opencola(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) Then
            tlp_archivos.GetControlFromPosition(0, 1).Dispose()
        End If
        Dim gb As GroupBox = Gb_opencola("gb_opencola", "Explorar ColaDoc")
        tlp_archivos.Controls.Add(gb, 0, 1)
    End Sub
    ''' <summary>
    ''' Returns the employee selector. The read-only box shows the value returned by yo(), and a
    ''' hidden list box sits under it in cell (1,1).
    ''' </summary>
    Public Function Gb_empleados(ByVal nombre As String, ByVal txt_gb As String) As GroupBox
        Dim gb As New GroupBox With {
            .Name = nombre,
            .Text = txt_gb,
            .Dock = DockStyle.Fill
        }
        gb.Font = New Font(gb.Font, FontStyle.Bold) ' Cambiar a negrita
        Dim tlp As TableLayoutPanel = crear_tlp(2, 2, "tlp_new_empleados")

        Dim bt_empleado As Button = Crear_cuadro_herramienta(5, "bt_empleado", "Empleado", 0, 1)
        ' The employee and delegation buttons share the Seleccionar_boton handler.
        AddHandler bt_empleado.Click, AddressOf Seleccionar_boton

        Dim txt_nombre As TextBox = Crear_cuadro_herramienta(2, "txt_nombre", yo(), 0, 1)
        txt_nombre.ReadOnly = True

        Dim lbx_nombre As New ListBox With {
            .Name = "lbx_nombre",
            .Dock = DockStyle.Fill,
            .Visible = False
        }

        tlp.Controls.Add(bt_empleado, 0, 0)
        tlp.Controls.Add(txt_nombre, 1, 0)
        tlp.Controls.Add(lbx_nombre, 1, 1)

        gb.Controls.Add(tlp)
        For Each control As Control In gb.Controls
            control.Font = New Font(gb.Font, FontStyle.Regular)
        Next
        Return gb
    End Function
    Public Function Gb_delegaciones(ByVal nombre As String, ByVal txt_gb As String) As GroupBox
        Dim gb As New GroupBox With {
            .Name = nombre,
            .Text = txt_gb,
            .Dock = DockStyle.Fill
        }
        gb.Font = New Font(gb.Font, FontStyle.Bold) ' Cambiar a negrita
        Dim tlp As TableLayoutPanel = crear_tlp(2, 1, "tlp_new_delegaciones")

        Dim bt_delegacion As Button = Crear_cuadro_herramienta(5, "bt_delegacion", "Delegación", 0, 1)
        AddHandler bt_delegacion.Click, AddressOf Seleccionar_boton

        Dim cb_delegaciones As ComboBox = Crear_cuadro_herramienta(1, "cb_delegaciones", "", 0, 1)
        ' The combo is filled from every row of delegaciones, sorted by name. The delegacion and
        ' id_delegacion columns are passed as its two column names.
        cargar_combobox(cb_delegaciones, consulta_datatable("SELECT id_delegacion, delegacion FROM delegaciones ORDER BY delegacion"), "delegacion", "id_delegacion")

        tlp.Controls.Add(bt_delegacion, 0, 0)
        tlp.Controls.Add(cb_delegaciones, 1, 0)

        gb.Controls.Add(tlp)
        For Each control As Control In gb.Controls
            control.Font = New Font(gb.Font, FontStyle.Regular)
        Next
        Return gb
    End Function

#End Region

End Class
End Namespace
