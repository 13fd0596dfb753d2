Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports GestorDocumental
Imports MySqlConnector
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

' Pestaña "Dividir pdf" (D11): se abre como la abre el programa, con el botón "Dividir pdf" de las Acciones
' del formulario de subida, sobre PDF creados aquí. Cada página de prueba tiene un ancho distinto
' (100 + número de página) para reconocerla en los ficheros creados.
<Collection("DividirPdf")>
Public Class PruebasDividirPdf
    Implements IDisposable

    ' Usuario de prueba con su delegación: el formulario de subida los lee al abrirse.
    Private ReadOnly sufijo As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' A random code from 900000 to 998999 (the upper bound of Next is exclusive) keeps this run's
    ''' employee apart from existing rows. AbrirPestana logs in with it, and Dispose deletes by it.
    ''' </summary>
    Private ReadOnly cod_empleado As Integer = New Random().Next(900000, 999999)
    ''' <summary>
    ''' Holds the auto-increment id returned by Ejecutar for the "Norte" delegation, so Dispose can
    ''' delete exactly that row.
    ''' </summary>
    Private ReadOnly id_delegacion As Integer

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own delegation and
    ''' employee. The delegation is inserted first because the employee row stores its name, not its
    ''' id, in delegacion_domicilio.
    ''' </summary>
    Public Sub New()
        id_delegacion = Ejecutar("INSERT INTO delegaciones (delegacion) VALUES (@a)", "Dividir " & sufijo & " Norte")
        Ejecutar("INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, delegacion_domicilio) VALUES (@a, 'Ana', 'García', 'Ana García', @b)",
                 cod_empleado, "Dividir " & sufijo & " Norte")
    End Sub

    ''' <summary>
    ''' Rows are removed in reverse order of creation: the employee first, then the delegation it
    ''' names.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ejecutar("DELETE FROM empleados WHERE cod_empleado = @a", cod_empleado)
        Ejecutar("DELETE FROM delegaciones WHERE id_delegacion = @a", id_delegacion)
    End Sub

    <Fact>
    Public Sub Dividir_CreaCadaFicheroConSusPaginasYLoMuestraEnElVisor()
        ' Six pages 101 to 106 points wide, so PaginasDe can later turn each width back into its
        ' source page number.
        Dim origen = CrearPdf(6)
        Dim destino = CarpetaTemporal()
        Using frm As New Gestor_Documental()
            Dim div = AbrirPestana(frm)
            ' The button opens a modal file dialog; ElegirFichero answers it from a timer while
            ' PerformClick is blocked inside that dialog.
            ElegirFichero(origen, Sub() div.bt_fichereo_origen.PerformClick())
            ' The expected texts are the Info fields written by CrearPdf, and "6" is its page
            ' count, so the tab must read them from the chosen file.
            Assert.Equal({"Informe de prueba", "Dividir", "Ana García", "pdf, prueba", "6"},
                         {div.tb_titulo.Text, div.tb_asunto.Text, div.tb_autor.Text, div.tb_palabra_clave.Text, div.tb_total_paginas.Text})

            div.tb_carpeta_destino.Text = destino
            div.tb_nombre_nuevo.Text = "parte"
            div.rb_seleccionar_paginas.Checked = True
            ' With "select pages", "2, 4-5" expands to pages 2, 4 and 5 in a single file.
            div.tb_seleccionar_paginas.Text = "2, 4-5"
            div.bt_preseleccionar.PerformClick()
            ' CerrandoMensajes returns the texts of the message boxes it closes while the action
            ' runs; exactly one box is expected here.
            Dim mensajes = Dialogos.CerrandoMensajes(Sub() div.bt_ejecutar_proceso.PerformClick())

            Assert.Equal({"ficheros creados"}, mensajes)
            ' PaginasDe maps widths 102, 104 and 105 back to 2, 4 and 5.
            Assert.Equal({2, 4, 5}, PaginasDe(Path.Combine(destino, "parte1.pdf")))
            Assert.Equal(1, div.lbx_resultado.Items.Count)
            div.lbx_resultado.SelectedIndex = 0
            ' Selecting the first result must load that file into the only AxAcroPDF viewer in the
            ' right-hand panel.
            Dim visor = div.spc_dividirpdf.Panel2.Controls.OfType(Of AxAcroPDFLib.AxAcroPDF)().Single()
            Assert.Equal(CStr(div.lbx_resultado.Items(0)), visor.src)
            ' The form is hidden before Using disposes it.
            frm.Hide()
        End Using
    End Sub

    ' Miniaturas: las casillas de cada página rellenan las del formulario visible, "Archivo Miniaturas" hace la
    ' vista previa de las páginas elegidas y "Ejecutar proceso" crea el fichero.
    <Fact>
    Public Sub Miniaturas_LasPaginasElegidasEnLasCasillasFormanElFichero()
        Dim origen = CrearPdf(7)
        Dim destino = CarpetaTemporal()
        Using frm As New Gestor_Documental()
            Dim div = AbrirPestana(frm)
            ElegirFichero(origen, Sub() div.bt_fichereo_origen.PerformClick())
            div.tb_carpeta_destino.Text = destino
            div.tb_nombre_nuevo.Text = "parte"
            div.bt_miniaturas.PerformClick()
            ' The wait gives the thumbnail panels time to be created and drawn before they are
            ' read.
            Dialogos.Esperar(300)

            Dim miniaturas = div.ObtenerControles(Of panel_miniaturas)(div.spc_dividirpdf.Panel2)
            ' Each panel's Tag holds its page number, 1 to 7, in page order.
            Assert.Equal({1, 2, 3, 4, 5, 6, 7}, miniaturas.Select(Function(m) CInt(m.Tag)))
            Assert.NotNull(miniaturas(0).pb_pagina_pdf.Image)
            Assert.NotNull(miniaturas(0).bt_desbloquear.BackgroundImage)

            ' OK on pages 2 and 3 fills the selection with "2, 3". Repeat-start on page 1 and
            ' repeat-end on page 7 fill the repeat boxes and tick their checkboxes.
            miniaturas(1).bt_ok.PerformClick()
            miniaturas(2).bt_ok.PerformClick()
            miniaturas(0).bt_reptir_inicio.PerformClick()
            miniaturas(6).bt_reptir_final.PerformClick()
            Assert.Equal({"2, 3", "1", "7"}, {div.tb_seleccionar_paginas.Text, div.tb_repetir_paginas_inicio.Text, div.tb_repetir_paginas_final.Text})
            Assert.True(div.ck_repetir_inicio.Checked AndAlso div.ck_repetir_final.Checked)

            div.bt_archivo_miniaturas.PerformClick()
            ' The row reads name|pages|count: repeated page 1, then selected pages 2 and 3, then
            ' repeated page 7, which is 4 pages in all.
            Assert.Equal({"parte1|1, 2, 3, 7|4"}, Filas(div))
            Assert.Equal({"ficheros creados"}, Dialogos.CerrandoMensajes(Sub() div.bt_ejecutar_proceso.PerformClick()))
            Assert.Equal({1, 2, 3, 7}, PaginasDe(Path.Combine(destino, "parte1.pdf")))
            frm.Hide()
        End Using
    End Sub

    <Fact>
    Public Sub SelectorDeColas_RellenaOrigenYDestinoYBuscaPorPalabras()
        Dim id_modulo = Ejecutar("INSERT INTO modulos (modulo) VALUES (@a)", "Módulo prueba " & sufijo)
        Dim id_sur = Ejecutar("INSERT INTO delegaciones (delegacion) VALUES (@a)", "Dividir " & sufijo & " Sur")
        ' autobusqueda 0: this queue type fills its list as soon as its button is clicked.
        Dim id_tipo1 = Ejecutar("INSERT INTO gestorDocumental_gestion_upload_tipos_cola (cod_tipo_cola, consulta, autobusqueda) VALUES ('Módulos', @a, 0)",
                                "SELECT id_modulo AS id, modulo AS cod FROM modulos")
        ' autobusqueda 1: this type leaves the list empty until text is typed, which is why the
        ' destination DataSource must be Nothing at first.
        Dim id_tipo2 = Ejecutar("INSERT INTO gestorDocumental_gestion_upload_tipos_cola (cod_tipo_cola, consulta, autobusqueda) VALUES ('Delegación', @a, 1)",
                                "SELECT id_delegacion AS id, delegacion AS cod FROM delegaciones")
        Try
            Using frm As New Gestor_Documental()
                Dim div = AbrirPestana(frm)
                ' "Dividir desde cola de documentos" está desactivado en el diseñador: se marca por código.
                div.rb_coladoc.Checked = True

                div.bt_modulo.PerformClick()
                Dim origen = CType(div.cb_cola_origen.DataSource, DataTable)
                Assert.Contains(origen.Rows.Cast(Of DataRow)(), Function(r) CStr(r("cod")) = "Módulo prueba " & sufijo)

                div.rb_cola_destino.Checked = True
                div.bt_delegacion.PerformClick()
                Assert.Null(div.cb_cola_destino.DataSource)
                div.cb_cola_destino.Text = sufijo & " norte"
                ' OnLostFocus is protected, so it is invoked by reflection to start the search.
                ' The lower-case "<sufijo> norte" must match only the Norte delegation, not the
                ' Sur one inserted above.
                GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(div.cb_cola_destino, {EventArgs.Empty})
                Dim destino = CType(div.cb_cola_destino.DataSource, DataTable)
                Assert.Equal({"Dividir " & sufijo & " Norte"}, destino.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("cod"))))
                ' Searching the destination must not replace the origin table that was already
                ' loaded.
                Assert.Same(origen, div.cb_cola_origen.DataSource)
                frm.Hide()
            End Using
        Finally
            ' This runs in Finally so the queue types, the extra delegation and the module are
            ' removed even when an assert fails.
            Ejecutar("DELETE FROM gestorDocumental_gestion_upload_tipos_cola WHERE id_tipo_cola IN (@a, @b)", id_tipo1, id_tipo2)
            Ejecutar("DELETE FROM delegaciones WHERE id_delegacion = @a", id_sur)
            Ejecutar("DELETE FROM modulos WHERE id_modulo = @a", id_modulo)
        End Try
    End Sub

    ' Abre el formulario de subida y pulsa su botón "Dividir pdf"; devuelve el DividirPdf de la pestaña.
    Private Function AbrirPestana(frm As Gestor_Documental) As DividirPdf
        ' The user is set before Show because the form reads it when it opens.
        frm._auth_id = CStr(cod_empleado)
        frm.Show()
        Dialogos.Esperar(300)
        ' ObtenerControles searches nested controls; Single fails unless exactly one button is
        ' named bt_dividir.
        frm.ObtenerControles(Of Button)(frm).Single(Function(b) b.Name = "bt_dividir").PerformClick()
        Dialogos.Esperar(300)
        ' Index 1 is the "Dividir pdf" tab.
        Assert.Equal(1, frm.tc_subir_documentacion.SelectedIndex)
        ' The tab may hold more than one DividirPdf; only the visible one is the one being driven.
        Return frm.tp_dividir_pdf.Controls.OfType(Of DividirPdf)().Single(Function(d) d.Visible)
    End Function

    ' Contesta el diálogo de abrir fichero de Mono con la ruta dada mientras corre la acción: espera a que
    ' el diálogo lea su carpeta, cierra los avisos que abra y, si en 20 s no se ha cerrado, lo cancela.
    Private Shared Sub ElegirFichero(ruta As String, accion As Action)
        ' MaxValue marks that the dialog has not been seen yet; the first tick that finds it
        ' records the time.
        Dim abierto As DateTime = DateTime.MaxValue
        ' A WinForms timer raises Tick on the UI thread, so it keeps firing inside the modal
        ' dialog's message loop.
        Dim reloj As New Timer With {.Interval = 500}
        AddHandler reloj.Tick, Sub()
                                   ' OpenForms is copied with ToList because closing forms changes
                                   ' the collection during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           f.Close()
                                       ElseIf f.GetType().Name = "DialogForm" Then
                                           If abierto = DateTime.MaxValue Then abierto = DateTime.Now
                                           Dim segundos = (DateTime.Now - abierto).TotalSeconds
                                           ' After 20 s the dialog is closed without a choice, so
                                           ' a hung dialog cannot block the test.
                                           If segundos > 20 Then
                                               f.Close()
                                           ElseIf segundos >= 1 Then
                                               ' From 1 s on, the path goes into the editable combo
                                               ' of exact type ComboBox, which skips derived combos
                                               ' in the dialog. Every later tick repeats this until
                                               ' the dialog closes.
                                               f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
                                               Dim abrir = CType(f.AcceptButton, Button)
                                               ' BeginInvoke runs the click after this Tick handler
                                               ' returns, instead of nesting the dialog's close
                                               ' inside it.
                                               f.BeginInvoke(New MethodInvoker(Sub() abrir.PerformClick()))
                                           End If
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            ' Finally stops the timer even if the action throws, so it cannot act on later
            ' dialogs.
            accion()
        Finally
            reloj.Stop()
        End Try
    End Sub

    Private Shared Function CrearPdf(paginas As Integer) As String
        Dim doc As New PdfDocument()
        doc.Info.Title = "Informe de prueba"
        doc.Info.Subject = "Dividir"
        doc.Info.Author = "Ana García"
        doc.Info.Keywords = "pdf, prueba"
        For n = 1 To paginas
            ' For example, page 3 is 103 points wide.
            doc.AddPage().Width = PdfSharp.Drawing.XUnit.FromPoint(100 + n)
        Next
        ' Each call uses a fresh folder, so the fixed name "origen.pdf" never collides.
        Dim ruta = Path.Combine(CarpetaTemporal(), "origen.pdf")
        doc.Save(ruta)
        Return ruta
    End Function

    Private Shared Function PaginasDe(ruta As String) As Integer()
        Dim doc = PdfReader.Open(ruta, PdfDocumentOpenMode.Import)
        ' CInt rounds the width, so a 104-point page gives back page 4.
        Return doc.Pages.Cast(Of PdfPage)().Select(Function(p) CInt(p.Width.Point) - 100).ToArray()
    End Function

    Private Shared Function CarpetaTemporal() As String
        ' A 32-hex-digit GUID makes every folder name unique within the system temp path.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dividir_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>
    ''' Friend and Shared so PruebasDividirPdfPaginas can reuse it. The grid's blank new row is
    ''' skipped, and each row becomes name|pages|count.
    ''' </summary>
    Friend Shared Function Filas(div As DividirPdf) As String()
        Return div.dtg_archivos_a_obtener.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value)).ToArray()
    End Function

    ' Ejecuta una orden con @a, @b... en la base intranet del programa; devuelve el id insertado.
    Private Shared Function Ejecutar(sql As String, ParamArray valores As Object()) As Integer
        Using con As New MySqlConnection(ConfigurationManager.ConnectionStrings("intranet").ConnectionString)
            con.Open()
            Using cmd As New MySqlCommand(sql, con)
                For i = 0 To valores.Length - 1
                    ' Parameters are named by position: index 0 becomes @a, 1 becomes @b, and so
                    ' on.
                    cmd.Parameters.AddWithValue("@" & ChrW(AscW("a"c) + i), valores(i))
                Next
                cmd.ExecuteNonQuery()
                ' Callers use the returned id only after INSERT statements.
                Return CInt(cmd.LastInsertedId)
            End Using
        End Using
    End Function
End Class

' Reglas de la lista de páginas de la vista previa, sin base de datos ni ficheros.
<Collection("DividirPdf")>
Public Class PruebasDividirPdfPaginas
    ' Reglas de la vista previa: las páginas repetidas al inicio y al final salen de las páginas propias y
    ' rodean cada fichero; "Cada X hojas" recorre las páginas que quedan; "/" separa ficheros.
    <Fact>
    Public Sub VistaPrevia_CadaXHojasConRepetidasAlInicioYAlFinal()
        Using div As New DividirPdf()
            div.tb_total_paginas.Text = "10"
            div.tb_nombre_nuevo.Text = "p"
            div.rb_cada_x_hojas.Checked = True
            div.ck_repetir_inicio.Checked = True
            div.tb_repetir_paginas_inicio.Text = "1"
            div.ck_repetir_final.Checked = True
            div.tb_repetir_paginas_final.Text = "10"
            div.tb_seleccionar_paginas.Text = "3"
            ' Ten pages, three per file, with page 1 repeated at the start and page 10 at the end.
            ' The remaining pages 2 to 9 split into 2-4, 5-7 and 8-9, and each group gets 1 before
            ' it and 10 after it, giving counts 5, 5 and 4.
            div.resultado_instantaneo(div.tb_seleccionar_paginas.Text)
            Assert.Equal({"p1|1, 2, 3, 4, 10|5", "p2|1, 5, 6, 7, 10|5", "p3|1, 8, 9, 10|4"}, PruebasDividirPdf.Filas(div))
            ' Cero hojas por fichero: no hay vista previa y no se queda colgado.
            div.tb_seleccionar_paginas.Text = "0"
            ' Wait returns False after 10 s, so a loop that never ends with zero pages fails the
            ' test instead of hanging it.
            Assert.True(Task.Run(Sub() div.resultado_instantaneo("0")).Wait(10000))
            Assert.Empty(PruebasDividirPdf.Filas(div))
        End Using
    End Sub

    <Fact>
    Public Sub VistaPrevia_BarraSeparaFicherosConRangosYSinLasRepetidas()
        Using div As New DividirPdf()
            div.tb_total_paginas.Text = "8"
            div.tb_nombre_nuevo.Text = "p"
            div.rb_seleccionar_paginas.Checked = True
            div.ck_repetir_inicio.Checked = True
            div.tb_repetir_paginas_inicio.Text = "1-2"
            div.tb_seleccionar_paginas.Text = "1-4/6, 8"
            ' "/" starts a new file and ranges are expanded. Pages 1 and 2 are prepended to each
            ' file but appear once, so "1-4" gives 1, 2, 3, 4 and "6, 8" gives 1, 2, 6, 8; naming
            ' starts at p0 here.
            div.resultado_instantaneo(div.tb_seleccionar_paginas.Text)
            Assert.Equal({"p0|1, 2, 3, 4|4", "p1|1, 2, 6, 8|4"}, PruebasDividirPdf.Filas(div))
        End Using
    End Sub

    <Fact>
    Public Sub SinPaginasOSinCriterio_AvisaYNoRellenaLaVistaPrevia()
        Using div As New DividirPdf()
            div.tb_total_paginas.Text = "4"
            ' Empty text gives the first message. "1-2" with no split option chosen gives the
            ' second, and neither call fills the grid.
            Dim mensajes = Dialogos.CerrandoMensajes(Sub()
                                                         div.resultado_instantaneo("")
                                                         div.resultado_instantaneo("1-2")
                                                     End Sub)
            Assert.Equal({"Introduce las paginas a crear", "Selecciona opción de dividir documento"}, mensajes)
            Assert.Empty(PruebasDividirPdf.Filas(div))
        End Using
    End Sub
End Class

' Estas pruebas corren solas, sin otras clases a la vez: formularios en varios hilos de Mono se estorban.
<CollectionDefinition("DividirPdf", DisableParallelization:=True)>
Public Class ColeccionDividirPdf
End Class
