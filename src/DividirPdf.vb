' Splits a PDF into several PDFs from page ranges that the user types in or clicks on thumbnails,
' and fills queue-selection combo boxes from a MySQL database. Page-list strings are parsed into
' integer lists, and resultado_instantaneo shows them as a preview in the dtg_archivos_a_obtener
' grid. crear_pdf then reads that grid back and uses PdfSharp to copy the listed pages of the
' source into one new file per row. Pages marked to repeat at the start or end are removed from
' every range and then placed before or after each row's own pages. Any change to the page inputs
' clears the grid, so the preview must be rebuilt before files are written, while the queue
' buttons store a per-type query in the active combo box's Tag for loading or word filtering.
Imports System.Data.OleDb

Namespace GestorDocumental
Partial Public Class DividirPdf

    ''' <summary>
    ''' Source PDF path; crear_pdf sets it from tb_fichero_origen only when rb_origen is 1,
    ''' otherwise it keeps its last value.
    ''' </summary>
    Public ruta_origen As String
    ''' <summary>
    ''' Destination folder, read from tb_carpeta_destino on each crear_pdf call; each new file is
    ''' named after the grid's Archivo column inside it.
    ''' </summary>
    Public ruta_destino As String
    ''' <summary>
    ''' Opened in InformationOnly mode when a source file is picked, to read metadata and the page
    ''' count; crear_pdf and the thumbnail builder declare their own local documents instead.
    ''' </summary>
    Private pdforigen As New PdfSharp.Pdf.PdfDocument
    ''' <summary>
    ''' Source mode: 1 means a single file, 2 means the queue panel; rb_fichero_CheckedChanged sets
    ''' it and crear_pdf reads it.
    ''' </summary>
    Private rb_origen As Integer = 1

    Sub New()
        InitializeComponent()

    End Sub

    Private Sub DividirPdf_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Builds the preview grid of files to create from the page text in tramos and the repeat
    ''' options. Start and end repeat pages are merged into one deduplicated list, removed from
    ''' every range, and then written back around each row's own pages. In the "every X pages" mode
    ''' the remaining pages are cut into fixed-size blocks. Otherwise tramos is read as one range
    ''' list per file, separated by "/". Each grid row holds the file name, the final comma list and
    ''' a page count.
    ''' </summary>
    Public Sub resultado_instantaneo(ByVal tramos As String)
        If tramos = "" Then
            MsgBox("Introduce las paginas a crear")
        Else

            Dim total_array_paginas_pdf As New ArrayList
            Dim array_repetir_inicio As New ArrayList
            Dim array_repetir_final As New ArrayList
            ' Union of the start and end repeat pages without duplicates;
            ' crear_array_total_paginas and crear_array_documento use it to drop those pages from
            ' ranges.
            Dim array_no_repetir As New ArrayList

            Dim array_total_paginas_para_crear As New ArrayList
            Dim array_archivo_a_crear As New ArrayList

            Dim array_hastable_archivos As New ArrayList

            ' Repeat text is parsed only when its checkbox is ticked, so text in an unticked box
            ' has no effect.
            If ck_repetir_inicio.Checked = True Then
                array_repetir_inicio = crear_array_repetir(tb_repetir_paginas_inicio.Text)
                For Each pag_repetir In array_repetir_inicio
                    If Not array_no_repetir.Contains(pag_repetir) Then
                        array_no_repetir.Add(pag_repetir)
                    End If
                Next
            End If

            If ck_repetir_final.Checked = True Then
                array_repetir_final = crear_array_repetir(tb_repetir_paginas_final.Text)
                For Each pag_repetir In array_repetir_final
                    If Not array_no_repetir.Contains(pag_repetir) Then
                        array_no_repetir.Add(pag_repetir)
                    End If
                Next
            End If

            ' Every page from 1 to the count in tb_total_paginas that is not repeated; its first
            ' and last entries bound the block loop below. With 10 pages and page 1 repeated, this
            ' holds 2 through 10. Integer.Parse throws if the count box is empty or not a number.
            total_array_paginas_pdf = crear_array_total_paginas(Integer.Parse(tb_total_paginas.Text), array_no_repetir)

            Array.Sort(total_array_paginas_pdf.ToArray)

            Dim rb_selected As System.Windows.Forms.RadioButton
            ' The checked RadioButton inside tlp_seleccionar_paginas decides the split mode; with
            ' none checked, only a message is shown.
            rb_selected = tlp_seleccionar_paginas.Controls.OfType(Of System.Windows.Forms.RadioButton)().FirstOrDefault(Function(r) r.Checked)

            If IsNothing(rb_selected) Then
                MsgBox("Selecciona opción de dividir documento")
            Else
                ' The mode is recognised by an "X" in the radio button's caption, so changing that
                ' caption changes which branch runs. A non-numeric or non-positive block size
                ' skips the block branch and leaves the grid untouched.
                If rb_selected.Text.Contains("X") Then
                    ' es radiobutton de cada X
                    If IsNumeric(tb_seleccionar_paginas.Text) AndAlso Integer.Parse(tb_seleccionar_paginas.Text) > 0 Then

                        Dim num_hojas As Integer = Integer.Parse(tb_seleccionar_paginas.Text)
                        Dim cont As Integer = 1

                        ' Steps from the first to the last non-repeated page in blocks of
                        ' num_hojas. With pages 2 to 10 and blocks of 3, x takes 2, 5 and 8,
                        ' giving the ranges "2-4", "5-7" and "8-10". The IIf caps the last range
                        ' at the final page, so 10 pages in blocks of 4 end with "9-10". Repeated
                        ' pages inside a range are filtered out, so that block holds fewer pages.
                        For x = total_array_paginas_pdf(0) To total_array_paginas_pdf(total_array_paginas_pdf.Count - 1) Step num_hojas

                            array_archivo_a_crear = crear_array_documento(CStr(x & "-" & IIf(x + (num_hojas - 1) > total_array_paginas_pdf(total_array_paginas_pdf.Count - 1), total_array_paginas_pdf(total_array_paginas_pdf.Count - 1), x + (num_hojas - 1))), array_no_repetir)
                            Dim hastable1 As New Hashtable
                            ' Files in this mode are numbered from 1 by cont, appended to the base
                            ' name typed in tb_nombre_nuevo.
                            hastable1.Add("archivo", tb_nombre_nuevo.Text & cont)
                            hastable1.Add("paginas", array_archivo_a_crear)
                            array_hastable_archivos.Add(hastable1)
                            cont = cont + 1

                            ' solo se añaden las paginas que no son repetidas en las filas del datagrid
                        Next
                        dtg_archivos_a_obtener.Rows.Clear()

                        For Each lista_archivos In array_hastable_archivos


                            Dim hastable1 As Hashtable = CType(lista_archivos, Hashtable)

                            Dim array_paginas As ArrayList = CType(hastable1.Item("paginas"), ArrayList)
                            Dim lista_paginas_final As String = ""
                            ' Joins the file's own pages as "a, b, c".
                            For Each pagina In array_paginas
                                If lista_paginas_final = "" Then
                                    lista_paginas_final = pagina
                                Else
                                    lista_paginas_final = lista_paginas_final & ", " & pagina

                                End If

                            Next

                            ' When any page repeats, the start list goes before the file's own
                            ' pages and the end list after them, each in typed order.
                            If Not array_no_repetir.Count = 0 Then
                                Dim lista_pagina_rep_ini_2 As String = ""
                                For Each pagina In array_repetir_inicio
                                    If lista_pagina_rep_ini_2 = "" Then
                                        lista_pagina_rep_ini_2 = pagina
                                    Else
                                        lista_pagina_rep_ini_2 = lista_pagina_rep_ini_2 & ", " & pagina
                                    End If

                                Next

                                Dim lista_pagina_rep_final_2 As String = ""
                                For Each pagina In array_repetir_final
                                    If lista_pagina_rep_final_2 = "" Then
                                        lista_pagina_rep_final_2 = pagina
                                    Else
                                        lista_pagina_rep_final_2 = lista_pagina_rep_final_2 & ", " & pagina
                                    End If

                                Next

                                ' For a start list "1", no own pages and an end list "9", this
                                ' builds "1, , 9".
                                lista_paginas_final = lista_pagina_rep_ini_2 & IIf(lista_pagina_rep_ini_2 = "", "", ", ") & lista_paginas_final & IIf(lista_pagina_rep_final_2 = "", "", ", ") & lista_pagina_rep_final_2

                            End If

                            ' Removes the gap left by an empty middle list, so "1, , 9" becomes
                            ' "1, 9".
                            lista_paginas_final = lista_paginas_final.Replace(", ,", ",")
                            ' The count adds the file's own pages to the size of the deduplicated
                            ' repeat set: own pages 2 to 4 with page 1 repeated gives 3 + 1 = 4.
                            dtg_archivos_a_obtener.Rows.Add(hastable1.Item("archivo"), lista_paginas_final, array_paginas.Count + array_no_repetir.Count)

                            lista_paginas_final = Nothing
                        Next
                        ' Keeps the user from adding blank rows, so crear_pdf iterates only the
                        ' rows built here.
                        dtg_archivos_a_obtener.AllowUserToAddRows = False

                    End If
                Else

                    ' The "/" check reads tb_seleccionar_paginas while tramos is split; both
                    ' callers pass that box's text, so the two agree. "1-3/4,6" yields two files:
                    ' pages 1 to 3, and pages 4 and 6.
                    If tb_seleccionar_paginas.Text.Contains("/") Then
                        For x = 0 To tramos.Split("/").Count - 1
                            array_archivo_a_crear = crear_array_documento(tramos.Split("/")(x), array_no_repetir)
                            Dim hastable1 As New Hashtable
                            ' The suffix here is the zero-based piece index, so names end in 0, 1,
                            ' 2 and so on. This differs from the 1-based block mode and from the
                            ' single file "1" below.
                            hastable1.Add("archivo", tb_nombre_nuevo.Text & x)
                            hastable1.Add("paginas", array_archivo_a_crear)
                            array_hastable_archivos.Add(hastable1)
                        Next
                    Else

                        ' Without a "/", the whole text describes one file.
                        array_archivo_a_crear = crear_array_documento(tramos, array_no_repetir)
                        Dim hastable1 As New Hashtable
                        hastable1.Add("archivo", tb_nombre_nuevo.Text & "1")
                        hastable1.Add("paginas", array_archivo_a_crear)
                        array_hastable_archivos.Add(hastable1)

                    End If


                    dtg_archivos_a_obtener.Rows.Clear()

                    ' Same row building as in the block mode: own pages are joined, the repeat
                    ' lists are wrapped around them, gaps are removed and the count is written.
                    For Each lista_archivos In array_hastable_archivos


                        Dim hastable1 As Hashtable = CType(lista_archivos, Hashtable)

                        Dim array_paginas As ArrayList = CType(hastable1.Item("paginas"), ArrayList)
                        Dim lista_paginas_final As String = ""
                        For Each pagina In array_paginas
                            If lista_paginas_final = "" Then
                                lista_paginas_final = pagina
                            Else
                                lista_paginas_final = lista_paginas_final & ", " & pagina

                            End If

                        Next

                        If Not array_no_repetir.Count = 0 Then
                            Dim lista_pagina_rep_ini_2 As String = ""
                            For Each pagina In array_repetir_inicio
                                If lista_pagina_rep_ini_2 = "" Then
                                    lista_pagina_rep_ini_2 = pagina
                                Else
                                    lista_pagina_rep_ini_2 = lista_pagina_rep_ini_2 & ", " & pagina
                                End If

                            Next

                            Dim lista_pagina_rep_final_2 As String = ""
                            For Each pagina In array_repetir_final
                                If lista_pagina_rep_final_2 = "" Then
                                    lista_pagina_rep_final_2 = pagina
                                Else
                                    lista_pagina_rep_final_2 = lista_pagina_rep_final_2 & ", " & pagina
                                End If

                            Next

                            lista_paginas_final = lista_pagina_rep_ini_2 & IIf(lista_pagina_rep_ini_2 = "", "", ", ") & lista_paginas_final & IIf(lista_pagina_rep_final_2 = "", "", ", ") & lista_pagina_rep_final_2

                        End If

                        lista_paginas_final = lista_paginas_final.Replace(", ,", ",")
                        dtg_archivos_a_obtener.Rows.Add(hastable1.Item("archivo"), lista_paginas_final, array_paginas.Count + array_no_repetir.Count)

                        lista_paginas_final = Nothing
                    Next
                    dtg_archivos_a_obtener.AllowUserToAddRows = False


                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Lists 1 to total_paginas in ascending order, skipping any page in repetir; a total of 0 or
    ''' less gives an empty list.
    ''' </summary>
    Public Function crear_array_total_paginas(ByVal total_paginas As Int32, ByVal repetir As ArrayList) As ArrayList
        Dim array_pag_total As New ArrayList
        For x = 1 To total_paginas
            If Not repetir.Contains(x) Then
                array_pag_total.Add(x)
            End If

        Next
        Return array_pag_total
    End Function

    ''' <summary>
    ''' Each comma item is trimmed and either parsed as one page or expanded as an inclusive range,
    ''' so "2, 5-7" gives 2, 5, 6, 7. A range written high to low, such as "7-5", adds nothing, and
    ''' duplicates are kept. A non-numeric part makes Integer.Parse throw, and empty input returns
    ''' an empty list.
    ''' </summary>
    Public Function crear_array_repetir(ByVal repetir As String) As ArrayList
        '--------------------------------------------------------------------------
        '-función:  crear_array_repetir
        '-fecha creación: 20/11/2023
        '-entrada:
        '       repetir as string
        '-salida:
        '       array_con_repetir-arraylist
        '-comentario:
        '       la función crea un array de integer a partir de un string 
        '--------------------------------------------------------------------------

        Dim array_con_repetir As New ArrayList

        If repetir <> "" Then
            For x = 0 To repetir.Split(",").Count - 1

                Dim previo As String = repetir.Split(",")(x).Trim
                If previo.Contains("-") Then
                    Dim num1 As Integer = Integer.Parse(previo.Split("-")(0).Trim)
                    Dim num2 As Integer = Integer.Parse(previo.Split("-")(1).Trim)
                    For x2 = num1 To num2
                        array_con_repetir.Add(x2)
                    Next
                Else
                    array_con_repetir.Add(Integer.Parse(previo))

                End If
            Next
        End If

        Return array_con_repetir

    End Function

    ''' <summary>
    ''' Same parsing as crear_array_repetir, but any page also in repetir is left out. With repetir
    ''' holding 1, "1-3, 5" gives 2, 3, 5, kept in typed order rather than sorted. An empty item,
    ''' such as one left by a trailing comma or slash, reaches Integer.Parse and throws.
    ''' </summary>
    Public Function crear_array_documento(ByVal seleccion As String, ByVal repetir As ArrayList) As ArrayList
        '--------------------------------------------------------------------------
        '-función:  crear_array_documento
        '-fecha creación: 20/11/2023
        '-entrada:
        '       seleccion as string
        '       repetir as arraylist
        '-salida:
        '       array_con_repetir-arraylist
        '-comentario:
        '       la función crea un array de integer a partir de un string,
        '       sin las páginas a repetir
        '--------------------------------------------------------------------------

        Dim array_con_repetir As New ArrayList


        For x = 0 To seleccion.Split(",").Count - 1

            Dim previo As String = seleccion.Split(",")(x).Trim
            If previo.Contains("-") Then
                Dim num1 As Integer = Integer.Parse(previo.Split("-")(0).Trim)
                Dim num2 As Integer = Integer.Parse(previo.Split("-")(1).Trim)
                For x2 = num1 To num2
                    If Not repetir.Contains(x2) Then
                        array_con_repetir.Add(x2)
                    End If
                Next
            Else
                If Not repetir.Contains(Integer.Parse(previo)) Then
                    array_con_repetir.Add(Integer.Parse(previo))
                End If

            End If
        Next

        Return array_con_repetir
    End Function

    Private Sub bt_ejecutar_proceso_Click(sender As Object, e As EventArgs) Handles bt_ejecutar_proceso.Click
        crear_pdf()
    End Sub

    ''' <summary>
    ''' Writes one PDF per grid row into the destination folder, so resultado_instantaneo must have
    ''' filled the grid first. Each row's Paginas text already includes the repeated pages. It is
    ''' split on commas, and each 1-based number becomes a zero-based index into the source's Pages.
    ''' An empty grid writes nothing but still shows the completion message.
    ''' </summary>
    Public Sub crear_pdf()

        ruta_destino = tb_carpeta_destino.Text

        If rb_origen = 1 Then
            ruta_origen = tb_fichero_origen.Text
        ElseIf rb_origen = 2 Then

        End If


        ' The source file and the destination folder are both checked before any file is written.
        If Not IO.File.Exists(ruta_origen) Then
            MsgBox("El fichero origen no existe")
        Else
            If Not IO.Directory.Exists(ruta_destino) Then
                MsgBox("La carpeta destino no existe")
            Else
                Dim array_archivos_creados As New ArrayList
                ' Cells are read by column name, so the grid's columns must be named Archivo and
                ' Paginas.
                For Each fila In dtg_archivos_a_obtener.Rows

                    Dim archivo_destino As String = dtg_archivos_a_obtener.Rows(fila.index).Cells.Item("Archivo").Value
                    Dim paginas_fila As String = dtg_archivos_a_obtener.Rows(fila.index).Cells.Item("Paginas").Value

                    Dim dividido = New PdfSharp.Pdf.PdfDocument
                    ' Opened in Import mode because PdfSharp only lets pages be added to another
                    ' document from a document opened that way.
                    Dim pdforigen = PdfSharp.Pdf.IO.PdfReader.Open(ruta_origen, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)

                    Dim ruta_archivo_crear As String = IO.Path.Combine(ruta_destino, archivo_destino & ".pdf")

                    For x2 = 0 To paginas_fila.ToString.Split(",").Count - 1

                        ' The page text " 4" becomes index 3.
                        Dim pagina_crear As Integer = paginas_fila.ToString.Split(",")(x2).Trim - 1

                        dividido.AddPage(pdforigen.Pages(pagina_crear))

                    Next
                    dividido.Save(ruta_archivo_crear)
                    ' The collected paths are listed in lbx_resultado, where selecting one opens
                    ' it in the viewer.
                    array_archivos_creados.Add(ruta_archivo_crear)
                Next

                MsgBox("ficheros creados")

                If array_archivos_creados.Count > 0 Then
                    lbx_resultado.Items.Clear()
                    listar_archivos(array_archivos_creados)

                End If

            End If
        End If

    End Sub
    Public Sub listar_archivos(ByVal list As ArrayList)
        For Each archivo_creado In list
            lbx_resultado.Items.Add(archivo_creado)
        Next
    End Sub

    ''' <summary>
    ''' Picking a source fills the metadata boxes and tb_total_paginas, which both the preview and
    ''' the thumbnails parse. It also shows the file in the viewer and resets every page selection,
    ''' so no earlier choice carries over to the new file.
    ''' </summary>
    Private Sub bt_fichereo_origen_Click(sender As Object, e As EventArgs) Handles bt_fichereo_origen.Click
        Dim OFD As New OpenFileDialog
        If OFD.ShowDialog = DialogResult.OK Then

            tb_fichero_origen.Text = OFD.FileName

            pdforigen = PdfSharp.Pdf.IO.PdfReader.Open(OFD.FileName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.InformationOnly)
            tb_titulo.Text = pdforigen.Info.Title
            tb_asunto.Text = pdforigen.Info.Subject
            tb_autor.Text = pdforigen.Info.Author
            tb_palabra_clave.Text = pdforigen.Info.Keywords
            ' The page count is stored as text; resultado_instantaneo and the thumbnail builder
            ' read it back from this box rather than from the document.
            tb_total_paginas.Text = pdforigen.PageCount

            abrir_doc(tb_fichero_origen.Text)

            rb_cada_x_hojas.Checked = False
            rb_seleccionar_paginas.Checked = False
            tb_seleccionar_paginas.ResetText()
            ck_repetir_inicio.Checked = False
            ck_repetir_final.Checked = False
            tb_repetir_paginas_inicio.ResetText()
            tb_repetir_paginas_final.ResetText()

            ' The resets above already fire the handlers that clear the grid; this call clears it
            ' even when none of those controls changed.
            dtg_archivos_a_obtener.Rows.Clear()

            bt_miniaturas.Enabled = True
            bt_preseleccionar.Enabled = True

            tb_nombre_nuevo.ResetText()
            lbx_resultado.Items.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Writes the chosen folder into the TextBox that shares the button's parent. If several
    ''' TextBoxes share it, the last one in Controls order gets the path; if there is none, the path
    ''' goes to an unattached TextBox.
    ''' </summary>
    Private Sub bt_carpeta_destino_Click(sender As Object, e As EventArgs) Handles bt_carpeta_destino.Click

        Dim bt As System.Windows.Forms.Button
        bt = sender

        Dim fbd As New FolderBrowserDialog
        Dim box As New TextBox
        For Each c As Control In bt.Parent.Controls
            If TypeOf c Is TextBox Then box = c
        Next
        If fbd.ShowDialog = DialogResult.OK Then
            box.Text = fbd.SelectedPath

        End If
    End Sub

    ''' <summary>
    ''' Shows the file at ruta in the right panel of spc_dividirpdf. Only the "pdf" case builds a
    ''' viewer, an AxAcroPDF control docked to fill the panel; every other extension leaves the
    ''' panel empty.
    ''' </summary>
    Private Sub abrir_doc(ByVal ruta As String)

        ' Clearing first keeps a single viewer in the panel; the previous one is disposed.
        For Each visor As Control In spc_dividirpdf.Panel2.Controls.Cast(Of Control)().ToList()
            visor.Dispose()
        Next
        spc_dividirpdf.Panel2.Controls.Clear()

        ' The extension is whatever follows the last dot and is matched case-sensitively, so
        ' "FILE.PDF" falls to Case Else and nothing is shown.
        Dim extension_fichero As String = ruta.Split(".")(ruta.Split(".").Count - 1)
        Dim nom_fich As String = ruta.Split("\")(ruta.Split("\").Count - 1)
        ' ruta is cut back to its folder, and the name is added again below, which rebuilds the
        ' same path.
        ruta = ruta.Substring(0, ruta.Length - nom_fich.Length)

        Select Case extension_fichero
            Case "pdf"
                Dim pdf As New AxAcroPDFLib.AxAcroPDF()
                pdf.Dock = DockStyle.Fill
                spc_dividirpdf.Panel2.Controls.Add(pdf)
                pdf.src = ruta & nom_fich

            Case "xls", "xlsx", "xlsm", "xml"

            Case "jpg", "png", "jpeg", "bmp"

            Case "txt"

            Case "docx", "docm", "doc"


            Case "htm", "html"

            Case Else

        End Select

    End Sub
    Public Sub vista_previa()

    End Sub

    ''' <summary>
    ''' Switching between single-file and queue source enables the matching group box, records the
    ''' mode in rb_origen, and clears the viewer panel and page count. Leaving file mode also clears
    ''' the source path.
    ''' </summary>
    Private Sub rb_fichero_CheckedChanged(sender As Object, e As EventArgs) Handles rb_fichero.CheckedChanged
        Dim rb As System.Windows.Forms.RadioButton
        rb = sender
        If rb.Checked = True Then
            gb_dividir_ficheros.Enabled = True
            gb_dividir_cola.Enabled = False
            rb_origen = 1
            spc_dividirpdf.Panel2.Controls.Clear()
            tb_total_paginas.ResetText()
        Else
            gb_dividir_ficheros.Enabled = False
            gb_dividir_cola.Enabled = True
            rb_origen = 2
            spc_dividirpdf.Panel2.Controls.Clear()
            tb_total_paginas.ResetText()
            tb_fichero_origen.ResetText()

        End If
    End Sub

    Private Sub bt_preseleccionar_Click(sender As Object, e As EventArgs) Handles bt_preseleccionar.Click
        ' Builds the preview from the typed page list.
        resultado_instantaneo(tb_seleccionar_paginas.Text)
    End Sub

    ''' <summary>
    ''' Toggles a thumbnail view, using the button's Tag as its state, with 0 meaning off. Turning
    ''' it on writes every source page as its own single-page PDF into the destination folder, named
    ''' by zero-based index such as "0.pdf", which is why that folder must exist. It also lays out
    ''' one blank panel per page in a four-column grid. Turning it off restores the viewer.
    ''' </summary>
    Private Sub bt_miniaturas_Click(sender As Object, e As EventArgs) Handles bt_miniaturas.Click

        If IO.Directory.Exists(tb_carpeta_destino.Text) Then

            Dim bt As System.Windows.Forms.Button = sender

            If bt.Tag = 0 Then
                bt.Tag = 1
                bt.BackColor = Color.PaleGreen

                spc_dividirpdf.Panel2.Controls.Clear()

                Dim pdf_miniaturas As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(tb_fichero_origen.Text, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                ' Reads the count from tb_total_paginas, so a source must have been picked first.
                Dim paginas_miniaturas As Integer = tb_total_paginas.Text

                Dim tlp As New TableLayoutPanel
                tlp.AutoScroll = True
                tlp.Name = "tlp_miniaturas"
                tlp.ColumnCount = 4
                ' Rows are the page count divided by 4, rounded up: 10 pages give 10 \ 4 + 1 = 3
                ' rows, and 8 pages give 2.
                tlp.RowCount = IIf(paginas_miniaturas Mod 4 <> 0, paginas_miniaturas \ 4 + 1, paginas_miniaturas \ 4)

                For i As Integer = 0 To tlp.ColumnCount - 1
                    ' Each column gets the same percentage weight, so the four columns share the
                    ' width equally.
                    tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 1 / tlp.ColumnCount))
                Next
                For i As Integer = 0 To tlp.RowCount - 1
                    ' Each row height is the panel's Width as read before Dock = Fill is applied
                    ' below.
                    tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, tlp.Width))
                Next

                tlp.Dock = DockStyle.Fill
                spc_dividirpdf.Panel2.Controls.Add(tlp)
                Dim contador_fila As Integer = 0
                Dim contador_columna As Integer = 0

                For x = 0 To paginas_miniaturas - 1


                    Dim carpeta_destino As String = tb_carpeta_destino.Text
                    Dim pdforigen = New PdfSharp.Pdf.PdfDocument

                    ' Copies page x from the Import-mode source into a new one-page document.
                    pdforigen.AddPage(pdf_miniaturas.Pages(x))

                    Dim nombre As String = x
                    Dim ruta_archivo_crear As String = IO.Path.Combine(carpeta_destino, nombre & ".pdf")
                    pdforigen.Save(ruta_archivo_crear)

                    ' Imagen en blanco del tamaño de la miniatura: la página no se dibuja.
                    Dim bmp As Bitmap = New Bitmap(232, 232)

                    ' Las casillas de páginas cuentan desde 1.
                    Dim miniatura_pdf As panel_miniaturas = New panel_miniaturas(bmp, x + 1)


                    tlp.Controls.Add(miniatura_pdf, contador_columna, contador_fila)

                    ' Fills columns 0 to 3 and then moves to the next row, so page index 5 lands
                    ' in column 1 of row 1.
                    If contador_columna >= 3 Then
                        contador_columna = 0
                        contador_fila = contador_fila + 1
                    Else
                        contador_columna = contador_columna + 1
                    End If
                Next

                ' In thumbnail mode the selection is previewed through bt_archivo_miniaturas, and
                ' bt_preseleccionar is disabled.
                bt_archivo_miniaturas.Enabled = True
                bt_preseleccionar.Enabled = False
            Else
                bt.Tag = 0
                bt.BackColor = System.Drawing.SystemColors.Control
                spc_dividirpdf.Panel2.Controls.Clear()

                abrir_doc(tb_fichero_origen.Text)

                rb_cada_x_hojas.Checked = False
                rb_seleccionar_paginas.Checked = False
                tb_seleccionar_paginas.ResetText()
                ck_repetir_inicio.Checked = False
                ck_repetir_final.Checked = False
                tb_repetir_paginas_inicio.ResetText()
                tb_repetir_paginas_final.ResetText()

                dtg_archivos_a_obtener.Rows.Clear()


                bt_archivo_miniaturas.Enabled = False
                bt_preseleccionar.Enabled = True
            End If
            ' These resets run both when the view is turned on and when it is turned off, so each
            ' switch starts with empty selections and, through the change handlers, an empty grid.
            tb_seleccionar_paginas.ResetText()
            tb_repetir_paginas_inicio.ResetText()
            tb_repetir_paginas_final.ResetText()
            rb_cada_x_hojas.Checked = False
            rb_seleccionar_paginas.Checked = False
            ck_repetir_final.Checked = False
            ck_repetir_inicio.Checked = False

        Else
            MsgBox("Introduzca un directorio de destino válido")
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on the buttons inside a thumbnail, taking the page number from the Tag of the
    ''' button's grandparent. A button acts only when its own Tag is 1. bt_ok adds the page to the
    ''' page list, and the two repeat buttons tick their checkbox and add the page to the start or
    ''' end repeat list. Each addition is appended as ", n", matching the comma format the parsers
    ''' read.
    ''' </summary>
    Public Sub miniaturas(sender As Object, e As EventArgs)
        Dim bt As System.Windows.Forms.Button = sender
        Dim numero_pag_miniatura As Integer = bt.Parent.Parent.Tag

        Me.Focus()

        If bt.Name = "bt_ok" Then
            If bt.Tag = 1 Then
                ' With "3" already in the box and thumbnail 7 clicked, the text becomes "3, 7".
                Dim texto As String = tb_seleccionar_paginas.Text & IIf(tb_seleccionar_paginas.Text = "", "", ", ") & numero_pag_miniatura
                tb_seleccionar_paginas.ResetText()
                tb_seleccionar_paginas.Text = texto
            End If
        ElseIf bt.Name = "bt_reptir_inicio" Then
            If bt.Tag = 1 Then
                If ck_repetir_inicio.Checked = False Then
                    ck_repetir_inicio.Checked = True
                End If
                tb_repetir_paginas_inicio.Text = tb_repetir_paginas_inicio.Text & IIf(tb_repetir_paginas_inicio.Text = "", "", ", ") & numero_pag_miniatura
            End If
        ElseIf bt.Name = "bt_reptir_final" Then
            If bt.Tag = 1 Then
                If ck_repetir_final.Checked = False Then
                    ck_repetir_final.Checked = True
                End If
                tb_repetir_paginas_final.Text = tb_repetir_paginas_final.Text & IIf(tb_repetir_paginas_final.Text = "", "", ", ") & numero_pag_miniatura
            End If
        End If



    End Sub

    ''' <summary>
    ''' Any change to the page lists, the mode or the repeat options empties the preview grid, so
    ''' crear_pdf only writes rows built from the current inputs.
    ''' </summary>
    Private Sub tb_TextChanged(sender As Object, e As EventArgs) Handles tb_repetir_paginas_final.TextChanged, tb_repetir_paginas_inicio.TextChanged, tb_seleccionar_paginas.TextChanged
        dtg_archivos_a_obtener.Rows.Clear()
    End Sub

    Private Sub rb_CheckedChanged(sender As Object, e As EventArgs) Handles rb_seleccionar_paginas.CheckedChanged, rb_cada_x_hojas.CheckedChanged
        dtg_archivos_a_obtener.Rows.Clear()
    End Sub
    Private Sub ck_CheckedChanged(sender As Object, e As EventArgs) Handles ck_repetir_inicio.CheckedChanged, ck_repetir_final.CheckedChanged
        dtg_archivos_a_obtener.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Collects every control of type T under contenedor at any depth, with each parent listed
    ''' before its own children.
    ''' </summary>
    Public Function ObtenerControles(Of T As Control)(contenedor As Control) As List(Of T)
        Dim listaControles As New List(Of T)()
        For Each ctrl As Control In contenedor.Controls
            If TypeOf ctrl Is T Then
                listaControles.Add(CType(ctrl, T))
            End If
            ' Si el control tiene subcontroles, llamada recursiva
            listaControles.AddRange(ObtenerControles(Of T)(ctrl))
        Next
        Return listaControles
    End Function


    Private Sub bt_archivo_miniaturas_Click(sender As Object, e As EventArgs) Handles bt_archivo_miniaturas.Click
        ' En miniaturas hace de "Preseleccionar": las casillas llevan la lista de páginas elegidas.
        rb_seleccionar_paginas.Checked = True
        ' The radio button is checked first so that the list branch of resultado_instantaneo
        ' handles the clicked pages. If it was not already checked, rb_CheckedChanged also empties
        ' the old grid.
        resultado_instantaneo(tb_seleccionar_paginas.Text)
    End Sub

    Private Sub lbx_resultado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbx_resultado.SelectedIndexChanged
        Dim lbx As ListBox = sender
        Dim ruta As String = lbx.SelectedItem
        ' The Nothing check covers the event firing after the list is cleared, when no item is
        ' selected.
        If ruta IsNot Nothing Then abrir_doc(ruta)
    End Sub

    ''' <summary>
    ''' One of the two queue combo boxes is enabled at a time, and botones_selector fills whichever
    ''' one is enabled.
    ''' </summary>
    Private Sub rb_cola_origen_CheckedChanged(sender As Object, e As EventArgs) Handles rb_cola_origen.CheckedChanged
        Dim rb As System.Windows.Forms.RadioButton
        rb = sender
        If rb.Checked = True Then
            cb_cola_origen.Enabled = True
            cb_cola_destino.Enabled = False
        Else
            cb_cola_origen.Enabled = False
            cb_cola_destino.Enabled = True


        End If


    End Sub

    ''' <summary>
    ''' Highlights the clicked queue-type button and loads data for the enabled ComboBox in
    ''' gb_cola_origen_destino. The button text is the queue type code, used to look up that type's
    ''' base query, optional extra clause and autosearch flag. The query is stored in the combo
    ''' box's Tag. With autosearch on, cb_autobusqueda fills the list later on LostFocus; otherwise
    ''' the list is loaded now.
    ''' </summary>
    Public Sub botones_selector(sender As Button, e As EventArgs) Handles bt_modulo.Click, bt_submodulo.Click, bt_tipo_fichero.Click, bt_empleado.Click, bt_delegacion.Click

        ' If no ComboBox there is enabled, cb stays a new unattached ComboBox; if several are
        ' enabled, the last one found is used.
        Dim cb As New ComboBox
        For Each c As Control In ObtenerControles(Of ComboBox)(gb_cola_origen_destino)
            If c.Enabled = True Then
                cb = c
            End If
        Next

        Dim bt_clickeado As Button = sender

        For Each c As Control In ObtenerControles(Of Button)(tlp_botones_selector)
            If c.Name = bt_clickeado.Name Then
                c.BackColor = Color.PaleGreen


                Dim consulta_dt As String = ""
                Dim auto As String = ""
                Dim clausula As String = ""

                Dim parametros_cola As New Dictionary(Of String, Object)
                ' The code is passed as a parameter rather than pasted into the SQL text.
                parametros_cola.Add("@cod_tipo_cola", bt_clickeado.Text)
                Dim dt = consulta_datatable("SELECT * FROM gestorDocumental_gestion_upload_tipos_cola WHERE f_eliminar IS NULL AND cod_tipo_cola = @cod_tipo_cola", parametros_cola)

                ' If several rows match, the last row's values win. If none match, auto stays
                ' empty and CDbl below throws.
                For Each d In dt.Rows
                    If Not IsDBNull(d("clausula_where")) Then
                        clausula = d("clausula_where")
                    End If
                    consulta_dt = d("consulta")
                    auto = d("autobusqueda")
                Next

                If clausula.Length > 1 Then
                    ' The extra clause is followed by the combo box's current SelectedValue, so
                    ' the query depends on what was selected before the click.
                    cb.Tag = consulta_dt & clausula & cb.SelectedValue
                Else
                    cb.Tag = consulta_dt
                End If

                If CDbl(auto) = 1 Then
                    cb.DataSource = Nothing
                    RemoveHandler cb.LostFocus, AddressOf cb_autobusqueda
                    ' Removing before adding keeps a single LostFocus handler, however many times
                    ' the button is clicked.
                    AddHandler cb.LostFocus, AddressOf cb_autobusqueda
                Else
                    RemoveHandler cb.LostFocus, AddressOf cb_autobusqueda
                    Dim dt_consulta_cb As DataTable = consulta_datatable(cb.Tag)

                    ' Items show the cod column and carry id as their value.
                    cargar_combobox(cb, dt_consulta_cb, "cod", "id")

                End If
            Else
                c.BackColor = System.Drawing.SystemColors.Control
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens a new Conexion, fills a DataTable from sql through a MySqlConnector adapter on
    ''' con.conexion, and closes the connection again. The overload below does the same with named
    ''' parameters.
    ''' </summary>
    Public Function consulta_datatable(ByVal sql As String) As DataTable

        Dim tabla As New DataTable
        Dim con As New Conexion

        If Not con.isOpen Then
            con.abrirConexion()
        End If

        Dim dataAdapter As New MySqlConnector.MySqlDataAdapter(sql, con.conexion)
        tabla.Clear()
        dataAdapter.Fill(tabla)

        con.cerrarConexion()

        Return tabla

    End Function
    Public Function consulta_datatable(ByVal sql As String, ByVal parametros As Dictionary(Of String, Object)) As DataTable

        Dim tabla As New DataTable
        Dim con As New Conexion

        If Not con.isOpen Then
            con.abrirConexion()
        End If

        Dim dataAdapter As New MySqlConnector.MySqlDataAdapter(sql, con.conexion)
        ' Each dictionary key, including its "@" prefix, becomes a parameter name on the adapter's
        ' select command.
        For Each parametro In parametros
            dataAdapter.SelectCommand.Parameters.AddWithValue(parametro.Key, parametro.Value)
        Next
        tabla.Clear()
        dataAdapter.Fill(tabla)

        con.cerrarConexion()

        Return tabla

    End Function
    Public Sub cb_autobusqueda(ByVal cb As ComboBox, ByVal e As EventArgs)

        '===============================================================
        ' el siguiente código lo que hace una búsqueda por las palabras
        ' introducidas en el cb, busca coincidencias y en el momento 
        ' que sólo hay un resultado, lo selecciona

        Dim num_espacios As Integer = cb.Text.Split(" ").Count
        Dim clausula_where As String = ""
        Dim clasulas_or As String = ""
        Dim parametros As New Dictionary(Of String, Object)

        For x As Integer = 0 To num_espacios - 1

            ' Two spaces in a row leave an empty word, and its "%%" pattern matches every row.
            Dim palabra_a_buscar As String = cb.Text.Split(" ")(x).Trim
            Dim nombre_parametro As String = "@palabra" & x
            parametros.Add(nombre_parametro, "%" & palabra_a_buscar & "%")
            If x = 0 Then
                For x2 = 0 To 0
                    If x2 = 0 Then
                        clasulas_or = "cod like " & nombre_parametro
                    Else
                        clasulas_or = clasulas_or & " or cod like " & nombre_parametro

                    End If
                Next
                clausula_where = "(" & clasulas_or & ")"
            Else
                For x2 = 0 To 0
                    If x2 = 0 Then
                        clasulas_or = "cod like " & nombre_parametro
                    Else
                        clasulas_or = clasulas_or & " or cod like " & nombre_parametro

                    End If
                Next
                clausula_where = clausula_where & "and (" & clasulas_or & ")"
            End If

        Next


        ' The query held in cb.Tag must produce a cod column for the appended HAVING tests to
        ' refer to.
        Dim dt_nueva_consulta_combox As DataTable = consulta_datatable(cb.Tag & " HAVING " & clausula_where, parametros)

        If dt_nueva_consulta_combox.Rows.Count > 0 Then
            cargar_combobox(cb, dt_nueva_consulta_combox, "cod", "id")
        Else
            cb.ResetText()
        End If
    End Sub
    ''' <summary>
    ''' Resets the selection, then binds dt, showing the nombre column and using the codigo column
    ''' as each item's value.
    ''' </summary>
    Public Sub cargar_combobox(ByVal cb As ComboBox, ByVal dt As DataTable, ByVal nombre As String, ByVal codigo As String)
        cb.SelectedIndex = -1
        cb.DataSource = dt
        cb.DisplayMember = nombre
        cb.ValueMember = codigo
    End Sub

End Class
End Namespace
