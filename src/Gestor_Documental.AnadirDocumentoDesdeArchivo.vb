' Takes the one file selected in a list on the form, gathers the values typed into the
' required-field controls, and computes the file's path, size, MD5 hash and extension. It then
' sorts the file into one of several lists. The choice depends on whether an upload with the same
' hash already exists, whether that upload is already managed, whether it sits in a queue, and
' whether the required fields are complete. Each list is then processed in a fixed order by helper
' calls that create records and upload or move the file. A closing message box ends every run. The
' lists are locals, so each call starts empty and holds at most the single selected file.
Imports System.Data.SqlClient
Imports MySqlConnector
Imports OpenPop.Pop3
Imports OpenPop.Mime
Imports System.Environment
Imports Renci.SshNet
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Xml.Serialization

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' hsh_colas is scanned only for its "id_tipo_fichero" key and is passed whole to
    ''' Tabla_coladoc; id_tipo_archivo chooses the required fields, the completeness rule and the
    ''' tipo_fichero record.
    ''' </summary>
    Public Sub Ubicar_documento_individual_desde_archivo(hsh_colas As Hashtable, id_tipo_archivo As Integer)

        ' These fresh controls are the defaults; if no control with the matching name exists under
        ' tlp_archivos, they stay empty. For example, an empty LstArchivos has no selection, so
        ' nothing is classified and only the final message appears.
        Dim lb_origen As New Label
        Dim tb_ruta As New TextBox
        Dim LstArchivos As New ListBox
        Dim tlp_gb_campo_requerido As New TableLayoutPanel

        ' Each of the four searches keeps the first control of that type whose Name matches
        ' exactly and stops there.
        For Each archivoPDF As Control In ObtenerControles(Of Label)(Me.tlp_archivos)
            If archivoPDF.Name = "lb_origen" Then
                lb_origen = CType(archivoPDF, Label)
                Exit For
            End If
        Next
        For Each archivoPDF As Control In ObtenerControles(Of TextBox)(Me.tlp_archivos)
            If archivoPDF.Name = "tb_ruta" Then
                tb_ruta = CType(archivoPDF, TextBox)
                Exit For
            End If
        Next
        For Each archivoPDF As Control In ObtenerControles(Of ListBox)(Me.tlp_archivos)
            If archivoPDF.Name = "LstArchivos" Then
                LstArchivos = CType(archivoPDF, ListBox)
                Exit For
            End If
        Next
        For Each archivoPDF As Control In ObtenerControles(Of TableLayoutPanel)(Me.tlp_archivos)
            If archivoPDF.Name = "tlp_gb_campo_requerido" Then
                tlp_gb_campo_requerido = CType(archivoPDF, TableLayoutPanel)
                Exit For
            End If
        Next

        ' The label's text is the local source folder of the selected file; the text box holds the
        ' remote folder that complete files are uploaded or moved to.
        Dim carpeta_origen As String = lb_origen.Text
        Dim carpeta_destino As String = tb_ruta.Text

        ' Classification targets: Destino gets new complete files and PDF new incomplete ones. For
        ' an existing upload, the lists depend on queue state and completeness. Cola_destino and
        ' Cola_pendiente hold queued files, complete and incomplete. Actualizados_BD_Eliminados
        ' and Actualizados_BD hold unqueued files, complete and incomplete.
        ' Cola_Gestionados_pendiente is filled only by the re-register branch.
        Dim LstArchivosDestino As List(Of Hashtable) = New List(Of Hashtable)
        Dim LstArchivos_Actualizados_BD_Eliminados As List(Of Hashtable) = New List(Of Hashtable)
        Dim LstArchivosExistentes_Cola_destino As List(Of Hashtable) = New List(Of Hashtable)
        Dim LstArchivosExistentes_Cola_Gestionados_destino As List(Of Hashtable) = New List(Of Hashtable)

        Dim LstArchivosPDF As List(Of Hashtable) = New List(Of Hashtable)
        Dim lsArchivos_Actualizados_BD As List(Of Hashtable) = New List(Of Hashtable)

        Dim LstArchivosExistentes_Cola_pendiente As List(Of Hashtable) = New List(Of Hashtable)
        Dim LstArchivosExistentes_Cola_Gestionados_pendiente As List(Of Hashtable) = New List(Of Hashtable)

        ' Exactly one selection is required; with none or several, every list stays empty and the
        ' processing blocks below do nothing.
        If LstArchivos.SelectedItems.Count = 1 Then
            Dim archivo As String = ""
            ' Given the check above, this loop runs once and leaves archivo holding the selected
            ' item's text.
            For i As Integer = 0 To LstArchivos.SelectedItems.Count - 1

                archivo = LstArchivos.SelectedItems.Item(i)
            Next

            Dim ruta_archivo As String = System.IO.Path.Combine(carpeta_origen, archivo)
            ' Takes the text after the last dot in the whole path, e.g. "factura.v2.pdf" gives
            ' "pdf"; a name without a dot yields whatever follows the last dot elsewhere in the
            ' path, or the whole path.
            Dim extension As String = ruta_archivo.Split(".")(ruta_archivo.Split(".").Count - 1)
            ' This flag splits the flow: false means a brand-new file to upload, true means an
            ' upload already recorded, found again below by its hash.
            Dim existe_archivo_en_tabla_upload As Boolean = existe_upload(ruta_archivo)

            '##VALIDAMOS SI ESTA COMPLETO PARA PONERLO EN COLA_PENDIENTES O GESTIONADOS

            Dim hsh_campos_requeridos As New Hashtable
            ' For each required field of the type, the first button whose Name contains cod_campo
            ' is located. The value is then read from the control one column to its right in the
            ' same row. For example, a button at column 0, row 2 reads the control at column 1,
            ' row 2. A field with no matching button is left out of hsh_campos_requeridos. Two
            ' rows with the same cod_campo make Hashtable.Add throw.
            Dim sql_campos_requeridos As String = consulta_campos_requeridos(id_tipo_archivo)
            Dim dt_campos_requeridos As DataTable = consulta_datatable(sql_campos_requeridos)
            For Each fila As Object In dt_campos_requeridos.Rows

                Dim control As Object

                For Each btn As Button In ObtenerControles(Of Button)(tlp_gb_campo_requerido)
                    If btn.Name.Contains(fila("cod_campo")) Then

                        Dim myRow As Integer = tlp_gb_campo_requerido.GetPositionFromControl(btn).Row
                        Dim myCol As Integer = tlp_gb_campo_requerido.GetPositionFromControl(btn).Column

                        control = tlp_gb_campo_requerido.GetControlFromPosition(myCol + 1, myRow)

                        Dim dato_campo As String = dato_campo_requerido(control)

                        hsh_campos_requeridos.Add(fila("cod_campo"), dato_campo)
                        Exit For
                    End If
                Next
            Next
            ' The collected values alone decide completeness, and that single flag picks between
            ' the paired lists in every branch below.
            Dim archivo_completo_para_archivar As Boolean = archivo_completo_para_archivar_por_tipo_fichero(hsh_campos_requeridos, id_tipo_archivo)

            If Not existe_archivo_en_tabla_upload Then
                ' Size and hash are computed only for new files; both new-file lists get rows with
                ' the same six keys, where "archivo" is still the file name.
                Dim tamano As Long = FileLen(ruta_archivo)
                Dim hash As String = CreateMD5Sum(ruta_archivo)

                ' Incomplete new files go to LstArchivosPDF and are later uploaded to the fixed
                ' pending folder; complete ones go to LstArchivosDestino and the folder from
                ' tb_ruta.
                If Not archivo_completo_para_archivar Then
                    Dim hsh_row As New Hashtable
                    hsh_row.Add("archivo", archivo)
                    hsh_row.Add("hsh_row", hsh_campos_requeridos)
                    hsh_row.Add("ruta_archivo", ruta_archivo)
                    hsh_row.Add("tamano", tamano)
                    hsh_row.Add("hash", hash)
                    hsh_row.Add("extension", extension)

                    LstArchivosPDF.Add(hsh_row)
                Else
                    Dim hsh_row As New Hashtable
                    hsh_row.Add("archivo", archivo)
                    hsh_row.Add("hsh_row", hsh_campos_requeridos)
                    hsh_row.Add("ruta_archivo", ruta_archivo)
                    hsh_row.Add("tamano", tamano)
                    hsh_row.Add("hash", hash)
                    hsh_row.Add("extension", extension)
                    LstArchivosDestino.Add(hsh_row)
                End If
            Else
                ' The existing upload is identified by the MD5 of the local file. The query result
                ' is taken as an Integer id, and that id is stored as "archivo" in every
                ' existing-file row.
                Dim hash As String = CreateMD5Sum(ruta_archivo)
                Dim id_upload As Integer = consulta_string("SELECT id_upload FROM uploads WHERE hash = '" & hash & "'", "id_upload")

                ' For a managed document, the user must confirm re-registering; answering No adds
                ' nothing to any list.
                If doc_gestionado(id_upload) Then
                    If MsgBox("El documento " & archivo & "se encuentra gestionado y regirstrado en la tabla destino, desea volver a registrarlo en otro registro de la tabla destino?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        '      DEBEMOS OBTENER UN CAMPO PARA COMPARAR EN LA MODIFICACION, (SE PUEDE UTILIZAR EL MISMO QUE SE USA EN LA INSERCCION)

                        Dim dt_documentos_existentes_consulta As New DataTable
                        Dim consulta_documentos_existentes As String = ""
                        Dim tabla_upload_destino As String = ""
                        Dim campo_compar_modificacion As String = ""
                        Dim valor_campo_compar_modificacion As String = ""

                        ' Finds the column used to detect a duplicate record: campo_ver_doc when
                        ' non-empty, otherwise campo_id_tabla. A null campo_ver_doc converts to an
                        ' empty string, so it also falls back. If several rows come back, the last
                        ' one wins.
                        For Each pair As DictionaryEntry In hsh_colas

                            Select Case pair.Key
                                Case "id_tipo_fichero"

                                    Dim dt_buscar_principal As DataTable = consulta_datatable(consulta_is_principal(-1, pair.Value))
                                    For Each fila As Object In dt_buscar_principal.Rows
                                        If fila("campo_ver_doc").ToString.Length > 0 Then
                                            campo_compar_modificacion = fila("campo_ver_doc")
                                        Else
                                            campo_compar_modificacion = fila("campo_id_tabla")
                                        End If

                                    Next
                                    Exit For
                            End Select
                        Next

                        ' Picks the user's value for that column; if it isn't a required field
                        ' here, the value stays empty and the duplicate check below never matches.
                        For Each pair As DictionaryEntry In hsh_campos_requeridos
                            Select Case pair.Key
                                Case campo_compar_modificacion
                                    valor_campo_compar_modificacion = pair.Value
                                    Exit For
                            End Select
                        Next

                        For Each pair As DictionaryEntry In hsh_colas

                            Select Case pair.Key
                                Case "id_tipo_fichero"
                                    ' The destination table name and its id both come from
                                    ' gestorDocumental_gestion_upload for the same
                                    ' id_tipo_fichero.
                                    tabla_upload_destino = consulta_string("SELECT tabla_upload FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & pair.Value, "tabla_upload")
                                    Dim id_tabla_upload_destino As Integer = consulta_string("SELECT id_gestordocumental FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & pair.Value, "id_gestordocumental")

                                    Dim extracto_left_join_destino As String = ""
                                    Dim campos_consultar_existentes_destino As String = ""

                                    Dim alias_tabla As Integer = 0

                                    ' Builds a query over the visible required fields, principal
                                    ' first. Plain fields are read from alias a. A field with an
                                    ' origin table is joined as a0, a1… by row position, and its
                                    ' display column is selected. Example with rows cliente
                                    ' (origin clientes, id_cliente, nombre) and fecha: "SELECT
                                    ' a.id_upload,  a0.nombre, a.fecha FROM T as a  LEFT JOIN
                                    ' clientes AS a0 ON a0.id_cliente=a.cliente ".
                                    dt_documentos_existentes_consulta = consulta_datatable("SELECT * FROM gestorDocumental_gestion_upload_campos WHERE is_visible_campo_requerido = '1' AND id_gestordocumental = " & id_tabla_upload_destino & " ORDER BY is_principal DESC")


                                    For Each fila As Object In dt_documentos_existentes_consulta.Rows
                                        Dim cadena_alias = "a" & alias_tabla
                                        If IsDBNull(fila("tabla_origen_campo")) Then
                                            campos_consultar_existentes_destino = campos_consultar_existentes_destino & "a." & fila("cod_campo") & ", "
                                        Else
                                            campos_consultar_existentes_destino = campos_consultar_existentes_destino & cadena_alias & "." & IIf(IsDBNull(fila("campo_ver_doc")), fila("campo_id_tabla"), fila("campo_ver_doc")) & ", "
                                            extracto_left_join_destino = extracto_left_join_destino & " LEFT JOIN " & fila("tabla_origen_campo") & " AS a" & alias_tabla & " ON a" & alias_tabla & "." & fila("campo_id_tabla") & "=a." & fila("cod_campo") & " "
                                        End If
                                        alias_tabla += 1
                                    Next

                                    ' Strips the trailing ", "; with no visible required fields
                                    ' the string is empty and Substring throws
                                    ' ArgumentOutOfRangeException.
                                    campos_consultar_existentes_destino = campos_consultar_existentes_destino.Substring(0, campos_consultar_existentes_destino.Length - 2)
                                    consulta_documentos_existentes = "SELECT a.id_upload,  " & campos_consultar_existentes_destino & " FROM " & tabla_upload_destino & " as a " & extracto_left_join_destino

                                    Exit For
                            End Select
                        Next

                        dt_documentos_existentes_consulta = consulta_datatable(consulta_documentos_existentes)

                        Dim existe_documento_en_tabla_origen_misma_tabla_destino As Boolean = False

                        ' Any destination row whose comparison column equals the typed value marks
                        ' the document as already registered there; with an empty typed value no
                        ' row can match.
                        For Each fila As Object In dt_documentos_existentes_consulta.Rows
                            If valor_campo_compar_modificacion.Length > 0 Then
                                If fila(campo_compar_modificacion) = valor_campo_compar_modificacion Then
                                    existe_documento_en_tabla_origen_misma_tabla_destino = True
                                    Exit For
                                End If

                            End If
                        Next


                        ' Only when no matching record exists is the file queued again, using the
                        ' same four-way split as below, except that complete queued files go to
                        ' LstArchivosExistentes_Cola_Gestionados_pendiente and rows carry no
                        ' "extension".
                        If Not existe_documento_en_tabla_origen_misma_tabla_destino Then


                            If existe_cola(id_upload) Then
                                If Not archivo_completo_para_archivar Then
                                    Dim hsh_row As New Hashtable
                                    hsh_row.Add("archivo", id_upload)
                                    hsh_row.Add("hsh_row", hsh_campos_requeridos)

                                    LstArchivosExistentes_Cola_pendiente.Add(hsh_row)
                                Else
                                    Dim hsh_row As New Hashtable
                                    hsh_row.Add("archivo", id_upload)
                                    hsh_row.Add("hsh_row", hsh_campos_requeridos)

                                    LstArchivosExistentes_Cola_Gestionados_pendiente.Add(hsh_row)

                                End If

                            Else
                                If Not archivo_completo_para_archivar Then
                                    Dim hsh_row As New Hashtable
                                    hsh_row.Add("archivo", id_upload)
                                    hsh_row.Add("hsh_row", hsh_campos_requeridos)
                                    lsArchivos_Actualizados_BD.Add(hsh_row)

                                Else
                                    Dim hsh_row As New Hashtable
                                    hsh_row.Add("archivo", id_upload)
                                    hsh_row.Add("hsh_row", hsh_campos_requeridos)
                                    LstArchivos_Actualizados_BD_Eliminados.Add(hsh_row)
                                End If
                            End If
                        End If

                    End If

                Else
                    ' Unmanaged existing upload: queued files carry "extension" as well, and
                    ' unqueued files go to the two Actualizados lists.
                    If existe_cola(id_upload) Then
                        If Not archivo_completo_para_archivar Then
                            Dim hsh_row As New Hashtable
                            hsh_row.Add("archivo", id_upload)
                            hsh_row.Add("hsh_row", hsh_campos_requeridos)
                            hsh_row.Add("extension", extension)

                            LstArchivosExistentes_Cola_pendiente.Add(hsh_row)

                        Else

                            Dim hsh_row As New Hashtable
                            hsh_row.Add("archivo", id_upload)
                            hsh_row.Add("hsh_row", hsh_campos_requeridos)
                            hsh_row.Add("extension", extension)
                            LstArchivosExistentes_Cola_destino.Add(hsh_row)

                        End If
                    Else

                        If Not archivo_completo_para_archivar Then
                            Dim hsh_row As New Hashtable
                            hsh_row.Add("archivo", id_upload)
                            hsh_row.Add("hsh_row", hsh_campos_requeridos)
                            lsArchivos_Actualizados_BD.Add(hsh_row)
                        Else
                            Dim hsh_row As New Hashtable
                            hsh_row.Add("archivo", id_upload)
                            hsh_row.Add("hsh_row", hsh_campos_requeridos)
                            LstArchivos_Actualizados_BD_Eliminados.Add(hsh_row)
                        End If
                    End If

                End If

            End If

        End If

        '#ARCHIVOS CON DOCUMENTACION COMPLETA PARA GESTIONAR

        If LstArchivosDestino.Count <> 0 Then
            ' Lists are processed in this order: Destino, Actualizados_BD_Eliminados,
            ' Cola_destino, Cola_Gestionados_pendiente, Cola_pendiente, Actualizados_BD and
            ' finally PDF.
            For j As Integer = 0 To LstArchivosDestino.Count - 1
                Dim hsh_row As Hashtable = LstArchivosDestino(j)
                Dim id_upload As Integer
                Dim id_coladoc As Integer
                Dim id_tipo_fichero As Integer
                Dim id_coladoc_gestionado As Integer

                ' The id returned from tabla_uploads is handed to Subir_archivo_sftp together with
                ' the row and destination folder, and its return value becomes the id used from
                ' here on.
                id_upload = tabla_uploads(hsh_row, id_tipo_archivo) 'insert en uploads actualizamos el valor de id_upload
                id_upload = Subir_archivo_sftp(hsh_row, carpeta_destino, id_upload) 'obtnemos el valor de id_upload, ese metodo no ha cambiado el valor de id_upload, sigue siendo el mismo fichero

                '#creamos la coladoc

                Dim hsh_row_nuevo As Hashtable = hsh_row.Clone
                ' The row is rebuilt in place from a clone because a Hashtable cannot be changed
                ' while it is enumerated. "archivo" switches from file name to id, e.g.
                ' {archivo:"a.pdf",…} becomes {archivo:57,…}, so later helpers see the same shape
                ' as existing-file rows.
                hsh_row.Clear()

                For Each pair As DictionaryEntry In hsh_row_nuevo
                    Select Case pair.Key
                        Case "archivo"
                            hsh_row.Add("archivo", id_upload)
                        Case Else
                            hsh_row.Add(pair.Key, pair.Value)

                    End Select

                Next


                ' The coladoc id feeds tabla_coladoc_gestionado, which is skipped when
                ' tabla_tipo_fichero returns -1.
                id_coladoc = Tabla_coladoc(hsh_colas, hsh_row) 'creamos la tabla coladoc
                id_tipo_fichero = tabla_tipo_fichero(hsh_row, id_tipo_archivo) 'creamos la tabla tipo_fichero
                If id_tipo_fichero <> -1 Then 'creamos la coladoc_gestionado
                    id_coladoc_gestionado = tabla_coladoc_gestionado(id_coladoc)
                End If


                id_upload = 0
                id_coladoc = 0
                id_tipo_fichero = 0
                id_coladoc_gestionado = 0
            Next
        End If


        '- ARCHIVOS CON COLA_GESTIONADOS Y NO EXISTE FICHERO EN LA BD DESTINO SE LE CREAN Y SE LE PONE LA COLADOC_GESTIONADO CREAR LA COLADOC Y LA TABLA TIPO FICHERO

        If LstArchivos_Actualizados_BD_Eliminados.Count <> 0 Then
            For i As Integer = 0 To LstArchivos_Actualizados_BD_Eliminados.Count - 1
                Dim id_coladoc As Integer
                Dim id_tipo_fichero As Integer
                Dim id_coladoc_gestionado As Integer

                Dim hsh_row As Hashtable = LstArchivos_Actualizados_BD_Eliminados(i)

                ' Same record sequence as for new complete files, minus the upload, since the file
                ' already has an upload id.
                id_coladoc = Tabla_coladoc(hsh_colas, hsh_row) 'creamos la tabla coladoc
                id_tipo_fichero = tabla_tipo_fichero(hsh_row, id_tipo_archivo) 'creamos la tabla tipo_fichero
                If id_tipo_fichero <> -1 Then 'creamos la coladoc_gestionado
                    id_coladoc_gestionado = tabla_coladoc_gestionado(id_coladoc)
                End If

                id_coladoc = 0
                id_tipo_fichero = 0
                id_coladoc_gestionado = 0

            Next
        End If

        '- ARCHIVOS CON COLA_PENDIENTES Y  NO EXISTE FICHERO EN LA BD DESTINAO, SE LES CREA Y SE LE PONE LA COLADOC_GESTIONADO

        If LstArchivosExistentes_Cola_destino.Count <> 0 Then
            For l As Integer = 0 To LstArchivosExistentes_Cola_destino.Count - 1
                Dim hsh_row As Hashtable = LstArchivosExistentes_Cola_destino(l)
                Dim detalle As Integer
                Dim id_upload As Integer = 0

                ' "archivo" holds the upload id for existing-file rows.
                For Each pair As DictionaryEntry In hsh_row
                    Select Case pair.Key
                        Case "archivo"
                            id_upload = pair.Value
                    End Select
                Next

                ' Finds the open queue entry for this upload, meaning neither f_eliminar nor
                ' f_gestionar is set. Its id, rather than a new coladoc, is passed to
                ' tabla_coladoc_gestionado.
                Dim id_colaupload As Integer = consulta_string("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE (f_eliminar IS NULL AND f_gestionar IS NULL) AND id_upload = " & id_upload, "id_colaupload")

                Dim id_tipo_fichero As Integer = tabla_tipo_fichero(hsh_row, id_tipo_archivo) 'creamos la tabla tipo_fichero
                If id_tipo_fichero <> -1 Then
                    detalle = tabla_coladoc_gestionado(id_colaupload)
                End If


                ' The file is moved on the server to carpeta_destino only when tabla_tipo_fichero
                ' did not return -1.
                If id_tipo_fichero <> -1 Then
                    detalle = cambiar_de_directorio_sftp(hsh_row, carpeta_destino)
                End If

                id_upload = 0
                id_colaupload = 0
                id_tipo_fichero = 0
                detalle = 0

            Next
        End If

        If LstArchivosExistentes_Cola_Gestionados_pendiente.Count <> 0 Then
            For k As Integer = 0 To LstArchivosExistentes_Cola_Gestionados_pendiente.Count - 1
                Dim hsh_row As Hashtable = LstArchivosExistentes_Cola_Gestionados_pendiente(k)

                Dim id_colaDoc As Integer
                Dim id_tipo_fichero As Integer
                Dim detalle As Integer

                ' Complete files from the re-register branch get a new coladoc, then the same
                ' tipo_fichero, gestionado and move steps as Cola_destino.
                id_colaDoc = Tabla_coladoc(hsh_colas, hsh_row)
                id_tipo_fichero = tabla_tipo_fichero(hsh_row, id_tipo_archivo)
                If id_tipo_fichero <> -1 Then
                    detalle = tabla_coladoc_gestionado(id_colaDoc)
                End If

                If id_tipo_fichero <> -1 Then
                    detalle = cambiar_de_directorio_sftp(hsh_row, carpeta_destino)
                End If

                id_colaDoc = 0
                id_tipo_fichero = 0
                detalle = 0
            Next
        End If

        '- ARCHIVOS CON COLA_GESTIONADOS Y EXISTE EN LA TABLA DESTINO LO SACAMOS DE COLADOC ACTUALIZAMOS LA TABLA DESTINO POR TANTO LE ANULAMOS LA TABLA TIPO FICHERO Y LA COLA_DOC_GESTIONADO Y SE VOLVERA OTRA VEZ A ACTUALIZAR TABLA DESTINO Y  UPLOADS
        If LstArchivosExistentes_Cola_pendiente.Count <> 0 Then
            For k As Integer = 0 To LstArchivosExistentes_Cola_pendiente.Count - 1
                Dim hsh_row As Hashtable = LstArchivosExistentes_Cola_pendiente(k)

                ' Incomplete queued files only get Tabla_coladoc, whose return value is discarded.
                Tabla_coladoc(hsh_colas, hsh_row)
            Next
        End If

        '- ARCHIVOS CON COLA_PENDIENTES Y EXISTE EN LA TABLA DESTINO LO SACAMOS DE COLADOC POR TANTO SAALDRAN EN EL DESTINO Y EN UPLOADS, LE ANULAMOS LA TABLA TIPO FICHERO Y LA COLA_DOC_GESTIONADO
        If lsArchivos_Actualizados_BD.Count <> 0 Then
            For k As Integer = 0 To lsArchivos_Actualizados_BD.Count - 1
                Dim hsh_row As Hashtable = lsArchivos_Actualizados_BD(k)

                ' Incomplete unqueued files likewise only get Tabla_coladoc; no upload,
                ' tipo_fichero or move happens.
                Tabla_coladoc(hsh_colas, hsh_row)
            Next
        End If

        '- ARCHIVOS NUEVOS CON DOCUMENTACION INCOMPLETA, SUBIR ARCHIVO A CARPETA COLA_PENDIENTES Y CREAR UPLOAD
        If LstArchivosPDF.Count <> 0 Then
            For j As Integer = 0 To LstArchivosPDF.Count - 1
                Dim id_upload As Integer

                Dim hsh_row As Hashtable = LstArchivosPDF(j)

                id_upload = tabla_uploads(hsh_row, id_tipo_archivo) 'insert en uploads actualizamos el valor de id_upload
                ' Incomplete new files go to a fixed remote pending folder instead of
                ' carpeta_destino, then get the same "archivo" swap as complete new files.
                id_upload = Subir_archivo_sftp(hsh_row, "/var/www/html/portalSolvirel/uploads/cola_pendientes", id_upload) 'obtnemos el valor de id_upload, ese metodo no ha cambiado el valor de id_upload, sigue siendo el mismo fichero

                '#creamos la coladoc

                Dim hsh_row_nuevo As Hashtable = hsh_row.Clone
                hsh_row.Clear()

                For Each pair As DictionaryEntry In hsh_row_nuevo
                    Select Case pair.Key
                        Case "archivo"
                            hsh_row.Add("archivo", id_upload)
                        Case Else
                            hsh_row.Add(pair.Key, pair.Value)
                    End Select

                Next
                ' Only a coladoc is created for them; no tipo_fichero or gestionado record
                ' follows.
                Tabla_coladoc(hsh_colas, hsh_row) 'creamos la tabla coladoc
                id_upload = 0

            Next
        End If
        ' Shown on every run, including when nothing was selected or the user declined to
        ' re-register.
        MsgBox("Proceso concluido")
    End Sub
End Class
End Namespace
