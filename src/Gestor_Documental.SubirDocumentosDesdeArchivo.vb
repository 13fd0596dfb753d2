' Takes the files listed in a grid, whose local folder is shown on a label, and checks each one
' against the uploads table, the document queue and the destination table. It sorts each file into
' a list according to four facts: whether it is already uploaded, whether it is already managed,
' whether it is queued, and whether its grid row holds every field its file type requires. A
' second pass walks those lists in a fixed order. It inserts upload rows, sends files over SFTP,
' creates queue entries, records the file type, marks queue entries as managed and moves remote
' files. Each list entry is a Hashtable. Its "archivo" key holds the file name or the upload id,
' and its "hsh_row" key holds the row's other cells by column name.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Management
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports OpenPop
Imports OpenPop.Pop3
Imports System.Linq
Imports System.Globalization.CultureInfo
Imports AxAcroPDFLib
Imports Renci.SshNet
Imports Renci.SshNet.Sftp


Namespace GestorDocumental
Partial Public Class Gestor_Documental
    ''' <summary>
    ''' hsh_colas is handed whole to Tabla_coladoc, and its "id_tipo_fichero" key drives the
    ''' re-registration query. id_tipo_archivo goes to the completeness check, tabla_uploads and
    ''' tabla_tipo_fichero.
    ''' </summary>
    Public Sub Ubicar_documento_desde_archivo(ByVal hsh_colas As Hashtable, ByVal id_tipo_archivo As Integer)

        Dim dtg_multiple As New DataGridView
        Dim lb_origen As New Label
        Dim tb_ruta As New TextBox

        ' Each search keeps the first control under tlp_archivos with the expected name and
        ' ignores the rest.
        For Each tbl_cps As Control In ObtenerControles(Of DataGridView)(tlp_archivos)
            If tbl_cps.Name = "dtg_multiple" Then
                dtg_multiple = tbl_cps
                Exit For
            End If
        Next

        For Each tbl_cps As Control In ObtenerControles(Of Label)(tlp_archivos)
            If tbl_cps.Name = "lb_origen" Then
                lb_origen = tbl_cps
                Exit For
            End If
        Next

        For Each tbl_cps As Control In ObtenerControles(Of TextBox)(tlp_archivos)
            If tbl_cps.Name = "tb_ruta" Then
                tb_ruta = tbl_cps
                Exit For
            End If
        Next

        ' ruta_origen is the local folder the grid's file names are joined to. ruta_destino is the
        ' remote folder passed to the SFTP helpers.
        Dim ruta_origen As String = lb_origen.Text
        Dim ruta_destino As String = tb_ruta.Text

        ' First-pass lists. Archivos_subir holds new, complete files and Ficheros_subir holds new,
        ' incomplete ones. Ficheros_gestionar and Archivos_gestionar hold uploaded files with no
        ' queue entry, complete and incomplete. Ficheros_movimiento and Archivos_movimiento hold
        ' uploaded, queued files, complete and incomplete, when they are being re-registered.
        Dim hshArchivos_subir As List(Of Hashtable) = New List(Of Hashtable)
        Dim hshFicheros_subir As List(Of Hashtable) = New List(Of Hashtable)
        Dim hshArchivos_gestionar As List(Of Hashtable) = New List(Of Hashtable)
        Dim hshFicheros_gestionar As List(Of Hashtable) = New List(Of Hashtable)
        Dim hshArchivos_movimiento As List(Of Hashtable) = New List(Of Hashtable)
        Dim hshFicheros_movimiento As List(Of Hashtable) = New List(Of Hashtable)

        Dim hshArchivos_error As List(Of Hashtable) = New List(Of Hashtable)
        ' hshFicheros_error receives uploaded files that are queued, complete and not yet managed.
        Dim hshFicheros_error As List(Of Hashtable) = New List(Of Hashtable)

        ' Assigning Nothing to an Integer stores 0, the same value every second-pass loop uses to
        ' reset these ids.
        Dim idupload As Integer = Nothing
        Dim id_colaupload As Integer
        Dim id_tipo_fichero As Integer

        ' Each grid row is classified here, and nothing is written until all rows have been
        ' sorted.
        For i As Integer = 0 To dtg_multiple.Rows.Count - 1
            Dim nom_doc As String = dtg_multiple.Rows(i).Cells("Archivo").Value
            Dim ruta_completa As String = IO.Path.Combine(ruta_origen, nom_doc)

            'Comprobar si archivo esta subido o no
            Dim ext_doc As String = ruta_completa.Split(".")(ruta_completa.Split(".").Count - 1)
            ' ext_doc above is the text after the last dot of the full path:
            ' "C:\in\informe.v2.pdf" gives "pdf". A path with no dot gives the whole path back.
            Dim is_uploaded As Boolean = existe_upload(ruta_completa)

            ' Copies every column except "Archivo", keyed by column name. This same Hashtable
            ' becomes the "hsh_row" of whichever list entry is built for the row.
            Dim hsh_archivo_y_row As Hashtable = New Hashtable

            For Each col As DataGridViewColumn In dtg_multiple.Columns
                If col.Name <> "Archivo" Then
                    hsh_archivo_y_row.Add(col.Name, dtg_multiple.Rows(i).Cells(col.Name).Value)
                End If
            Next

            'Comprobar si archivo esta completo para archivar
            Dim is_completo As Boolean = archivo_completo_para_archivar_por_tipo_fichero(hsh_archivo_y_row, id_tipo_archivo)

            'Si archivo esta subido (en tabla uploads) 
            If is_uploaded = False Then

                'Tamano archivo
                Dim tamano_archivo As Long = FileLen(ruta_completa)

                'Hash archivo
                Dim hash_archivoadjunto As String = CreateMD5Sum(ruta_completa)

                'Si archivo esta completo
                If is_completo = False Then
                    'hashtable
                    Dim hsh_archivo_sin_completar = New Hashtable
                    ' New-file entries carry the local path, size, hash and extension besides the
                    ' name and the row. "archivo" holds the file name until the second pass swaps
                    ' in the upload id. Incomplete new files land in hshFicheros_subir.
                    hsh_archivo_sin_completar.Add("archivo", nom_doc)
                    hsh_archivo_sin_completar.Add("hsh_row", hsh_archivo_y_row)
                    hsh_archivo_sin_completar.Add("ruta_archivo", ruta_completa)
                    hsh_archivo_sin_completar.Add("tamano", tamano_archivo)
                    hsh_archivo_sin_completar.Add("hash", hash_archivoadjunto)
                    hsh_archivo_sin_completar.Add("extension", ext_doc)

                    'Meter en hastables subir sin completar
                    hshFicheros_subir.Add(hsh_archivo_sin_completar)
                Else
                    'hashtable
                    Dim hsh_archivo_completo As Hashtable = New Hashtable
                    ' Complete new files land in hshArchivos_subir, the only new files later sent
                    ' to ruta_destino.
                    hsh_archivo_completo.Add("archivo", nom_doc)
                    hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                    hsh_archivo_completo.Add("ruta_archivo", ruta_completa)
                    hsh_archivo_completo.Add("tamano", tamano_archivo)
                    hsh_archivo_completo.Add("hash", hash_archivoadjunto)
                    hsh_archivo_completo.Add("extension", ext_doc)

                    'Meter en hastables subir 
                    hshArchivos_subir.Add(hsh_archivo_completo)
                End If
            Else
                'Comprobar si esta gestionado
                Dim hash_archivoadjunto As String = CreateMD5Sum(ruta_completa)
                ' The upload is found by content hash, not by name, so a renamed copy of an
                ' uploaded file matches the same row. The returned String is converted to Integer
                ' on assignment.
                idupload = consulta_string("SELECT id_upload FROM uploads WHERE hash = '" & hash_archivoadjunto & "'", "id_upload")
                'Si archivo esta gestionado (gestorDocumental_gestion_upload_cola (f_eliminar & f_gestion no nulls)) 
                If doc_gestionado(idupload) = True Then

                    ' Answering No adds the file to no list, so it is skipped in the second pass.
                    If MsgBox("El documento " & nom_doc & "se encuentra gestionado y regirstrado en la tabla destino, desea volver a registrarlo en otro registro de la tabla destino?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        Dim dtb_multidoc As DataTable = New DataTable

                        Dim str_qry_multidoc As String = ""
                        Dim tb_ificheros As String = ""
                        Dim id_gestordocumental As Integer

                        Dim nm_cmp_id_upload As String = ""

                        ' Reads the file type from hsh_colas and asks for the field name of that
                        ' type's principal field. If the key is absent, nm_cmp_id_upload stays "".
                        For Each hsh_elm As DictionaryEntry In hsh_colas
                            If hsh_elm.Key = "id_tipo_fichero" Then
                                nm_cmp_id_upload = consulta_string(consulta_is_principal(-1, hsh_elm.Value), "campo_id_tabla")
                                Exit For
                            End If
                        Next

                        Dim val_campo_comparar As String = ""

                        'Determinar valor campo id_uplaod
                        For Each col As DataGridViewColumn In dtg_multiple.Columns
                            ' Takes that field's value from the current grid row. It stays "" if
                            ' the grid has no such column.
                            If col.Name = nm_cmp_id_upload Then
                                val_campo_comparar = dtg_multiple.Rows(i).Cells(col.Name).Value
                                Exit For
                            End If
                        Next

                        For Each hsh_elm As DictionaryEntry In hsh_colas
                            If hsh_elm.Key = "id_tipo_fichero" Then
                                ' Both lookups use the same file type: one for the destination
                                ' table's name and one for its gestor id, which selects its field
                                ' definitions.
                                tb_ificheros = consulta_string("SELECT tabla_upload FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & hsh_elm.Value, "tabla_upload")
                                id_gestordocumental = consulta_string("SELECT id_gestordocumental FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & hsh_elm.Value, "id_gestordocumental")

                                Dim str_joins As String = ""
                                Dim str_campos_alternos As String = ""

                                Dim n_alias As Integer = 0
                                ' Only required, visible fields are read, with the principal field
                                ' first.
                                dtb_multidoc = consulta_datatable("SELECT * FROM gestorDocumental_gestion_upload_campos WHERE is_visible_campo_requerido = '1' AND id_gestordocumental = " & id_gestordocumental & " ORDER BY is_principal DESC")

                                For Each dr_row In dtb_multidoc.Rows
                                    ' Aliases count from 0, so joined tables are a0, a1 and so on,
                                    ' never clashing with "a", the destination table.
                                    Dim str_alias As String = "a" & n_alias
                                    If IsDBNull(dr_row("tabla_origen_campo")) Then
                                        str_campos_alternos = str_campos_alternos & "a." & dr_row("cod_campo") & ", "
                                    Else
                                        ' A field with an origin table shows that table's
                                        ' campo_ver_doc, or campo_id_tabla when that is null. For
                                        ' example, cod_campo "id_cliente", origin "clientes",
                                        ' campo_id_tabla "id" and campo_ver_doc "nombre" at alias
                                        ' 0 add "a0.nombre, " and " LEFT JOIN clientes AS a0 ON
                                        ' a0.id=a.id_cliente ".
                                        str_campos_alternos = str_campos_alternos & str_alias & "." & IIf(IsDBNull(dr_row("campo_ver_doc")), dr_row("campo_id_tabla"), dr_row("campo_ver_doc")) & ", "
                                        str_joins = str_joins & " LEFT JOIN " & dr_row("tabla_origen_campo") & " AS a" & n_alias & " ON a" & n_alias & "." & dr_row("campo_id_tabla") & "=a." & dr_row("cod_campo") & " "
                                    End If
                                    n_alias += 1
                                Next

                                ' Drops the final ", ". With no field rows the string is empty,
                                ' and Substring is given a negative length and throws.
                                str_campos_alternos = str_campos_alternos.Substring(0, str_campos_alternos.Length - 2)

                                ' Continuing the example, with a second field "fecha" that has no
                                ' origin, the query is "SELECT a.id_upload, a0.nombre, a.fecha
                                ' FROM <table> as a LEFT JOIN clientes AS a0 ...".
                                str_qry_multidoc = "SELECT a.id_upload, " + " " + str_campos_alternos + " FROM " + tb_ificheros + " as a " + str_joins

                                Exit For
                            End If
                        Next

                        ' If hsh_colas had no "id_tipo_fichero" key, str_qry_multidoc is still ""
                        ' when passed here.
                        dtb_multidoc = consulta_datatable(str_qry_multidoc)

                        Dim existe As Boolean = False

                        For Each dr_row In dtb_multidoc.Rows
                            ' The result column is looked up by the principal field's name, and
                            ' existe becomes true on the first non-null value equal to the grid
                            ' value.
                            If Not IsDBNull(dr_row(nm_cmp_id_upload)) AndAlso dr_row(nm_cmp_id_upload) = val_campo_comparar Then
                                existe = True
                                Exit For
                            End If
                        Next

                        ' Re-registration goes ahead only when no destination row already holds
                        ' that value. The entries built here carry only the upload id and the row.
                        If existe = False Then
                            ' Queued files go to a movimiento list: incomplete to
                            ' hshArchivos_movimiento, complete to hshFicheros_movimiento.
                            If existe_cola(idupload) Then
                                If is_completo = False Then
                                    Dim hsh_archivo_completo As Hashtable = New Hashtable
                                    hsh_archivo_completo.Add("archivo", idupload)
                                    hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                                    hshArchivos_movimiento.Add(hsh_archivo_completo)
                                Else
                                    Dim hsh_archivo_completo As Hashtable = New Hashtable
                                    hsh_archivo_completo.Add("archivo", idupload)
                                    hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                                    hshFicheros_movimiento.Add(hsh_archivo_completo)
                                End If
                            Else
                                'Si archivo no esta en cola gestionar archivo 
                                If is_completo = False Then
                                    ' Files with no queue entry go to a gestionar list, split the
                                    ' same way by completeness.
                                    Dim hsh_archivo_completo As Hashtable = New Hashtable
                                    hsh_archivo_completo.Add("archivo", idupload)
                                    hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                                    hshArchivos_gestionar.Add(hsh_archivo_completo)
                                Else
                                    Dim hsh_archivo_completo As Hashtable = New Hashtable
                                    hsh_archivo_completo.Add("archivo", idupload)
                                    hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                                    hshFicheros_gestionar.Add(hsh_archivo_completo)
                                End If
                            End If
                        End If
                    End If


                Else
                    'Si archivo esta en cola
                    If existe_cola(idupload) Then
                        'Si archivo esta completo
                        If is_completo = False Then
                            'hashtable
                            Dim hsh_archivo_completo As Hashtable = New Hashtable
                            ' Unmanaged, queued files: incomplete ones go to
                            ' hshArchivos_movimiento, but complete ones go to hshFicheros_error,
                            ' unlike the re-registration path. Both carry the extension.
                            hsh_archivo_completo.Add("archivo", idupload)
                            hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                            hsh_archivo_completo.Add("extension", ext_doc)
                            hshArchivos_movimiento.Add(hsh_archivo_completo)
                        Else
                            'hashtable
                            Dim hsh_archivo_completo As Hashtable = New Hashtable
                            hsh_archivo_completo.Add("archivo", idupload)
                            hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                            hsh_archivo_completo.Add("extension", ext_doc)
                            hshFicheros_error.Add(hsh_archivo_completo)
                        End If

                    Else
                        'Si archivo no esta en cola gestionar archivo 
                        If is_completo = False Then
                            'hashtable
                            Dim hsh_archivo_completo As Hashtable = New Hashtable
                            ' Unmanaged files with no queue entry are split by completeness into
                            ' the two gestionar lists.
                            hsh_archivo_completo.Add("archivo", idupload)
                            hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                            hshArchivos_gestionar.Add(hsh_archivo_completo)
                        Else
                            'hashtable
                            Dim hsh_archivo_completo As Hashtable = New Hashtable
                            hsh_archivo_completo.Add("archivo", idupload)
                            hsh_archivo_completo.Add("hsh_row", hsh_archivo_y_row)
                            hshFicheros_gestionar.Add(hsh_archivo_completo)
                        End If
                    End If
                End If
            End If
        Next


        'Se suben archivos que no están ni en uploads ni en la cola 
        If hshArchivos_subir.Count <> 0 Then
            ' Order matters. The upload row is created first, so its id can be passed to the SFTP
            ' transfer. The id that transfer returns is then used from here on.
            For i = 0 To hshArchivos_subir.Count - 1
                Dim archivos_hsh As Hashtable = hshArchivos_subir.Item(i)
                'Recupero el IdUplaod del nuevo archivo
                idupload = tabla_uploads(archivos_hsh, id_tipo_archivo)

                'Recupero el nombre del archivo para pasarlo 
                idupload = Subir_archivo_sftp(archivos_hsh, ruta_destino, idupload)

                'Paso el nuevo idUplaod
                ' Hashtable cannot be changed while it is being enumerated, so the loop walks a
                ' clone and refills the cleared original, putting the upload id under "archivo" in
                ' place of the file name. archivos_hsh is the same object stored in
                ' hshArchivos_subir, so that list entry changes as well.
                Dim clon_hash_archivos_cola As Hashtable = archivos_hsh.Clone
                archivos_hsh.Clear()
                For Each hsh_cps_upload As DictionaryEntry In clon_hash_archivos_cola
                    If hsh_cps_upload.Key = "archivo" Then
                        archivos_hsh.Add("archivo", idupload)
                    Else
                        archivos_hsh.Add(hsh_cps_upload.Key, hsh_cps_upload.Value)
                    End If
                Next


                ' This runs after the rewrite above, so Tabla_coladoc sees the upload id under
                ' "archivo". A -1 from tabla_tipo_fichero leaves the new queue entry unmarked.
                id_colaupload = Tabla_coladoc(hsh_colas, archivos_hsh)
                id_tipo_fichero = tabla_tipo_fichero(archivos_hsh, id_tipo_archivo)

                If id_tipo_fichero <> -1 Then
                    tabla_coladoc_gestionado(id_colaupload)
                End If

                ' Resets to 0 so no id carries over to the next entry.
                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If

        'Actualizar archivos que están en la cola y gestionan uplaod y cola en el destino
        If hshFicheros_gestionar.Count <> 0 Then
            ' These files are already uploaded but not queued, so they get only a queue entry and
            ' a type record, with no transfer.
            For i = 0 To hshFicheros_gestionar.Count - 1
                Dim archivos_hsh As Hashtable = hshFicheros_gestionar.Item(i)

                id_colaupload = Tabla_coladoc(hsh_colas, archivos_hsh)
                id_tipo_fichero = tabla_tipo_fichero(archivos_hsh, id_tipo_archivo)

                If id_tipo_fichero <> -1 Then
                    tabla_coladoc_gestionado(id_colaupload)
                End If

                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If


        'Actualizar archivos que están en la cola y se gestionan los datos del cola en el destino
        If hshFicheros_error.Count <> 0 Then
            ' These files already have a queue entry, so it is looked up instead of created: the
            ' one for this upload whose f_eliminar and f_gestionar are both null.
            For i = 0 To hshFicheros_error.Count - 1
                Dim archivos_hsh As Hashtable = hshFicheros_error.Item(i)

                ' "archivo" holds the upload id here, set in the first pass.
                For Each hsh_elm As DictionaryEntry In archivos_hsh
                    If hsh_elm.Key = "archivo" Then
                        idupload = hsh_elm.Value
                    End If
                Next

                id_colaupload = consulta_string("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE (f_eliminar IS NULL AND f_gestionar IS NULL) AND id_upload = " & idupload, "id_colaupload")

                id_tipo_fichero = tabla_tipo_fichero(archivos_hsh, id_tipo_archivo)

                If id_tipo_fichero <> -1 Then
                    tabla_coladoc_gestionado(id_colaupload)
                End If

                If id_tipo_fichero <> -1 Then
                    ' The remote file is moved only when a file type was recorded, the same
                    ' condition that marks the queue entry.
                    cambiar_de_directorio_sftp(archivos_hsh, ruta_destino)
                End If

                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If


        'Actualizar archivos en la cola y mover a la cola de errores. Que no han sido gestionados por el campo es obligatorio manualmente vacio
        If hshFicheros_movimiento.Count <> 0 Then
            For i = 0 To hshFicheros_movimiento.Count - 1
                Dim archivos_hsh As Hashtable = hshFicheros_movimiento.Item(i)

                ' Unlike the error list, these entries get a new queue entry through Tabla_coladoc
                ' even though one already exists, and are then marked and moved like the error
                ' list.
                id_colaupload = Tabla_coladoc(hsh_colas, archivos_hsh)
                id_tipo_fichero = tabla_tipo_fichero(archivos_hsh, id_tipo_archivo)

                If id_tipo_fichero <> -1 Then
                    tabla_coladoc_gestionado(id_colaupload)
                End If

                If id_tipo_fichero <> -1 Then
                    cambiar_de_directorio_sftp(archivos_hsh, ruta_destino)
                End If

                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If


        'Actualizar archivos en la cola y mover a la cola de errores. Que no han sido gestionados por el campo es obligatorio manualmente vacio
        If hshArchivos_movimiento.Count <> 0 Then
            For i = 0 To hshArchivos_movimiento.Count - 1
                Dim archivos_hsh As Hashtable = hshArchivos_movimiento.Item(i)
                ' Incomplete files only get a queue entry, and no file type is recorded for them.
                id_colaupload = Tabla_coladoc(hsh_colas, archivos_hsh)

                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If



        'Actualizar archivos en la cola y mover a la cola de errores. Que no han sido gestionados por el campo es obligatorio manualmente vacio
        If hshArchivos_gestionar.Count <> 0 Then
            For i = 0 To hshArchivos_gestionar.Count - 1
                Dim archivos_hsh As Hashtable = hshArchivos_gestionar.Item(i)
                ' Same handling as the incomplete movimiento entries: a queue entry only.
                id_colaupload = Tabla_coladoc(hsh_colas, archivos_hsh)

                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If


        'Insertar en uploads y cola archivos que no están en la taba uplaods ni en la tabla cola 
        If hshFicheros_subir.Count <> 0 Then
            For i = 0 To hshFicheros_subir.Count - 1
                Dim archivos_hsh As Hashtable = hshFicheros_subir.Item(i)
                ' Incomplete new files get an upload row and a transfer, but to a fixed pending
                ' folder instead of ruta_destino.
                idupload = tabla_uploads(archivos_hsh, id_tipo_archivo)
                'no tiene tipo_fichero + cola_docgestionado(es imprescindible haber creado previamente la cola) + ver que no esta gestionado.
                idupload = Subir_archivo_sftp(archivos_hsh, "/var/www/html/portalSolvirel/uploads/cola_pendientes", idupload)

                ' Same swap as for complete uploads: the file name under "archivo" is replaced by
                ' the upload id before the queue entry is created.
                Dim clon_hash_archivos_cola As Hashtable = archivos_hsh.Clone
                archivos_hsh.Clear()
                For Each hsh_cps_upload As DictionaryEntry In clon_hash_archivos_cola
                    If hsh_cps_upload.Key = "archivo" Then
                        archivos_hsh.Add("archivo", idupload)
                    Else
                        archivos_hsh.Add(hsh_cps_upload.Key, hsh_cps_upload.Value)
                    End If
                Next

                ' No file type is recorded and nothing is marked as managed, so these entries stay
                ' pending in the queue.
                id_colaupload = Tabla_coladoc(hsh_colas, archivos_hsh)

                idupload = Nothing
                id_colaupload = Nothing
                id_tipo_fichero = Nothing

            Next
        End If

        ' Shown once, however many rows were processed or skipped.
        MsgBox("Proceso concluido", MsgBoxStyle.OkOnly)

    End Sub

End Class
End Namespace
