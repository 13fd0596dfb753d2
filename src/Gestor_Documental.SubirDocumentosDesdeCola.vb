Imports Renci.SshNet
Imports System.IO

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every row of the grid named dtg_multiple and sorts each queued upload into one of four
    ''' lists. The sort uses two tests: whether doc_gestionado says the document is already managed,
    ''' and whether all of the row's other cells hold a value. Each list is then handled in a fixed
    ''' order: new and complete, managed and complete, managed and incomplete, new and incomplete.
    ''' Rows for which existe_cola is false are dropped in every branch.
    ''' </summary>
    Public Sub Ubicar_documento_desde_cola(ByVal hsh_colas As Hashtable, ByVal id_tipo_archivo As Integer)
        ' These blank controls are replaced by the real ones found in tlp_archivos. If no grid
        ' named dtg_multiple exists, the loop runs over zero rows; if no tb_ruta exists,
        ' ruta_destino is an empty string.
        Dim dtg_multiple As DataGridView = New DataGridView
        Dim tb_ruta As TextBox = New TextBox

        For Each ctrl As Control In Me.ObtenerControles(Of DataGridView)(tlp_archivos)
            If ctrl.Name = "dtg_multiple" Then
                dtg_multiple = ctrl
                Exit For
            End If
        Next
        For Each ctrl As Control In Me.ObtenerControles(Of TextBox)(tlp_archivos)
            If ctrl.Name = "tb_ruta" Then
                tb_ruta = ctrl
                Exit For
            End If
        Next

        Dim ruta_destino As String = tb_ruta.Text
        Dim hsh_row As Hashtable
        Dim id_upload As Integer
        Dim id_colaupload As Integer
        Dim id_tipo_fichero As Integer

        ' Each list entry is a Hashtable with "archivo" (the id_upload) and "hsh_row" (the row's
        ' cell values). Entries for documents not yet managed also carry "extension", for the
        ' later SFTP move.
        Dim lst_cola_gestionando As List(Of Hashtable) = New List(Of Hashtable)
        Dim lst_cola_gestionar_incompleta As List(Of Hashtable) = New List(Of Hashtable)
        Dim lst_cola_gestionado As List(Of Hashtable) = New List(Of Hashtable)
        Dim lst_cola_gestionar As List(Of Hashtable) = New List(Of Hashtable)

        Dim extension As String
        For c As Integer = 0 To dtg_multiple.Rows.Count - 1
            ' The queue id is the text before the first "<" in the Archivo cell, so "57<…" gives
            ' 57. It is converted to Integer on assignment.
            id_colaupload = dtg_multiple.Rows(c).Cells("Archivo").Value.ToString.Split("<")(0)
            ' Rows whose queue id resolves to no upload are skipped; the same query is then run
            ' again to read the id.
            If consulta_string(consulta_id_upload_en_cola(id_colaupload), "id_upload") = "" Then Continue For
            id_upload = consulta_string(consulta_id_upload_en_cola(id_colaupload), "id_upload")
            extension = consulta_string("SELECT extension FROM uploads WHERE id_upload = " & id_upload, "extension")
            Dim hsh_row_imp As Hashtable = New Hashtable
            ' Every column except Archivo is copied by name, so the completeness check and the
            ' later registration see only the data fields.
            For Each column As DataGridViewColumn In dtg_multiple.Columns
                If Not column.Name = "Archivo" Then
                    hsh_row_imp.Add(column.Name, dtg_multiple.Rows(c).Cells(column.Name).Value)
                End If
            Next
            ' True only when every copied cell has a non-empty value; see
            ' archivo_completo_para_archivar_por_tipo_fichero.
            Dim archivo_completo As Boolean = archivo_completo_para_archivar_por_tipo_fichero(hsh_row_imp, id_tipo_archivo)

            If doc_gestionado(id_upload) Then
                If existe_cola(id_upload) Then
                    If Not archivo_completo Then
                        Dim hsh_pro As Hashtable = New Hashtable
                        hsh_pro.Add("archivo", id_upload)
                        hsh_pro.Add("hsh_row", hsh_row_imp)
                        lst_cola_gestionando.Add(hsh_pro)
                    Else
                        Dim hsh_pro As Hashtable = New Hashtable
                        hsh_pro.Add("archivo", id_upload)
                        hsh_pro.Add("hsh_row", hsh_row_imp)
                        lst_cola_gestionado.Add(hsh_pro)
                    End If
                End If
            Else
                If existe_cola(id_upload) Then
                    If Not archivo_completo Then
                        Dim hsh_pro As Hashtable = New Hashtable
                        hsh_pro.Add("archivo", id_upload)
                        hsh_pro.Add("hsh_row", hsh_row_imp)
                        hsh_pro.Add("extension", extension)
                        lst_cola_gestionar_incompleta.Add(hsh_pro)
                    Else
                        Dim hsh_pro As Hashtable = New Hashtable
                        hsh_pro.Add("archivo", id_upload)
                        hsh_pro.Add("hsh_row", hsh_row_imp)
                        hsh_pro.Add("extension", extension)
                        lst_cola_gestionar.Add(hsh_pro)
                    End If
                End If
            End If
        Next


        ' New and complete documents need no confirmation. The open queue row (not deleted and not
        ' yet managed) is looked up before tabla_tipo_fichero registers the data, which also
        ' changes the upload's type.
        If Not lst_cola_gestionar.Count = 0 Then
            For j As Integer = 0 To lst_cola_gestionar.Count - 1
                hsh_row = lst_cola_gestionar(j)
                For Each valor_hsh As DictionaryEntry In hsh_row
                    If valor_hsh.Key = "archivo" Then
                        id_upload = valor_hsh.Value
                    End If
                Next
                id_colaupload = consulta_string("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE (f_eliminar IS NULL AND f_gestionar IS NULL) AND id_upload = " & id_upload, "id_colaupload")
                id_tipo_fichero = tabla_tipo_fichero(hsh_row, id_tipo_archivo)

                ' A result of -1 from tabla_tipo_fichero is treated as a failed registration. In
                ' that case the queue row is not marked as managed and the file stays where it is.
                ' Marking happens before the SFTP move.
                If Not id_tipo_fichero = -1 Then
                    tabla_coladoc_gestionado(id_colaupload)
                End If
                If Not id_tipo_fichero = -1 Then
                    cambiar_de_directorio_sftp(hsh_row, ruta_destino)
                End If
                ' Reset so that values from this entry cannot carry over to the next one.
                id_upload = 0
                id_colaupload = 0
                id_tipo_fichero = 0
            Next
        End If


        ' Each managed and complete document gets its own Yes/No question. On Yes it is queued
        ' again through Tabla_coladoc, which may ask again because the upload already has a queue.
        ' It is then registered and moved like a new document.
        If Not lst_cola_gestionado.Count = 0 Then
            For j As Integer = 0 To lst_cola_gestionado.Count - 1
                If MsgBox("El documento se encuentra gestionado y regirstrado en la tabla destino, desea volver a registrarlo en otro registro de la tabla destino?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    hsh_row = lst_cola_gestionado(j)
                    id_colaupload = Tabla_coladoc(hsh_colas, hsh_row)
                    id_tipo_fichero = tabla_tipo_fichero(hsh_row, id_tipo_archivo)
                    If Not id_tipo_fichero = -1 Then
                        tabla_coladoc_gestionado(id_colaupload)
                    End If
                    If Not id_tipo_fichero = -1 Then
                        cambiar_de_directorio_sftp(hsh_row, ruta_destino)
                    End If
                    id_upload = 0
                    id_colaupload = 0
                    id_tipo_fichero = 0
                End If
            Next
        End If
        ' Managed but incomplete documents share a single question for the whole list. They are
        ' only re-queued: no data registration and no file move, and the returned queue id is
        ' discarded.
        If Not lst_cola_gestionando.Count = 0 Then
            If MsgBox("El documento se encuentra gestionado y regirstrado en la tabla destino, desea volver a registrarlo en otro registro de la tabla destino?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For j As Integer = 0 To lst_cola_gestionando.Count - 1
                    hsh_row = lst_cola_gestionando(j)
                    id_colaupload = Tabla_coladoc(hsh_colas, hsh_row)
                    id_upload = 0
                    id_colaupload = 0
                    id_tipo_fichero = 0
                Next
            End If
        End If
        ' New but incomplete documents are queued with the chosen queue settings in hsh_colas,
        ' without asking and without registering their data.
        If Not lst_cola_gestionar_incompleta.Count = 0 Then
            For j As Integer = 0 To lst_cola_gestionar_incompleta.Count - 1
                id_colaupload = Tabla_coladoc(hsh_colas, lst_cola_gestionar_incompleta(j))
            Next
        End If

        ' Shown whether or not any row was processed.
        MsgBox("Proceso concluido")
    End Sub

    ''' <summary>
    ''' Collects ruta_archivo, tamano and hash from the read data, then inserts the upload. A
    ''' missing key leaves an empty string or 0. id_tipo_archivo is passed on as the file type, so
    ''' -1 leaves that column out.
    ''' </summary>
    Public Function tabla_uploads(ByVal lect_hsh As Hashtable, ByVal id_tipo_archivo As Integer) As Integer
        Dim id_upload As Integer
        Dim ruta As String = ""
        Dim tam As Long
        Dim hash As String = ""
        For Each valor_hsh As DictionaryEntry In lect_hsh
            If valor_hsh.Key = "ruta_archivo" Then
                ruta = valor_hsh.Value
            ElseIf valor_hsh.Key = "tamano" Then
                tam = valor_hsh.Value
            ElseIf valor_hsh.Key = "hash" Then
                hash = valor_hsh.Value
            End If
        Next

        id_upload = Registro_tabla_uploads(ruta, id_tipo_archivo, tam, hash)

        Return id_upload
    End Function

    ''' <summary>
    ''' Inserts an upload row and returns whatever ejecutar_insert yields, which callers use as
    ''' id_upload. A type of -1 drops id_tipo_fichero from both the column list and the values.
    ''' </summary>
    Public Function Registro_tabla_uploads(ruta As String, id_tipo_fichero As Integer, tam_bytes As Integer, hash As String) As Integer
        Dim link_tipo_fichero As String = ""
        Dim values_tipo_fichero As String = ""
        If Not id_tipo_fichero = -1 Then
            link_tipo_fichero = ", id_tipo_fichero"
            values_tipo_fichero = ", " & id_tipo_fichero
        End If
        ' The extension is the text after the last dot, and the name is the file name up to its
        ' first dot. For example, C:\docs\informe.v2.pdf gives extension "pdf" and name "informe".
        Dim extension As String = ruta.Split(".")(ruta.Split(".").Count - 1)
        Dim nombre_archivo As String = Path.GetFileName(ruta).Split(".")(0)
        ruta = ruta.Substring(0, ruta.Length - nombre_archivo.Length)
        ' Text values have backslashes and single quotes doubled before being embedded. The state
        ' is fixed at 3, the uploading employee is _auth_id and the time is the server's Now().
        ' The vbCrLf is only whitespace inside the VALUES list.
        Dim sql_ins As String = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, fh_upload, tam_bytes, hash" & link_tipo_fichero & ") " &
                                "VALUES ('" & nombre_archivo.Replace("\", "\\").Replace("'", "''") & "', '" & extension.Replace("\", "\\").Replace("'", "''") & "', 3, " & _auth_id & ", Now(), " & tam_bytes & ", '" & hash.Replace("\", "\\").Replace("'", "''") & "'" & vbCrLf & values_tipo_fichero & ")"

        Dim id_upload As Integer = ejecutar_insert(sql_ins)
        Return id_upload
    End Function
    ''' <summary>
    ''' Uploads the local file at ruta_archivo to ruta_destino on the SFTP server, using port 222
    ''' and the server and password from settings. The remote directory is created first if it does
    ''' not exist. The remote name is the id plus the extension, so id 15 with "pdf" becomes
    ''' "15.pdf". The id passed in is returned unchanged.
    ''' </summary>
    Public Function Subir_archivo_sftp(ByVal lect_hsh As Hashtable, ByVal ruta_destino As String, id_upload As Integer) As Integer

        Dim ruta As String = ""
        Dim extension As String = ""

        For Each valor_hsh As DictionaryEntry In lect_hsh
            If valor_hsh.Key = "ruta_archivo" Then
                ruta = valor_hsh.Value
            ElseIf valor_hsh.Key = "extension" Then
                extension = valor_hsh.Value
            End If
        Next

        ' The Using blocks dispose of the client and the local stream even if connecting or
        ' uploading throws.
        Using cliente_sftp As SftpClient = New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)
            cliente_sftp.Connect()

            If Not cliente_sftp.Exists(ruta_destino) Then
                cliente_sftp.CreateDirectory(ruta_destino)
            End If

            cliente_sftp.ChangeDirectory(ruta_destino)

            Using archivo As FileStream = New FileStream(ruta, FileMode.Open)
                cliente_sftp.BufferSize = 4096
                cliente_sftp.UploadFile(archivo, id_upload & "." & extension)
            End Using
            cliente_sftp.Disconnect()
        End Using

        Return id_upload
    End Function

    ''' <summary>
    ''' Reads the upload id from the "archivo" entry of a list entry built by
    ''' Ubicar_documento_desde_cola. It then queues that id with the settings in hsh and converts
    ''' the id to Integer on the call.
    ''' </summary>
    Public Function Tabla_coladoc(ByVal hsh As Hashtable, ByVal lect_hsh As Hashtable) As Integer

        Dim id_upload As String = ""
        For Each valor_hsh As DictionaryEntry In lect_hsh
            If valor_hsh.Key = "archivo" Then
                id_upload = valor_hsh.Value
            End If
        Next

        Dim id_colaupload As Integer
        id_colaupload = registro_tabla_gestorDocumental_gestion_upload_cola(id_upload, hsh)

        Return id_colaupload
    End Function


    ''' <summary>
    ''' Reads the queue settings from hsh; a key that is missing stays 0. If the upload is already
    ''' queued, the user is told, the document is opened, and the user is asked whether to move it
    ''' to the current queue. On No, the existing queue id is returned unchanged. Otherwise a new
    ''' queue row is inserted.
    ''' </summary>
    Public Function registro_tabla_gestorDocumental_gestion_upload_cola(id_upload As Integer, hsh As Hashtable) As Integer
        Dim sql_ins As String

        Dim cod_empleado As Integer
        Dim id_delegacion As Integer
        Dim id_modulo As Integer
        Dim id_submodulo As Integer
        Dim id_tipo_fichero As Integer
        For Each valor_hsh As DictionaryEntry In hsh
            Select Case valor_hsh.Key
                Case "cod_empleado"
                    cod_empleado = valor_hsh.Value
                Case "id_delegacion"
                    id_delegacion = valor_hsh.Value
                Case "id_modulo"
                    id_modulo = valor_hsh.Value
                Case "id_submodulo"
                    id_submodulo = valor_hsh.Value
                Case "id_tipo_fichero"
                    id_tipo_fichero = valor_hsh.Value
            End Select
        Next
        Dim id_colaupload As String
        If existe_cola(id_upload) Then
            id_colaupload = consulta_string(consulta_id_colaupload_en_cola(id_upload), "id_colaupload")
            MsgBox("El documento ya está asignado a una cola de documentacion")
            abrir_documento_upload(id_upload, "/var/www/html/portalSolvirel/uploads/cola_pendientes")
            If MsgBox("¿Desea asignarlo a la cola actualmente seleccionada?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                id_colaupload = update_tabla_gestorDocumental_gestion_upload_cola(id_colaupload, hsh)
            End If
        Else
            ' Any setting equal to -1 is written as SQL Null. The creator is _auth_id and the
            ' creation time is the server's Now().
            sql_ins = "INSERT INTO gestorDocumental_gestion_upload_cola (id_upload, id_modulo, id_submodulo, id_tipo_fichero, cod_empleado, id_delegacion, e_crear, f_crear) " &
                    "VALUES (" & id_upload & ", " & IIf(id_modulo = -1, "Null", id_modulo) & ", " & vbCrLf & IIf(id_submodulo = -1, "Null", id_submodulo) & ", " & IIf(id_tipo_fichero = -1, "Null", id_tipo_fichero) & ", " & IIf(cod_empleado = -1, "Null", cod_empleado) & ", " & IIf(id_delegacion = -1, "Null", id_delegacion) & ", " & _auth_id & ", Now())"

            id_colaupload = ejecutar_insert(sql_ins)
        End If

        Return id_colaupload
    End Function

    ''' <summary>
    ''' Unpacks "hsh_row" and "archivo" from a list entry. It registers the row data in the custom
    ''' table for the type, then sets the upload's type. The type is updated whatever the
    ''' registration returns, and that result is passed back so callers can test it against -1.
    ''' </summary>
    Public Function tabla_tipo_fichero(lect_hsh As Hashtable, id_tipo_archivo As Integer) As Integer
        Dim id_upload As String = ""


        Dim hsh_row As Hashtable = New Hashtable
        For Each valor_hsh As DictionaryEntry In lect_hsh
            If valor_hsh.Key = "hsh_row" Then
                hsh_row = valor_hsh.Value
            ElseIf valor_hsh.Key = "archivo" Then
                id_upload = valor_hsh.Value
            End If
        Next
        Dim registro As Integer

        registro = registro_tabla_upload_personalizada(id_upload, hsh_row, id_tipo_archivo)

        update_tabla_uploads_poner_tipo_fichero(id_upload, id_tipo_archivo)

        Return registro
    End Function

End Class
End Namespace
