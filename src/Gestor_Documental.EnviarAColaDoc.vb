' Queues documents for processing from the form, taking either files selected from a folder
' listing or entries selected from an existing queue listing. File entries are hashed and checked
' first: a file already known as an upload is queued with the id found by its hash. An unknown
' file is registered through tabla_uploads and Subir_archivo_sftp, and its returned id is queued.
' Queue entries instead get their classification fields rewritten. The classification values
' travel in a Hashtable keyed by field names, and a dispatcher chooses the per-file or per-queue
' placement routine from the group box shown in the layout.
Imports System.IO ' nos permite utilizar los metodos de FILE()
Imports System.Data
Imports System.Data.DataTable
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging

Imports System.Net.Mail
Imports System.Security.Cryptography
Imports MySqlConnector
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Renci.SshNet
Imports Renci.SshNet.Sftp


Imports PdfSharp.Pdf
Imports PdfSharp.Drawing


Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

#Region "declaraciones"

    ''' <summary>
    ''' Builds two lists from the selected files, known uploads and new ones. It queues every known
    ''' upload first, then registers and queues each new one, and shows a message at the end.
    ''' </summary>
    Public Sub enviar_documento_a_coladoc_desde_archivo(ByVal hsh_colas As Hashtable)
        ' Fresh controls stand in when no control of that name exists inside tlp_archivos. In that
        ' case there are no selected items, the path is built from empty text and nothing is
        ' queued.
        Dim Ubicacion_origen As Label = New Label
        Dim LstArchivos_enviar_a_coladoc As ListBox = New ListBox

        For Each cntrl_envio As Control In Me.ObtenerControles(Of ListBox)(tlp_archivos)
            If cntrl_envio.Name = "LstArchivos" Then
                LstArchivos_enviar_a_coladoc = CType(cntrl_envio, ListBox)
                Exit For
            End If
        Next
        For Each cntrl_envio_ As Control In Me.ObtenerControles(Of Label)(tlp_archivos)
            If cntrl_envio_.Name = "lb_origen" Then
                Ubicacion_origen = CType(cntrl_envio_, Label)
                Exit For
            End If
        Next

        Dim ruta_archivo, ext As String
        Dim leng As Long
        Dim hash_archivo As String
        Dim existe As Boolean

        ' The label text is the source folder that each selected file name is joined to.
        Dim desc_lote_carga As String = Ubicacion_origen.Text

        ' Stays -1 when the Hashtable has no "id_tipo_fichero" key. The value is only used when
        ' registering new uploads.
        Dim id_tipo_fichero As Integer = -1
        For Each item As DictionaryEntry In hsh_colas
            If item.Key = "id_tipo_fichero" Then
                id_tipo_fichero = item.Value
                Exit For
            End If
        Next

        Dim hsh_archivos_carga As New List(Of Hashtable)
        Dim hsh_archivos_existen As New List(Of Hashtable)

        Dim ctrl_upload_existe As Integer
        Dim id_upload_procesado As Integer

        For c = 0 To LstArchivos_enviar_a_coladoc.SelectedItems.Count - 1
            ruta_archivo = Path.Combine(desc_lote_carga, LstArchivos_enviar_a_coladoc.SelectedItems(c))
            ' The extension is the text after the last dot, so "scan.v2.pdf" gives "pdf". A path
            ' with no dot yields the whole path.
            ext = ruta_archivo.Split("."c)(ruta_archivo.Split("."c).Count - 1)
            ' existe_upload decides which list the file goes to. The size and MD5 sum are computed
            ' for both branches.
            existe = existe_upload(ruta_archivo)
            leng = FileLen(ruta_archivo)
            hash_archivo = CreateMD5Sum(ruta_archivo)

            If existe = False Then
                ' el registro no existe, es un registro de carga
                Dim hsh_archivos_nuevos As New Hashtable
                hsh_archivos_nuevos.Add("ruta_archivo", ruta_archivo)
                hsh_archivos_nuevos.Add("tamano", leng)
                hsh_archivos_nuevos.Add("hash", hash_archivo)
                hsh_archivos_nuevos.Add("extension", ext)
                hsh_archivos_nuevos.Add("archivo", LstArchivos_enviar_a_coladoc.SelectedItems(c))
                hsh_archivos_carga.Add(hsh_archivos_nuevos)
            Else
                ' el registro existe , se insertará  
                Dim hsh_archivos_existentes As New Hashtable
                ' For a known file, the "archivo" entry holds the upload id matched by hash rather
                ' than the file name.
                ctrl_upload_existe = consulta_string("SELECT id_upload FROM uploads WHERE hash = '" & hash_archivo & "'", "id_upload")
                hsh_archivos_existentes.Add("archivo", ctrl_upload_existe)
                hsh_archivos_existen.Add(hsh_archivos_existentes)
            End If
        Next

        If hsh_archivos_existen.Count <> 0 Then
            For n = 0 To hsh_archivos_existen.Count - 1
                Dim Cola_registros As Hashtable = hsh_archivos_existen(n)

                Tabla_coladoc(hsh_colas, Cola_registros)
            Next
        End If


        If hsh_archivos_carga.Count <> 0 Then
            For n = 0 To hsh_archivos_carga.Count - 1
                Dim Cola_registros_nuevo As Hashtable = hsh_archivos_carga(n)

                ' tabla_uploads returns an upload id, which is then passed to Subir_archivo_sftp.
                ' Its return value replaces the id and is the one that gets queued.
                id_upload_procesado = tabla_uploads(Cola_registros_nuevo, id_tipo_fichero)

                id_upload_procesado = Subir_archivo_sftp(Cola_registros_nuevo, "/var/www/html/portalSolvirel/uploads/cola_pendientes", id_upload_procesado)

                ' A Hashtable cannot be changed while it is being enumerated, so the entries are
                ' copied first. The original is then refilled from the copy, with "archivo"
                ' swapped from the file name to the upload id.
                Dim hsh_cola_registros_nuevo As Hashtable = Cola_registros_nuevo.Clone



                Cola_registros_nuevo.Clear()

                For Each x As DictionaryEntry In hsh_cola_registros_nuevo
                    If x.Key = "archivo" Then
                        Cola_registros_nuevo.Add("archivo", id_upload_procesado)
                    Else : Cola_registros_nuevo.Add(x.Key, x.Value)
                    End If
                Next
                Tabla_coladoc(hsh_colas, Cola_registros_nuevo)

                ' Reset so the id of one file cannot carry over to the next iteration.
                id_upload_procesado = 0
            Next
        End If
        MsgBox("Proceso concluido")

    End Sub
    Public Sub enviar_documento_a_coladoc_desde_cola_seleccionada(ByVal hsh_colas As Hashtable)
        Dim LstCodigo_enviar_a_coladoc As ListBox = New ListBox
        Dim id_coladoc As Integer

        For Each cntrl_envio As Control In Me.ObtenerControles(Of ListBox)(tlp_archivos)
            If cntrl_envio.Name = "LstCola" Then
                LstCodigo_enviar_a_coladoc = CType(cntrl_envio, ListBox)
                Exit For
            End If
        Next

        For c = 0 To LstCodigo_enviar_a_coladoc.SelectedItems.Count - 1
            ' The queue id is the text before the first "<", so "57<...>" gives 57. CInt throws if
            ' that part is not numeric.
            id_coladoc = CInt(LstCodigo_enviar_a_coladoc.SelectedItems(c).ToString.Split("<"c)(0))
            update_tabla_gestorDocumental_gestion_upload_cola(id_coladoc, hsh_colas)
        Next
        MsgBox("Proceso concluido")

    End Sub
    ''' <summary>
    ''' Keys missing from the Hashtable leave their field at 0, not -1, so only an explicit -1 is
    ''' written as two spaces. The update is keyed on id_colaupload, and that id is returned
    ''' converted to String.
    ''' </summary>
    Public Function update_tabla_gestorDocumental_gestion_upload_cola(ByVal id_colaupload As Integer, hsh As Hashtable) As String
        Dim cod_empleado, id_delegacion, id_modulo, id_submodulo, id_tipo_fichero As Integer
        For Each x As DictionaryEntry In hsh
            Select Case x.Key
                Case "cod_empleado"
                    cod_empleado = x.Value
                Case "id_delegacion"
                    id_delegacion = x.Value
                Case "id_modulo"
                    id_modulo = x.Value
                Case "id_submodulo"
                    id_submodulo = x.Value
                Case "id_tipo_fichero"
                    id_tipo_fichero = x.Value
            End Select
        Next
        Dim DT As New DataTable
        DT.Columns.Add("id_modulo")
        DT.Columns.Add("id_submodulo")
        DT.Columns.Add("id_tipo_fichero")
        DT.Columns.Add("cod_empleado")
        DT.Columns.Add("id_delegacion")
        DT.Columns.Add("e_crear")
        DT.Columns.Add("f_crear")

        ' Each -1 becomes "  " in the row, while other values pass through. The row also records
        ' _auth_id and the current time in e_crear and f_crear.
        DT.Rows.Add(IIf(id_modulo = -1, "  ", id_modulo),
                    IIf(id_submodulo = -1, "  ", id_submodulo),
                    IIf(id_tipo_fichero = -1, "  ", id_tipo_fichero),
                    IIf(cod_empleado = -1, "  ", cod_empleado),
                    IIf(id_delegacion = -1, "  ", id_delegacion), _auth_id, Now)

        update_insert_select_tabla(DT, "gestorDocumental_gestion_upload_cola", "id_colaupload", id_colaupload)
        Return id_colaupload
    End Function

    Public Sub Ubicar_documento_individual_definitivo(sender As Object, e As EventArgs)
        Dim hsh_cola As Hashtable = colas_seleccionadas()

        ' Defaults to 0 here, unlike the -1 used when sending from files.
        Dim id_tipo_fichero As Integer = 0
        For Each item As DictionaryEntry In hsh_cola
            If item.Key = "id_tipo_fichero" Then
                id_tipo_fichero = item.Value
                Exit For
            End If
        Next


        Dim gb_carga_remota_archivos As New GroupBox
        Dim control_name As String = ""

        ' The cell at column 0, row 1 of tlp_archivos holds the group box that shows the current
        ' source mode.
        If IsNothing(tlp_archivos.GetControlFromPosition(0, 1)) = False Then
            ' CType throws if the control in that cell is not a GroupBox.
            gb_carga_remota_archivos = CType(tlp_archivos.GetControlFromPosition(0, 1), GroupBox)
            control_name = gb_carga_remota_archivos.Name
        End If

        ' If the cell is empty or holds a box with another name, neither placement routine runs.
        If control_name = "gb_openfile_directory" Then
            Ubicar_documento_individual_desde_archivo(hsh_cola, id_tipo_fichero)

        ElseIf control_name = "gb_opencola" Then
            Ubicar_documento_individual_desde_cola(hsh_cola, id_tipo_fichero)
        End If

    End Sub

#End Region
End Class
End Namespace
