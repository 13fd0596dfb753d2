' Loads and shows documents chosen from local files or from upload queues, builds a grid of items
' to be classified, and gathers the queue filters used when sending documents on. Controls are
' looked up at runtime by name inside tlp_archivos and tlp_modulos through ObtenerControles, so
' renaming a control silently breaks the lookup. A button counts as selected when its Tag is 1.
' Queue items are fetched over SFTP into a local downloads folder, and PDFs are shown in
' pnl_visor. Clicking a grid row reselects the matching list entry, which re-runs that list's
' selection handler. The cola_* functions each return -1 when nothing is picked, and
' enviar_documento_a_coladoc uses those values to decide whether and from where to send.
Imports System.IO
Imports Renci.SshNet

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the process's current directory into every label named lb_origen, then passes the
    ''' full path of the selected item to datos_archivos and abrir_doc. The list is therefore
    ''' assumed to hold bare file names from the current directory.
    ''' </summary>
    Public Sub LstArchivos_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim LstArchivos As ListBox = CType(sender, ListBox)
        Dim ruta_dir As String = Directory.GetCurrentDirectory.ToString
        Dim lb_origen As New Label
        ' If no label named lb_origen exists, lb_origen stays a detached new Label and nothing on
        ' screen changes.
        For Each b As Control In ObtenerControles(Of Label)(tlp_archivos)
            If b.Name = "lb_origen" Then
                lb_origen = CType(b, Label)
                lb_origen.Text = ruta_dir
            End If
        Next
        ' For example, a current directory of C:\docs and a selected item "a.pdf" give
        ' C:\docs\a.pdf.
        ruta_dir = Path.Combine(ruta_dir, LstArchivos.SelectedItem)
        datos_archivos(ruta_dir)
        abrir_doc(ruta_dir)



    End Sub

    ''' <summary>
    ''' Shared by LstCola and Lstver_doc_archivados. Each item's text is expected to start with a
    ''' numeric id followed by "&lt;".
    ''' </summary>
    Sub LstCola_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim LstCola As ListBox = CType(sender, ListBox)


        If LstCola.SelectedItem.ToString <> "" Then
            ' The text before the first "<" is the id, so "15<factura.pdf" yields 15. A
            ' non-numeric prefix makes the implicit Integer conversion throw.
            Dim id_upload As Integer = LstCola.SelectedItem.ToString.Split("<")(0)
            Dim directory_upload_tipo As String = "/var/www/html/portalSolvirel/uploads/cola_pendientes"
            ' For pending-queue items the list id is id_colaupload, and the query maps it to the
            ' id_upload that names the file on the server.
            Dim id_upload_rest As String = consulta_string("SELECT id_upload FROM gestorDocumental_gestion_upload_cola WHERE id_colaupload = " & id_upload, "id_upload")

            ' For archived documents the list id already is the file id. The server directory is
            ' then read from the tb_ruta text box; if no tb_ruta is found, the pending-queue
            ' folder stays as the directory.
            If LstCola.Name = "Lstver_doc_archivados" Then
                id_upload_rest = id_upload
                For Each c As Control In ObtenerControles(Of TextBox)(tlp_archivos)
                    If c.Name = "tb_ruta" Then
                        directory_upload_tipo = DirectCast(c, TextBox).Text
                        Exit For
                    End If
                Next
            End If

            abrir_documento_upload(id_upload_rest, directory_upload_tipo)
        End If

    End Sub

    ''' <summary>
    ''' Downloads the file in directory_tipo whose name before the first dot equals id_upload into
    ''' the local downloads folder. Only a matching "pdf" extension then gets a viewer in pnl_visor.
    ''' </summary>
    Sub abrir_documento_upload(id_upload As Integer, directory_tipo As String)

        ' The folder is passed to Crear_directorio before any file is written into it.
        Crear_directorio("C:\Gestor_Documental\Descargas\")

        Dim directory_destino As String = "C:\Gestor_Documental\Descargas\"
        Dim extension As String = ""
        Dim nombre_fichero As String = ""

        borrar_archivo_visor()


        ' Server and password come from My.Settings. The connection opened here is released by the
        ' Dispose call after the loop.
        Dim sftp As New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)
        sftp.Connect()


        Dim directory_tipo_files As IEnumerable(Of Sftp.ISftpFile) = sftp.ListDirectory(directory_tipo)


        For Each Directory_file As Sftp.ISftpFile In directory_tipo_files
            ' Names whose first character is a dot, such as the listing's own "." and ".."
            ' entries, have an empty first segment and are skipped.
            If Directory_file.Name.Split(".")(0).Length > 0 Then
                ' CDbl compares the number numerically, so "0015.pdf" matches id 15. A name with a
                ' non-numeric prefix, reached before a match, throws here. Only the first match is
                ' downloaded.
                If CDbl(Directory_file.Name.Split(".")(0)) = id_upload Then

                    ' The extension is the second dot segment only, so "15.tar.gz" gives "tar".
                    extension = Directory_file.Name.ToString.Split(".")(1)
                    nombre_fichero = Directory_file.Name.ToString.Split(".")(0)
                    Using fs As FileStream = File.OpenWrite(Path.Combine(directory_destino, Directory_file.Name))
                        sftp.DownloadFile(Directory_file.FullName, fs)
                    End Using
                    Exit For
                End If
            End If
        Next Directory_file
        sftp.Dispose()

        ' When nothing matched, extension is still "" and no case runs.
        Select Case (extension)

            Case "pdf" 'ABRIR PDF POR EL VISOR
                'visor archivos
                Dim pdfViewer As New AxAcroPDFLib.AxAcroPDF
                pdfViewer.Dock = DockStyle.Fill
                pnl_visor.Controls.Add(pdfViewer)
                ' The viewer path is rebuilt from the name and extension. It equals the downloaded
                ' file's path only when the server name contains exactly one dot.
                pdfViewer.src = directory_destino & nombre_fichero & "." & extension


            Case "xls" 'xls xlsx xlsm


            Case "xlsx" 'xls xlsx xlsm

            Case "xlsm" 'xls xlsx xlsm

            Case "xml" 'xml

            Case "jpg" 'imagenes jpg png jpeg bmp 

            Case "png" 'imagenes jpg png jpeg bmp 

            Case "jpeg" 'imagenes jpg png jpeg bmp 

            Case "bmp" 'imagenes jpg png jpeg bmp 

            Case "txt" 'txt 

            Case "docx" 'docx docm doc

            Case "docm" 'docx docm doc

            Case "doc" 'docx docm doc

            Case "htm" 'htm html 

            Case "html" 'htm html 

        End Select

    End Sub

    ''' <summary>
    ''' Builds a grid with an "Archivo" column plus one column per required field of the selected
    ''' document type, and one row per file or queue item according to origen (1 = current folder, 0
    ''' = LstCola, 2 = Lstver_doc_archivados).
    ''' </summary>
    Function llenar_dtg_multiple(origen As String) As DataGridView
        Dim dtg_multiple As New DataGridView
        Dim cod_tipo_fichero As Integer
        Dim gb_tipos_ficheros As New GroupBox
        Dim gb_dtg_multiple As New GroupBox
        Dim bt_tipo_fichero As Button = New Button


        ' Only the first DataGridView already in gb_dtg_multiple is removed. The new grid is
        ' returned to the caller and not added here.
        For Each c As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
            If c.Name = "gb_dtg_multiple" Then
                gb_dtg_multiple = CType(c, GroupBox)
                Exit For
            End If
        Next
        For Each d As Control In ObtenerControles(Of DataGridView)(gb_dtg_multiple)
            gb_dtg_multiple.Controls.Remove(d)
            Exit For
        Next
        For Each tp As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If tp.Name = "tipos_ficheros" Then
                gb_tipos_ficheros = CType(tp, GroupBox)
                Exit For
            End If
        Next

        ' The selected type is the button in tipos_ficheros whose Tag is "1", and its Name holds
        ' the numeric type code. With no selection, cod_tipo_fichero stays 0.
        For Each botones_tipo As Control In ObtenerControles(Of Button)(gb_tipos_ficheros)
            If botones_tipo.Tag = "1" Then
                bt_tipo_fichero = CType(botones_tipo, Button)

                cod_tipo_fichero = CInt(bt_tipo_fichero.Name)
                Exit For
            End If
        Next


        dtg_multiple.Name = "dtg_multiple"
        dtg_multiple.Dock = DockStyle.Fill

        Dim sql As String = consulta_campos_requeridos(cod_tipo_fichero)
        Dim dt As DataTable = consulta_datatable(sql)


        'TEXTO DE TITULO DE DESCRIPCION
        Dim ColNombre As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        ColNombre.Name = "Archivo"
        dtg_multiple.Columns.Add(ColNombre)

        ' Each required-field row contributes one column named by its cod_campo, placed after the
        ' fixed Archivo column.
        For Each fila In dt.Rows
            Dim dtgtxtDescripcion As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            dtgtxtDescripcion.Name = fila("cod_campo")
            dtg_multiple.Columns.Add(dtgtxtDescripcion)

        Next


        ' origen is a String compared with an Integer, so "1" is converted and matches 1. This
        ' branch adds one row per file in the current directory, holding only the file name.
        If origen = 1 Then 'OPCION SELECCIONAR CARPETA
            Dim ficheros() As String = System.IO.Directory.GetFiles(System.IO.Directory.GetCurrentDirectory())
            For Each fichero As String In ficheros
                Dim archivo As New FileInfo(fichero)
                dtg_multiple.Rows.Add(archivo.Name)
            Next
        ElseIf origen = 0 Then
            ' If no LstCola is found, this empty new ListBox is used and the grid gets no rows.
            Dim LstCola As New ListBox
            For Each c As Control In ObtenerControles(Of ListBox)(tlp_archivos)
                If c.Name = "LstCola" Then
                    LstCola = CType(c, ListBox)
                End If
            Next
            For i As Integer = 0 To LstCola.Items.Count - 1
                dtg_multiple.Rows.Add(LstCola.Items(i))
            Next
        ElseIf origen = 2 Then
            Dim LstCola2 As New ListBox
            For Each c As Control In ObtenerControles(Of ListBox)(tlp_archivos)
                If c.Name = "Lstver_doc_archivados" Then
                    LstCola2 = CType(c, ListBox)
                End If
            Next
            For i As Integer = 0 To LstCola2.Items.Count - 1
                dtg_multiple.Rows.Add(LstCola2.Items(i))
            Next

        End If


        formato_dtg(1, dtg_multiple)
        ' Disabling the user-added row keeps a blank trailing row out of the grid.
        dtg_multiple.AllowUserToAddRows = False
        dtg_multiple.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Clicks are routed to ver_archivo_dtg_multiple, which reacts only to the Archivo column.
        AddHandler dtg_multiple.CellClick, New DataGridViewCellEventHandler(AddressOf ver_archivo_dtg_multiple)


        Return dtg_multiple
    End Function

    Sub ver_archivo_dtg_multiple(sender As Object, e As DataGridViewCellEventArgs)
        ' Only clicks in column 0, Archivo, select anything.
        If e.ColumnIndex <> 0 Then
            Exit Sub
        End If

        Dim dtg_multiple As DataGridView = CType(sender, DataGridView)
        ' The file name is read from CurrentRow, not from e.RowIndex.
        Dim txt_archivo As String = dtg_multiple.CurrentRow.Cells("Archivo").Value
        Dim LstArchivos As New ListBox
        Dim LstCola As New ListBox

        ' Finding one list sets the other variable to Nothing, so whichever of LstArchivos or
        ' LstCola is enumerated last is the one kept. If neither exists, both stay empty new lists
        ' and nothing is selected.
        For Each b As Control In ObtenerControles(Of ListBox)(tlp_archivos)
            If b.Name = "LstArchivos" Then
                LstArchivos = CType(b, ListBox)
                LstCola = Nothing
            ElseIf b.Name = "LstCola" Then
                LstCola = CType(b, ListBox)
                LstArchivos = Nothing
            End If
        Next

        If Not IsNothing(LstArchivos) Then
            ' The handler is detached so that ClearSelected does not trigger a load. It is then
            ' reattached so that the SelectedIndex assignment below does load the matching item.
            ' With duplicate names each match fires the handler, and the last match stays
            ' selected.
            RemoveHandler LstArchivos.SelectedIndexChanged, AddressOf LstArchivos_SelectedIndexChanged
            LstArchivos.ClearSelected()
            AddHandler LstArchivos.SelectedIndexChanged, AddressOf LstArchivos_SelectedIndexChanged
            For i As Integer = 0 To LstArchivos.Items.Count - 1
                If LstArchivos.Items.Item(i) = txt_archivo Then
                    LstArchivos.SelectedIndex = i
                End If
            Next
        End If


        If Not IsNothing(LstCola) Then
            RemoveHandler LstCola.SelectedIndexChanged, AddressOf LstCola_SelectedIndexChanged
            LstCola.ClearSelected()
            AddHandler LstCola.SelectedIndexChanged, AddressOf LstCola_SelectedIndexChanged
            For i As Integer = 0 To LstCola.Items.Count - 1
                If LstCola.Items.Item(i) = txt_archivo Then
                    LstCola.SelectedIndex = i
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Collects the five selections keyed by database column names, with -1 marking an unselected
    ''' filter. enviar_documento_a_coladoc counts the entries that are not -1.
    ''' </summary>
    Function colas_seleccionadas() As Hashtable

        Dim audit_ht As New Hashtable
        Dim audit_cod_empleado As Integer = cola_empleado()
        Dim audit_cod_delegacion As Integer = cola_delegacion()
        Dim audit_cod_modulo As Integer = cola_modulo()
        Dim audit_cod_submodulo As Integer = cola_submodulo()
        Dim audit_cod_tipo As Integer = cola_tipo_fichero()

        audit_ht.Add("cod_empleado", audit_cod_empleado)
        audit_ht.Add("id_delegacion", audit_cod_delegacion)
        audit_ht.Add("id_modulo", audit_cod_modulo)
        audit_ht.Add("id_submodulo", audit_cod_submodulo)
        audit_ht.Add("id_tipo_fichero", audit_cod_tipo)

        Return audit_ht

    End Function

    ''' <summary>
    ''' Returns the employee code looked up from the txt_nombre text when any button in gb_empleados
    ''' has Tag 1, and -1 otherwise.
    ''' </summary>
    Function cola_empleado() As Integer
        Dim boton_pulsado As Integer = 0
        Dim grupo_empleados As New GroupBox 'empleados
        Dim txt_buscar_nombre As New TextBox 'empleados
        For Each gb_empleados As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If gb_empleados.Name = "gb_empleados" Then
                grupo_empleados = CType(gb_empleados, GroupBox)
            End If
        Next
        For Each buscar_nombre_txt As Control In ObtenerControles(Of TextBox)(grupo_empleados)
            If buscar_nombre_txt.Name = "txt_nombre" Then
                txt_buscar_nombre = CType(buscar_nombre_txt, TextBox)
            End If
        Next
        For Each radiobuton As Control In ObtenerControles(Of Button)(grupo_empleados)
            ' The Tag is compared loosely, so a Tag of 1 or "1" both count as pressed.
            If radiobuton.Tag = 1 Then
                boton_pulsado = 1
            End If

        Next

        Dim integer_valor_codigo_empleado As Integer
        If boton_pulsado = 1 Then
            integer_valor_codigo_empleado = codigo_empleado(txt_buscar_nombre.Text) 'muestra dentro del textbox_buscar_empleado La búsqueda del empleado txt_buscar_nombre.Text
        Else

            integer_valor_codigo_empleado = -1
        End If
        Return integer_valor_codigo_empleado


    End Function

    ''' <summary>
    ''' When a delegation button is pressed, the result is the SelectedValue of cb_delegaciones
    ''' converted to Integer; otherwise it is -1.
    ''' </summary>
    Function cola_delegacion() As Integer 'Integer
        Dim boton_pulsado As Integer = 0
        Dim gb_delegaciones As New GroupBox 'delegaciones
        Dim cmb_cod_delegacion As New ComboBox 'delegaciones

        For Each delegaciones As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If delegaciones.Name = "gb_delegaciones" Then
                gb_delegaciones = CType(delegaciones, GroupBox)
            End If
        Next

        For Each combo_delegaciones_cod As Control In ObtenerControles(Of ComboBox)(gb_delegaciones)
            If combo_delegaciones_cod.Name = "cb_delegaciones" Then
                cmb_cod_delegacion = CType(combo_delegaciones_cod, ComboBox)
            End If
        Next

        For Each radiobuton As Control In ObtenerControles(Of Button)(gb_delegaciones)
            If radiobuton.Tag = 1 Then

                boton_pulsado = 1
            End If

        Next


        Dim integer_cod_delegacion As Integer
        If boton_pulsado = 1 Then
            integer_cod_delegacion = cmb_cod_delegacion.SelectedValue
        Else

            integer_cod_delegacion = -1

        End If
        Return integer_cod_delegacion

    End Function

    ''' <summary>
    ''' The last button in modulos with Tag 1 wins. Its Name is converted to the returned code, so a
    ''' button named "3" gives 3.
    ''' </summary>
    Function cola_modulo() As Integer
        Dim boton_pulsado As Integer = 0
        Dim gb_modulos As New GroupBox 'modulos
        Dim btn_modulo As New Button 'modulos
        For Each modulo As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If modulo.Name = "modulos" Then
                gb_modulos = CType(modulo, GroupBox)
            End If
        Next
        For Each radiobuton As Control In ObtenerControles(Of Button)(gb_modulos)
            If radiobuton.Tag = 1 Then

                btn_modulo = CType(radiobuton, Button)
                boton_pulsado = 1

            End If

        Next
        Dim integer_Modulos As Integer
        If boton_pulsado = 1 Then

            integer_Modulos = btn_modulo.Name

        Else

            integer_Modulos = -1

        End If

        Return integer_Modulos

    End Function

    ''' <summary>
    ''' Same rule as cola_modulo, applied to the submodulos group box.
    ''' </summary>
    Function cola_submodulo() As Integer
        Dim boton_pulsado As Integer = 0

        Dim submodulos As New GroupBox 'submodulos
        Dim btn_submodulo As New Button 'submodulos
        For Each c As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If c.Name = "submodulos" Then
                submodulos = CType(c, GroupBox)
            End If
        Next

        For Each radiobuton As Control In ObtenerControles(Of Button)(submodulos)
            If radiobuton.Tag = 1 Then
                btn_submodulo = CType(radiobuton, Button)
                boton_pulsado = 1
            End If

        Next

        Dim integer_Submodulos As Integer
        If boton_pulsado = 1 Then

            integer_Submodulos = btn_submodulo.Name

        Else

            integer_Submodulos = -1

        End If

        Return integer_Submodulos
    End Function

    ''' <summary>
    ''' Same rule applied to tipos_ficheros. It reads the selection that llenar_dtg_multiple uses
    ''' for its columns.
    ''' </summary>
    Function cola_tipo_fichero() As Integer
        Dim gb_tipos_ficheros As New GroupBox
        Dim btn_tipo_ficheros As New Button
        Dim boton_pulsado As Integer = 0

        For Each c As Control In ObtenerControles(Of GroupBox)(tlp_modulos)
            If c.Name = "tipos_ficheros" Then
                gb_tipos_ficheros = CType(c, GroupBox)

            End If
        Next

        For Each radiobuton As Control In ObtenerControles(Of Button)(gb_tipos_ficheros)
            If radiobuton.Tag = 1 Then
                btn_tipo_ficheros = CType(radiobuton, Button)
                boton_pulsado = 1
            End If

        Next
        Dim integer_Tipo_Doc As Integer
        If boton_pulsado = 1 Then
            integer_Tipo_Doc = btn_tipo_ficheros.Name
        Else

            integer_Tipo_Doc = -1

        End If

        Return integer_Tipo_Doc
    End Function

    ''' <summary>
    ''' Stops with a message when all five filters are -1. Otherwise the group box in column 0, row
    ''' 1 of tlp_archivos decides whether the documents come from the current folder or from the
    ''' selected queue.
    ''' </summary>
    Sub enviar_documento_a_coladoc(sender As Object, e As EventArgs)

        Dim tabla_audit As Hashtable = colas_seleccionadas()
        Dim contador_colas_audit As Integer = 0
        For Each elemento_hash_aud In tabla_audit
            Dim datos_hash_aud As DictionaryEntry = elemento_hash_aud
            If datos_hash_aud.Value <> -1 Then
                contador_colas_audit = contador_colas_audit + 1
            End If
        Next
        If contador_colas_audit = 0 Then
            MsgBox("No ha seleccionado ninguna cola para enviar la documentación")
            Exit Sub
        End If

        Dim gb_mover As New GroupBox
        Dim nombre_gb_mover As String = ""
        If Not IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) Then
            ' DirectCast throws if that cell holds a control other than a GroupBox.
            gb_mover = DirectCast(tlp_archivos.GetControlFromPosition(0, 1), GroupBox)
            nombre_gb_mover = gb_mover.Name
        End If

        ' An empty cell or any other group box name sends nothing and shows no message.
        If nombre_gb_mover = "gb_openfile_directory" Then
            enviar_documento_a_coladoc_desde_archivo(tabla_audit)
        ElseIf nombre_gb_mover = "gb_opencola" Then
            enviar_documento_a_coladoc_desde_cola_seleccionada(tabla_audit)
        End If


    End Sub


End Class
End Namespace
