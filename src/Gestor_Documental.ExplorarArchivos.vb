' Builds and drives a file-explorer panel inside the document manager form, and previews and
' describes the file the user picks. Gb_leer_correos assembles the drive combo, folder and file
' lists and the metadata boxes. Selecting a file leads to abrir_doc, which shows a preview in
' pnl_visor, and to datos_archivos, which fills page count, size and hash. Other methods look up
' controls by Name through ObtenerControles, so the names set here must match the ones they search
' for. The rest builds SQL text for the upload queue and runs an employee autocomplete, where a
' Tag value of 1 marks the active text box.
Imports System.Text
Imports System.Globalization
Imports AxAcroPDFLib
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a filled GroupBox laid out as a 5×5 grid. Row 0 holds the drive combo and hash, rows
    ''' 1–2 hold size, page count and list captions, row 3 holds the folder/file split view and row
    ''' 4 the origin path.
    ''' </summary>
    Public Function Gb_leer_correos(nombre As String, txt_gb As String) As GroupBox

        Dim gb As New GroupBox
        gb.Name = nombre
        gb.Text = txt_gb
        gb.Dock = DockStyle.Fill
        gb.Font = New Drawing.Font(gb.Font, FontStyle.Bold)

        Dim tlp_gb_leer_correos As TableLayoutPanel = crear_tlp(5, 5, "tlp_new_leer_correos")

        ' Percent widths are relative, so 4×0.18 + 0.32 = 1.04 gives column 4 about 31% and each
        ' other column about 17%.
        tlp_gb_leer_correos.ColumnStyles.Clear()
        For j As Integer = 0 To tlp_gb_leer_correos.ColumnCount - 1
            If j = 4 Then
                tlp_gb_leer_correos.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, (0.32)))
            Else
                tlp_gb_leer_correos.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, (0.18)))
            End If
        Next

        ' Four rows are fixed at 25 px, and row 3 takes all remaining height for the folder and
        ' file lists.
        tlp_gb_leer_correos.RowStyles.Clear()
        For j As Integer = 0 To tlp_gb_leer_correos.RowCount - 1
            If j = 3 Then
                tlp_gb_leer_correos.RowStyles.Add(New RowStyle(SizeType.Percent, 1))
            Else
                tlp_gb_leer_correos.RowStyles.Add(New RowStyle(SizeType.Absolute, 25))
            End If
        Next

        tlp_gb_leer_correos.Dock = DockStyle.Fill

        Dim lb_origen As Label = Crear_cuadro_herramienta(4, "lb_origen", "Ruta origen archivos", 0, 0)
        ' When the saved-folder setting is on, the origin label shows the stored folder instead of
        ' its default caption.
        If My.Settings.ChkCarpeta = True Then
            lb_origen.Text = My.Settings.StrCarpeta
        End If

        Dim lb_unidad As Label = Crear_cuadro_herramienta(4, "lb_unidad", "Unidad", 0, 1)

        Dim lb_total_pag As Label = Crear_cuadro_herramienta(4, "lb_total_pag", "Total Pág.", 0, 1)
        Dim txtb_total_pag As TextBox = Crear_cuadro_herramienta(2, "txtb_total_pag", "", 0, 0)

        Dim lb_tamano As Label = Crear_cuadro_herramienta(4, "lb_tamano", "Tamaño", 0, 1)
        Dim txtb_tamano As TextBox = Crear_cuadro_herramienta(2, "txtb_tamano", "", 0, 0)

        Dim lb_hash As Label = Crear_cuadro_herramienta(4, "lb_hash", "Hash", 0, 1)
        Dim txtb_hash As TextBox = Crear_cuadro_herramienta(2, "txtb_hash", "", 0, 0)

        Dim lb_carpetas As Label = Crear_cuadro_herramienta(4, "lb_carpetas", "Carpetas", 0, 1)

        Dim lb_archivos As Label = Crear_cuadro_herramienta(4, "lb_archivos", "Archivos", 0, 1)

        Dim cb_unidad As ComboBox = Crear_cuadro_herramienta(1, "cb_unidad", "", 0, 1)

        Dim spl_directory As New SplitContainer
        Dim LstCarpetas As New ListBox
        Dim LstArchivos As New ListBox

        spl_directory.Dock = DockStyle.Fill
        LstCarpetas.Dock = DockStyle.Fill
        LstCarpetas.Name = "LstCarpetas"
        LstArchivos.Dock = DockStyle.Fill
        LstArchivos.Name = "LstArchivos"
        LstArchivos.SelectionMode = SelectionMode.MultiExtended
        spl_directory.Name = "spl_directory"

        spl_directory.Panel1.Controls.Add(LstCarpetas)
        spl_directory.Panel2.Controls.Add(LstArchivos)

        ' Drives and folders are loaded before the SelectedIndexChanged handlers are attached
        ' below, so this initial fill does not fire them.
        LlenarUnidades(LstCarpetas, cb_unidad)

        tlp_gb_leer_correos.Controls.Add(lb_unidad, 0, 0)
        tlp_gb_leer_correos.Controls.Add(lb_total_pag, 3, 2)
        tlp_gb_leer_correos.Controls.Add(txtb_total_pag, 4, 2)
        tlp_gb_leer_correos.Controls.Add(lb_tamano, 3, 1)
        tlp_gb_leer_correos.Controls.Add(txtb_tamano, 4, 1)
        tlp_gb_leer_correos.Controls.Add(lb_hash, 2, 0)
        tlp_gb_leer_correos.Controls.Add(txtb_hash, 3, 0)
        ' The hash box spans columns 3–4 because a hash string is longer than the other values.
        tlp_gb_leer_correos.SetColumnSpan(txtb_hash, 2)
        tlp_gb_leer_correos.Controls.Add(lb_carpetas, 0, 2)
        tlp_gb_leer_correos.Controls.Add(lb_archivos, 2, 2)
        tlp_gb_leer_correos.Controls.Add(cb_unidad, 1, 0)
        tlp_gb_leer_correos.Controls.Add(spl_directory, 0, 3)
        tlp_gb_leer_correos.SetColumnSpan(spl_directory, 5)
        tlp_gb_leer_correos.Controls.Add(lb_origen, 0, 4)
        tlp_gb_leer_correos.SetColumnSpan(lb_origen, 5)

        AddHandler LstArchivos.SelectedIndexChanged, AddressOf LstArchivos_SelectedIndexChanged
        AddHandler LstCarpetas.SelectedIndexChanged, AddressOf LstCarpetas_SelectedIndexChanged
        AddHandler LstCarpetas.KeyPress, AddressOf Lst_KeyPress

        AddHandler cb_unidad.SelectedIndexChanged, AddressOf cb_unidad_SelectedIndexChanged

        gb.Controls.Add(tlp_gb_leer_correos)

        ' The caption stays bold, but the direct child (the grid) is reset to regular, and nested
        ' controls pick up that font.
        For Each ctr_tlp As Control In gb.Controls
            ctr_tlp.Font = New Drawing.Font(gb.Font, FontStyle.Regular)
        Next

        Return gb

    End Function

    ''' <summary>
    ''' Both text boxes start as throwaway instances, so if either sibling is not found under the
    ''' button's parent, the assignments below still succeed.
    ''' </summary>
    Private Sub bt_fichereo_origen_Click(sender As Object, e As EventArgs)


        Dim bt_fichero_origen As Button = DirectCast(sender, Button)

        Dim submitFile As System.Windows.Forms.OpenFileDialog
        submitFile = New OpenFileDialog
        Dim txt_fichero_origen As New TextBox
        Dim txt_total_paginas As New TextBox

        For Each textb As Control In ObtenerControles(Of TextBox)(bt_fichero_origen.Parent)
            If textb.Name = "txt_fichero_origen" Then
                txt_fichero_origen = CType(textb, TextBox)
            ElseIf textb.Name = "txt_total_paginas" Then
                txt_total_paginas = CType(textb, TextBox)
            End If
        Next

        Dim dialog As DialogResult = submitFile.ShowDialog()

        If dialog = Windows.Forms.DialogResult.OK Then

            txt_fichero_origen.Text = submitFile.FileName

            ' InformationOnly opens the PDF just far enough to read its page count, without
            ' loading it for editing.
            Dim pdfnumberofpages As PdfDocument = PdfReader.Open(submitFile.FileName, PdfDocumentOpenMode.InformationOnly)

            txt_total_paginas.Text = pdfnumberofpages.PageCount

            abrir_doc(txt_fichero_origen.Text)

        End If

    End Sub

    ''' <summary>
    ''' Clears the viewer panel, then adds a preview control chosen by the file extension.
    ''' </summary>
    Private Sub abrir_doc(ruta As String)

        For Each ctrl As Control In pnl_visor.Controls
            pnl_visor.Controls.Remove(ctrl)
            ' Image.FromFile keeps the file open until the image is disposed, so the old image is
            ' released before its PictureBox is discarded.
            If TypeOf ctrl Is PictureBox AndAlso CType(ctrl, PictureBox).Image IsNot Nothing Then CType(ctrl, PictureBox).Image.Dispose()
            ctrl.Dispose()
        Next

        ' The extension is the text after the last dot, and the file name is the text after the
        ' last backslash. For example, "C:\docs\a.pdf" gives "pdf" and "a.pdf", and folder plus
        ' name rebuild the original path.
        Dim formato_doc As String = ruta.Split(".")(ruta.Split(".").Count - 1)
        Dim nombre_archivo As String = ruta.Split("\")(ruta.Split("\").Count - 1)
        ruta = ruta.Substring(0, ruta.Length - nombre_archivo.Length)

        ' Matching is case-sensitive, so "PDF" or "JPG" matches no case and leaves the viewer
        ' empty, as do the listed office, text and HTML extensions.
        Select Case formato_doc

            Case "pdf"

                Dim pdf_visor As New AxAcroPDF
                pdf_visor.Dock = DockStyle.Fill
                pnl_visor.Controls.Add(pdf_visor)
                ' Setting src on the Acrobat ActiveX control loads the document, so the control is
                ' added to the panel first.
                pdf_visor.src = ruta & nombre_archivo

            Case "xls", "xlsx", "xlsm", "xml"

            Case "jpg", "png", "jpeg", "bmp"

                Dim pb_img As New PictureBox
                pb_img.Dock = DockStyle.Fill
                pb_img.SizeMode = PictureBoxSizeMode.Zoom
                pnl_visor.Controls.Add(pb_img)
                pb_img.Image = System.Drawing.Image.FromFile(ruta & nombre_archivo)

            Case "txt"


            Case "docx", "docm", "doc"

            Case "htm", "html"


        End Select

    End Sub

    ''' <summary>
    ''' Fills page count, size and MD5 hash for the given file into the boxes found in tlp_archivos,
    ''' then warns if the file is already stored.
    ''' </summary>
    Public Sub datos_archivos(ruta As String)

        Dim txtb_total_pag As New TextBox
        Dim txtb_tamano As New TextBox
        Dim txtb_hash As New TextBox

        For Each textb As Control In ObtenerControles(Of TextBox)(Me.tlp_archivos)
            If textb.Name = "txtb_total_pag" Then
                txtb_total_pag = CType(textb, TextBox)
            ElseIf textb.Name = "txtb_tamano" Then
                txtb_tamano = CType(textb, TextBox)
            ElseIf textb.Name = "txtb_hash" Then
                txtb_hash = CType(textb, TextBox)
            End If
        Next

        Dim formato_doc As String = ruta.Split(".")(ruta.Split(".").Count - 1)

        Select Case formato_doc
            Case "pdf"
                Dim pdfnumberofpages As PdfDocument = PdfReader.Open(ruta, PdfDocumentOpenMode.InformationOnly)
                txtb_total_pag.Text = pdfnumberofpages.PageCount
            Case Else
                txtb_total_pag.Text = ""
        End Select

        Dim length = FileLen(ruta)

        ' 1048576 bytes is 1 MB. For example, 512000 bytes shows "500 KB", and 2621440 bytes shows
        ' "2.5 MB".
        If length < 1048576 Then
            txtb_tamano.Text = Math.Round(FileLen(ruta) / 1024, 2) & " KB"
        Else
            txtb_tamano.Text = Math.Round((FileLen(ruta) / 1024) / 1024, 2) & " MB"
        End If

        txtb_hash.Text = CreateMD5Sum(ruta)

        ' existe_upload decides whether the file is already registered, and the user is only
        ' warned; nothing here stops further processing.
        Dim existe_en_bd = existe_upload(ruta)

        If existe_en_bd = True Then
            MsgBox("El documento ya existe en la base de datos")
        End If

    End Sub

    ''' <summary>
    ''' Reads the queue configuration for the table named by the second "_"-separated part of
    ''' tabla_origen, so that argument must contain an underscore. It returns one entry per
    ''' unmanaged queue row, or Nothing when the configuration lacks either field name.
    ''' </summary>
    Public Function ver_coladoc(id_cola As Integer, tabla_origen As String, cola As String) As System.Collections.ArrayList

        Dim lista As New ArrayList
        Dim dt As DataTable = consulta_datatable("SELECT * FROM gestorDocumental_gestion_upload_tipos_cola WHERE f_eliminar IS NULL AND tabla_origen = '" & EscaparSql(tabla_origen.Split("_")(1)) & "'")

        Dim campo_id_tabla_origen As String = ""
        Dim campo_codigo_tabla_origen As String = ""
        Dim consulta As String = ""

        ' When several configuration rows match, the values from the last row are the ones used.
        For Each row In dt.Rows
            campo_id_tabla_origen = row("campo_id_tabla_origen")
            campo_codigo_tabla_origen = row("campo_codigo_tabla_origen")
            consulta = row("consulta")
        Next

        Dim dt_coladoc As DataTable

        If campo_id_tabla_origen = "" Or campo_codigo_tabla_origen = "" Then

        Else

            dt_coladoc = consulta_datatable("SELECT id_colaupload, id_upload, " & campo_id_tabla_origen & " FROM gestorDocumental_gestion_upload_cola WHERE f_gestionar IS NULL AND " & campo_id_tabla_origen & " = " & id_cola)

            For Each row In dt_coladoc.Rows

                ' Each entry is the queue name followed by the upload id in parentheses. For
                ' example, cola "X" and id_upload 7 give "X(7)".
                lista.Add(cola & "(" & row("id_upload") & ")")

            Next
            Return lista

        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Embeds a new DividirPdf form inside the tab page. TopLevel must be False before adding a
    ''' form to another control's collection, or WinForms throws.
    ''' </summary>
    Public Sub dividir_pdf()

        tp_dividir_pdf.Controls.Clear()
        tc_subir_documentacion.SelectedIndex = 1
        Dim divPDF As New DividirPdf
        divPDF.TopLevel = False
        divPDF.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        tp_dividir_pdf.Controls.Add(divPDF)
        divPDF.Show()
        divPDF.Focus()
        ' Maximizing after Show makes the borderless child form fill the tab page.
        divPDF.WindowState = FormWindowState.Maximized

    End Sub

    ''' <summary>
    ''' Finds the delegation id whose name equals delegacion_auth_id, selects it in cb_delegaciones
    ''' under tlp_modulos, and returns it.
    ''' </summary>
    Public Function mi_delegacion() As Integer

        Dim cb_delegaciones As New ComboBox

        For Each control As Control In ObtenerControles(Of ComboBox)(Me.tlp_modulos)

            If control.Name = "cb_delegaciones" Then
                cb_delegaciones = CType(control, ComboBox)
            End If

        Next

        Dim iddelegacion As Integer = consulta_string("SELECT id_delegacion FROM delegaciones WHERE delegacion = '" & EscaparSql(delegacion_auth_id) & "';", "id_delegacion")
        cb_delegaciones.SelectedValue = iddelegacion

        Return iddelegacion

    End Function

    ''' <summary>
    ''' Builds a display name such as "(123) RUIZ, ANA" from the current user's code and employee
    ''' record, shows it in txt_nombre and returns it.
    ''' </summary>
    Public Function yo() As String

        Dim txt_nombre As New TextBox

        For Each control As Control In ObtenerControles(Of TextBox)(Me.tlp_modulos)

            If control.Name = "txt_nombre" Then
                txt_nombre = CType(control, TextBox)
            End If

        Next

        ' CONCAT_WS skips NULL parts, and UCASE upper-cases the joined surname and name.
        Dim mi_nombre As String = "(" & _auth_id & ") " & consulta_string("SELECT UCASE(CONCAT_WS(', ', apellidos, nombre))
as nombre_completo FROM empleados WHERE cod_empleado = '" & EscaparSql(_auth_id) & "'", "nombre_completo")
        txt_nombre.Text = mi_nombre

        Return mi_nombre

    End Function

    'Lista de empleados
    Public Sub lista_autocomplete_KeyUp(sender As Object, e As KeyEventArgs)

        Dim lista_empleados As ListBox = CType(sender, ListBox)

        Dim tb_empleado As New TextBox
        For Each control As Control In ObtenerControles(Of TextBox)(lista_empleados.Parent)
            If control.Tag = 1 Then
                tb_empleado = CType(control, TextBox)
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            If lista_empleados.SelectedItem = Nothing Then
                lista_empleados.SelectedIndex = 0
            End If

            tb_empleado.Text = lista_empleados.SelectedItem.ToString()

            lista_empleados.Hide()
            elegirEmpleado(lista_empleados, tb_empleado)

        End If

    End Sub

    ''' <summary>
    ''' Returns -1 when the text lacks either "(" or ")"; otherwise it reads the code that follows
    ''' the opening parenthesis.
    ''' </summary>
    Public Function codigo_empleado(txt As String) As Integer

        Dim cod_e1 As String = "("
        Dim cod_e2 As String = ")"

        Dim i As Integer
        Dim f As Integer
        Dim cod_empleado_formulario As Integer
        If txt.Contains(cod_e1) = False Or txt.Contains(cod_e2) = False Then
            cod_empleado_formulario = -1
        Else
            i = txt.IndexOf(cod_e1) + 1
            f = txt.IndexOf(cod_e2) - 1
            cod_empleado_formulario = txt.Substring(i, f)
        End If

        Return cod_empleado_formulario

    End Function

    ''' <summary>
    ''' Only acts when an item is selected. It locks the text box and clears and hides the
    ''' suggestion list.
    ''' </summary>
    Public Sub elegirEmpleado(lbx As ListBox, tb As TextBox)

        If lbx.SelectedIndex >= 0 Then

            Dim nombre_completo As String = lbx.SelectedItem.ToString

            ' Detaching the handler keeps this Text assignment from re-running the filter in
            ' tb_TextChanged.
            RemoveHandler tb.TextChanged, AddressOf tb_TextChanged
            tb.Text = nombre_completo
            tb.ReadOnly = True
            tb.BackColor = Color.White
            AddHandler tb.TextChanged, AddressOf tb_TextChanged

            lbx.Items.Clear()
            lbx.Hide()

        End If

    End Sub

    Public Sub tb_TextChanged(sender As Object, e As EventArgs)

        Dim tbx As TextBox = CType(sender, TextBox)

        For Each control As Control In ObtenerControles(Of TextBox)(tbx.Parent)
            Dim txt_empleado As TextBox = CType(control, TextBox)
            txt_empleado.Tag = 0
        Next
        tbx.Tag = 1

        Dim lbx_empleados As New ListBox
        For Each control As Control In ObtenerControles(Of ListBox)(tbx.Parent)
            If control.Name.Contains("lbx") Then
                lbx_empleados = CType(control, ListBox)
            End If
        Next

        ' Filtering starts only once the box holds at least two characters.
        If sender.Text.ToString.Count > 1 Then

            ' Each space-separated lowercase term must appear in an entry. For example, "gar lu"
            ' keeps only entries containing both "gar" and "lu". Empty terms from repeated spaces
            ' are skipped.
            Dim terminos() = tbx.Text.ToLower.Split(" ")

            lbx_empleados.Items.Clear()

            Dim listado As String() = todosEmpleados.ToArray

            For Each t In terminos
                If t <> "" Then
                    listado = listado.Where(Function(s) s.Contains(t)).Select(Function(s) s).Distinct().ToArray()
                End If
            Next

            ' Exactly one match is chosen automatically.
            If listado.Count = 1 Then
                lbx_empleados.Items.AddRange(listado)
                lbx_empleados.SetSelected(0, True)

                elegirEmpleado(lbx_empleados, tbx)
                lbx_empleados.Hide()

            ElseIf listado.Count = 0 Then
                ' With no matches, the last typed character is removed. That change raises
                ' TextChanged again, which re-filters on the shorter text.
                tbx.Text = tbx.Text.Remove(tbx.Text.Length - 1)
                tbx.Select(tbx.Text.Length, 0)
            Else

                lbx_empleados.Items.AddRange(listado)

                lbx_empleados.Show()
                lbx_empleados.BringToFront()
            End If

            ' Sizes the list to one row more than its items. For example, 3 items at ItemHeight 13
            ' give 52 px.
            lbx_empleados.Height = lbx_empleados.ItemHeight * (lbx_empleados.Items.Count + 1)

        ElseIf sender.Text.ToString.Count = 0 Then

        End If

    End Sub

    ''' <summary>
    ''' FormD splits accented letters into a base letter and combining marks. Dropping the
    ''' NonSpacingMark characters turns "Tamaño" into "Tamano".
    ''' </summary>
    Public Shared Function RemoveDiacritics(s As String) As String

        Dim normalizedString = s.Normalize(NormalizationForm.FormD)
        Dim stringBuilder = New StringBuilder()

        For i = 0 To normalizedString.Length - 1
            Dim c As Char = normalizedString(i)

            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then
                stringBuilder.Append(c)
            End If
        Next

        Return stringBuilder.ToString()

    End Function

    ''' <summary>
    ''' Returns SQL text without running it. Visible required fields for the given file type are
    ''' listed, with rows having higher is_principal first.
    ''' </summary>
    Public Function consulta_campos_requeridos(id_tipo_fichero As Integer) As String

        Dim consulta As String = "SELECT c.*, u.id_ruta FROM gestorDocumental_gestion_upload_campos AS c LEFT JOIN gestorDocumental_gestion_upload AS u ON u.id_gestordocumental = c.id_gestordocumental AND u.f_eliminar IS NULL WHERE u.id_tipo_fichero = " & id_tipo_fichero & " AND c.f_eliminar IS NULL AND c.is_visible_campo_requerido = '1' ORDER BY is_principal DESC"
        Return consulta

    End Function

    ''' <summary>
    ''' Builds the query for the upload id of a queue entry that is neither deleted nor managed; the
    ''' caller runs it.
    ''' </summary>
    Public Function consulta_id_upload_en_cola(id_colaupload As Integer) As String

        Dim consulta As String = "SELECT c.id_upload FROM gestorDocumental_gestion_upload_cola AS c WHERE (c.f_eliminar IS NULL AND c.f_gestionar IS NULL) AND c.id_colaupload = " & id_colaupload
        Return consulta

    End Function

    ''' <summary>
    ''' Reverse of the previous query: builds the query for queue entry ids of an upload that are
    ''' still pending and not deleted.
    ''' </summary>
    Public Function consulta_id_colaupload_en_cola(id_upload As Integer) As String

        Dim consulta As String = "SELECT c.id_colaupload FROM gestorDocumental_gestion_upload_cola AS c WHERE (c.f_eliminar IS NULL AND c.f_gestionar IS NULL) AND c.id_upload = " & id_upload
        Return consulta

    End Function

    'Escapa un valor de texto para un literal de MySQL
    Private Shared Function EscaparSql(valor As String) As String

        ' Nothing becomes an empty literal. Otherwise backslashes are doubled and single quotes
        ' doubled, so "O'Brien" becomes "O''Brien" and "C:\x" becomes "C:\\x".
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.Replace("\", "\\").Replace("'", "''")

    End Function

End Class
End Namespace
