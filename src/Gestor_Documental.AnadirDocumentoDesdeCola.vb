' Places uploaded documents in their destination records. An event handler reads the selected
' queue codes and checks which source panel tlp_archivos shows, then dispatches to file-based or
' queue-based placement. The queue path reads each grid row and sorts it by two tests: whether its
' upload is already managed, and whether its row data is complete for the file type. Pending
' complete files get a destination table entry and are passed, with the path box text, to
' cambiar_de_directorio_sftp. Already-managed files are re-registered only after a yes/no prompt,
' and incomplete ones go through Tabla_coladoc.
Imports Renci.SshNet

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' hsh_colas holds the selected queue codes and is only handed on to Tabla_coladoc.
    ''' id_tipo_archivo decides which row fields count as complete and which destination table
    ''' applies.
    ''' </summary>
    Public Sub Ubicar_documento_individual_desde_cola(hsh_colas As Hashtable, id_tipo_archivo As Integer)
        Dim dtg As New DataGridView
        Dim tb_ruta As New TextBox
        ' If no grid named dtg_multiple exists, the empty grid created above stays in use and the
        ' row loop does nothing. Likewise, a missing tb_ruta leaves ruta_sftp empty.
        For Each dtg_multiple In Me.ObtenerControles(Of DataGridView)(tlp_archivos)
            If dtg_multiple.Name = "dtg_multiple" Then
                dtg = dtg_multiple
                Exit For
            End If
        Next
        For Each tb_ruta_sftp In Me.ObtenerControles(Of TextBox)(tlp_archivos)
            If tb_ruta_sftp.Name = "tb_ruta" Then
                tb_ruta = tb_ruta_sftp
                Exit For
            End If
        Next
        Dim ruta_sftp As String = tb_ruta.Text
        Dim id_upload As Integer
        Dim id_colaupload As Integer
        Dim id_tablas As Integer
        Dim lst_cola_gestionar As New List(Of Hashtable)
        Dim lst_cola_gestionar_mas_extension As New List(Of Hashtable)
        Dim lst_cola_gestionando As New List(Of Hashtable)
        Dim lst_cola_gestionado As New List(Of Hashtable)
        For row = 0 To dtg.Rows.Count - 1
            ' The Archivo cell text starts with the queue id followed by '<', so '57<...' gives
            ' 57. Text without a leading integer makes CInt throw.
            id_colaupload = CInt(dtg.Rows(row).Cells("Archivo").Value.ToString.Split("<"c)(0))
            ' A row whose queue entry was managed or reassigned after the list was loaded is no
            ' longer pending, and is skipped.
            If consulta_string(consulta_id_upload_en_cola(id_colaupload), "id_upload") = "" Then Continue For
            id_upload = CInt(consulta_string(consulta_id_upload_en_cola(id_colaupload), "id_upload"))
            ' The extension is stored only for rows whose upload is not yet managed.
            Dim extension As String = consulta_string("SELECT extension FROM uploads WHERE id_upload = " & id_upload, "extension")
            'DISTRIBUCION
            'Busqueda en cola de gestionados en el destino
            Dim hsh_row As New Hashtable
            ' hsh_row holds every column except Archivo, keyed by column name. The completeness
            ' check and the later table calls read it.
            For Each col As DataGridViewColumn In dtg.Columns
                If col.Name <> "Archivo" Then
                    hsh_row.Add(col.Name, dtg.Rows(row).Cells(col.Name).Value)
                End If
            Next
            Dim bool_archivo_completo As Boolean = archivo_completo_para_archivar_por_tipo_fichero(hsh_row, id_tipo_archivo)
            ' Rows fall into four lists. Managed and complete rows go to gestionado, managed but
            ' incomplete rows to gestionando, unmanaged complete rows to gestionar, and unmanaged
            ' incomplete rows to gestionar_mas_extension. Rows for which existe_cola is false land
            ' in no list and are ignored.
            If doc_gestionado(id_upload) Then
                If existe_cola(id_upload) Then
                    If bool_archivo_completo = False Then
                        'Cola de gestionados incompleta
                        Dim hsh_archivo As New Hashtable
                        hsh_archivo.Add("archivo", id_upload)
                        hsh_archivo.Add("hsh_row", hsh_row)
                        lst_cola_gestionando.Add(hsh_archivo)
                    Else
                        ''Cola de gestionados completa
                        Dim hsh_archivo As New Hashtable
                        hsh_archivo.Add("archivo", id_upload)
                        hsh_archivo.Add("hsh_row", hsh_row)
                        lst_cola_gestionado.Add(hsh_archivo)
                    End If
                End If
            Else
                'Cola a gestionar
                If existe_cola(id_upload) Then
                    If bool_archivo_completo = False Then
                        'Cola a gestionar incompleta
                        Dim hsh_archivo As New Hashtable
                        hsh_archivo.Add("archivo", id_upload)
                        hsh_archivo.Add("hsh_row", hsh_row)
                        hsh_archivo.Add("extension", extension)
                        lst_cola_gestionar_mas_extension.Add(hsh_archivo)
                    Else
                        ''Cola a gestionar completa
                        Dim hsh_archivo As New Hashtable
                        hsh_archivo.Add("archivo", id_upload)
                        hsh_archivo.Add("hsh_row", hsh_row)
                        hsh_archivo.Add("extension", extension)
                        lst_cola_gestionar.Add(hsh_archivo)

                    End If
                End If
            End If
        Next
        If lst_cola_gestionar.Count <> 0 Then
            For cola_a_gestionar As Integer = 0 To lst_cola_gestionar.Count - 1
                Dim hsh_gestionar As Hashtable = lst_cola_gestionar(cola_a_gestionar)
                Dim id_tabla_cola As Integer
                For Each archivo_gestiona_archivo As DictionaryEntry In hsh_gestionar
                    If archivo_gestiona_archivo.Key = "archivo" Then id_upload = archivo_gestiona_archivo.Value
                Next
                ' The queue id is read again, limited to entries neither deleted nor managed,
                ' because the value left from the row loop belongs to the last row read.
                id_colaupload = consulta_string("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE (f_eliminar IS NULL AND f_gestionar IS NULL) AND id_upload = " & id_upload, "id_colaupload")
                id_tablas = tabla_tipo_fichero(hsh_gestionar, id_tipo_archivo)
                ' A result of -1 from tabla_tipo_fichero skips both the queue update and the SFTP
                ' step for this item.
                If id_tablas <> -1 Then
                    id_tabla_cola = tabla_coladoc_gestionado(id_colaupload)
                End If
                If id_tablas <> -1 Then
                    id_tabla_cola = cambiar_de_directorio_sftp(hsh_gestionar, ruta_sftp)
                End If
                ' Assigning Nothing to an Integer sets it to 0, so each item starts from zeroed
                ' ids.
                id_upload = Nothing
                id_colaupload = Nothing
                id_tablas = Nothing
                id_tabla_cola = Nothing
            Next
        End If
        'CONSULTA si se quiere almacenar a la tabla definitiva
        If lst_cola_gestionado.Count <> 0 Then
            For archivo_gestion_completo_existente As Integer = 0 To lst_cola_gestionado.Count - 1
                ' The question is asked once per item, so two managed complete rows mean two
                ' prompts. Answering No leaves that item untouched.
                If MsgBox("El documento se encuentra gestionado y regirstrado en la tabla destino, desea volver a registrarlo en otro registro de la tabla destino?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim hsh_gestionado As Hashtable = lst_cola_gestionado(archivo_gestion_completo_existente)
                    ' Tabla_coladoc supplies the queue id that tabla_coladoc_gestionado then uses.
                    id_colaupload = Tabla_coladoc(hsh_colas, hsh_gestionado)
                    id_tablas = tabla_tipo_fichero(hsh_gestionado, id_tipo_archivo)
                    Dim id_tabla_cola As Integer
                    If id_tablas <> -1 Then
                        id_tabla_cola = tabla_coladoc_gestionado(id_colaupload)
                    End If
                    If id_tablas <> -1 Then
                        id_tabla_cola = cambiar_de_directorio_sftp(hsh_gestionado, ruta_sftp)
                    End If
                    id_upload = Nothing
                    id_colaupload = Nothing
                    id_tablas = Nothing
                    id_tabla_cola = Nothing
                End If
            Next
        End If
        If lst_cola_gestionando.Count <> 0 Then
            ' Unlike the managed complete case, one answer covers every incomplete managed item.
            ' Only Tabla_coladoc runs for these items, with no destination table or SFTP step.
            If MsgBox("El documento se encuentra gestionado y regirstrado en la tabla destino, desea volver a registrarlo en otro registro de la tabla destino?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For cola_gestionando As Integer = 0 To lst_cola_gestionando.Count - 1
                    Dim hsh_gestionando As Hashtable = lst_cola_gestionando(cola_gestionando)
                    id_colaupload = Tabla_coladoc(hsh_colas, hsh_gestionando)
                    id_upload = Nothing
                    id_colaupload = Nothing
                    id_tablas = Nothing
                Next
            End If
        End If
        If lst_cola_gestionar_mas_extension.Count <> 0 Then
            ' Incomplete files not yet managed stay in the queue; Tabla_coladoc offers to reassign
            ' each one to the selected codes.
            For cola_gestionar_incompleta As Integer = 0 To lst_cola_gestionar_mas_extension.Count - 1
                id_colaupload = Tabla_coladoc(hsh_colas, lst_cola_gestionar_mas_extension(cola_gestionar_incompleta))
            Next
        End If
        ' This message shows even when the grid had no rows or every prompt was declined.
        MsgBox("Proceso concluido")
    End Sub

    Public Sub Ubicar_documento_definitivo(sender As Object, e As EventArgs)
        ' id_tipo_archivo stays 0 when the selection has no id_tipo_fichero key.
        Dim hsh_colas As Hashtable = colas_seleccionadas()
        Dim id_tipo_archivo As Integer = 0
        For Each dto_items_archivos_a_trabajar As DictionaryEntry In hsh_colas
            If dto_items_archivos_a_trabajar.Key = "id_tipo_fichero" Then id_tipo_archivo = dto_items_archivos_a_trabajar.Value
        Next
        Dim gb_carpeta As New GroupBox
        Dim nombre_gb_carpeta As String = ""
        ' The cell at column 0, row 1 of tlp_archivos holds the source panel, and its name picks
        ' file-based or queue-based placement. Any other name, or an empty cell, does nothing. The
        ' control found there must be a GroupBox at runtime for the assignment to succeed.
        If Not IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) Then
            gb_carpeta = tlp_archivos.GetControlFromPosition(0, 1)
            nombre_gb_carpeta = gb_carpeta.Name
        End If
        If nombre_gb_carpeta = "gb_openfile_directory" Then
            Ubicar_documento_desde_archivo(hsh_colas, id_tipo_archivo)
        ElseIf nombre_gb_carpeta = "gb_opencola" Then
            Ubicar_documento_desde_cola(hsh_colas, id_tipo_archivo)
        End If

    End Sub

End Class
End Namespace
