Imports System.IO
Imports System.Reflection
Imports GestorDocumental
Imports MySqlConnector
Imports Renci.SshNet

' Datos que necesita una ejecución del formulario de subida: un módulo, un submódulo y un tipo de
' fichero nuevos, con su ruta de destino en el servidor SFTP, su tabla destino y dos campos
' requeridos (id_delegacion, principal, buscado en delegaciones; num_documento, texto libre).
Public Class DatosSubida
    Implements IDisposable
    Public Const Usuario As String = "5647"
    Public ReadOnly Sello As String = DateTime.Now.ToString("MMddHHmmssfff")
    Public ReadOnly IdModulo, IdSubmodulo, IdTipo, IdDelegacion, IdGestor As Integer
    Public ReadOnly RutaDestino As String
    Public Const ColaPendientes As String = "/var/www/html/portalSolvirel/uploads/cola_pendientes"
    Public Const TablaDestino As String = "docs_prueba_subida"
    Public ReadOnly Carpeta As String

    Public Sub New()
        RutaDestino = "/var/www/html/portalSolvirel/uploads/prueba_" & Sello
        Carpeta = Path.Combine(Path.GetTempPath(), "subida_" & Sello)
        Directory.CreateDirectory(Carpeta)
        Ejecutar("CREATE TABLE IF NOT EXISTS " & TablaDestino & " (id INT AUTO_INCREMENT PRIMARY KEY, id_upload INT, id_delegacion INT, num_documento VARCHAR(50), f_crear DATETIME, e_crear INT)")
        IdDelegacion = Insertar("INSERT INTO delegaciones (delegacion) VALUES (@v)", "DLG" & Sello)
        Insertar("INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, delegacion_domicilio) VALUES (" & Usuario & ", 'ANA', 'GARCIA', 'ANA GARCIA', @v) ON DUPLICATE KEY UPDATE delegacion_domicilio = IFNULL(delegacion_domicilio, @v)", "DLG" & Sello)
        IdModulo = Insertar("INSERT INTO modulos (modulo) VALUES (@v)", "Módulo " & Sello)
        IdSubmodulo = Insertar("INSERT INTO submodulos (id_modulo, submodulo) VALUES (" & IdModulo & ", @v)", "Submódulo " & Sello)
        IdTipo = Insertar("INSERT INTO tipos_ficheros (id_submodulo, tipo_fichero) VALUES (" & IdSubmodulo & ", @v)", "Tipo " & Sello)
        Dim idRuta = Insertar("INSERT INTO rutas (ruta) VALUES (@v)", RutaDestino)
        Using c = Sftp()
            c.CreateDirectory(RutaDestino)
        End Using
        IdGestor = Insertar("INSERT INTO gestorDocumental_gestion_upload (id_tipo_fichero, documento, tabla_upload, id_ruta) VALUES (" & IdTipo & ", @v, '" & TablaDestino & "', " & idRuta & ")", "Documento " & Sello)
        Ejecutar("INSERT INTO gestorDocumental_gestion_upload_campos (id_gestordocumental, cod_campo, nombre_button, tabla_origen_campo, campo_id_tabla, campo_visible_tabla, tipo_campo, setcolumnspan, is_enable, is_principal, is_visible_campo_requerido) VALUES " &
                 "(" & IdGestor & ", 'id_delegacion', 'Delegación', 'delegaciones', 'id_delegacion', 'delegacion', 2, 3, 1, '1', '1'), " &
                 "(" & IdGestor & ", 'num_documento', 'Nº documento', NULL, NULL, NULL, 2, 3, 1, '0', '1')")
    End Sub

    ' Al terminar se quitan el módulo, el submódulo y el tipo, para que no se acumulen botones entre ejecuciones.
    Public Sub Dispose() Implements IDisposable.Dispose
        Ejecutar("DELETE FROM tipos_ficheros WHERE id_tipo_fichero = " & IdTipo & "; DELETE FROM submodulos WHERE id_submodulo = " & IdSubmodulo & "; DELETE FROM modulos WHERE id_modulo = " & IdModulo)
    End Sub

    Public Shared Function Conectar() As MySqlConnection
        Dim cn As New MySqlConnection(Configuration.ConfigurationManager.ConnectionStrings("intranet").ConnectionString)
        cn.Open()
        Return cn
    End Function

    Public Shared Sub Ejecutar(sql As String)
        Using cn = Conectar(), cmd As New MySqlCommand(sql, cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Shared Function Insertar(sql As String, valor As String) As Integer
        Using cn = Conectar(), cmd As New MySqlCommand(sql & "; SELECT LAST_INSERT_ID()", cn)
            cmd.Parameters.AddWithValue("@v", valor)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    Public Shared Function Filas(sql As String) As DataTable
        Using cn = Conectar(), da As New MySqlDataAdapter(sql, cn)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End Using
    End Function

    Public Shared Function Sftp() As SftpClient
        Dim c As New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)
        c.Connect()
        Return c
    End Function

    Public Shared Function Md5(ruta As String) As String
        Return BitConverter.ToString(System.Security.Cryptography.MD5.Create().ComputeHash(File.ReadAllBytes(ruta))).Replace("-", "")
    End Function

    ' Documento ya en cola_pendientes: fila de uploads, archivo <id_upload>.pdf por SFTP y fila de cola.
    Public Function EnCola(ruta As String) As Integer
        Dim idUpload = Insertar("INSERT INTO uploads (nombre_fichero, extension, hash, tam_bytes) VALUES (@v, 'pdf', '" & Md5(ruta) & "', " & New FileInfo(ruta).Length & ")", Path.GetFileNameWithoutExtension(ruta))
        Using c = Sftp(), f = File.OpenRead(ruta)
            c.UploadFile(f, ColaPendientes & "/" & idUpload & ".pdf")
        End Using
        Insertar("INSERT INTO gestorDocumental_gestion_upload_cola (id_upload, id_modulo, id_submodulo, id_tipo_fichero, e_crear, f_crear) VALUES (@v, " & IdModulo & ", " & IdSubmodulo & ", " & IdTipo & ", " & Usuario & ", Now())", idUpload.ToString())
        Return idUpload
    End Function

    ' Documento ya archivado: fila de uploads, fila de la tabla destino y archivo <id_upload>.pdf en la ruta destino.
    Public Function Archivado(ruta As String, idDelegacion As Integer, numero As String) As Integer
        Dim idUpload = Insertar("INSERT INTO uploads (nombre_fichero, extension, hash, id_tipo_fichero) VALUES (@v, 'pdf', '" & Md5(ruta) & "', " & IdTipo & ")", Path.GetFileNameWithoutExtension(ruta))
        Using c = Sftp(), f = File.OpenRead(ruta)
            c.UploadFile(f, RutaDestino & "/" & idUpload & ".pdf")
        End Using
        Insertar("INSERT INTO " & TablaDestino & " (id_upload, id_delegacion, num_documento) VALUES (" & idUpload & ", " & idDelegacion & ", @v)", numero)
        Return idUpload
    End Function

    Public Shared Function Valor(sql As String) As Object
        Using cn = Conectar(), cmd As New MySqlCommand(sql, cn)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' PDF de prueba con páginas en blanco; el título lo hace único, y con él su MD5.
    Public Function NuevoPdf(nombre As String, paginas As Integer, Optional subcarpeta As String = "") As String
        Dim doc As New PdfSharp.Pdf.PdfDocument()
        doc.Info.Title = nombre & " " & Guid.NewGuid().ToString()
        For i = 1 To paginas
            doc.AddPage()
        Next
        Directory.CreateDirectory(Path.Combine(Carpeta, subcarpeta))
        Dim ruta = Path.Combine(Carpeta, subcarpeta, nombre)
        doc.Save(ruta)
        Return ruta
    End Function
End Class

' Los formularios comparten el directorio actual y My.Settings del proceso: estas pruebas no corren en paralelo con otras.
<Collection("Subida")>
Public Class PruebasSubida
    Implements IClassFixture(Of DatosSubida), IDisposable

    Private ReadOnly datos As DatosSubida
    Private ReadOnly frm As Gestor_Documental
    Private ReadOnly directorioInicial As String = Directory.GetCurrentDirectory()

    Public Sub New(datos As DatosSubida)
        Me.datos = datos
        My.Settings.ChkCarpeta = False
        My.Settings.ChkUnidad = False
        frm = New Gestor_Documental() With {._auth_id = DatosSubida.Usuario}
        frm.Show()
        Dialogos.Esperar(300)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        Directory.SetCurrentDirectory(directorioInicial)
    End Sub

    Private Function Grupo(contenedor As Control, nombre As String) As GroupBox
        Return frm.ObtenerControles(Of GroupBox)(contenedor).FirstOrDefault(Function(g) g.Name = nombre)
    End Function

    Private Function Control_(Of T As Control)(contenedor As Control, nombre As String) As T
        Return frm.ObtenerControles(Of T)(contenedor).FirstOrDefault(Function(c) c.Name = nombre)
    End Function

    Private Function Rejilla() As DataGridView
        Return Control_(Of DataGridView)(frm.tlp_archivos, "dtg_multiple")
    End Function

    ' Pulsa un botón como el ratón bajo Mono: MouseUp con MouseEventArgs y, con el izquierdo, Click con EventArgs.
    Private Sub Pulsar(c As Button, Optional boton As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(boton, 1, 5, 5, 0)})
        If boton = MouseButtons.Left Then c.PerformClick()
        Dialogos.Esperar(50)
    End Sub

    ' D4: módulo -> submódulo -> tipo de fichero, y el tipo muestra sus campos y la dtg.
    Private Sub Clasificar()
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "modulos"), datos.IdModulo.ToString()))
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "submodulos"), datos.IdSubmodulo.ToString()))
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "tipos_ficheros"), datos.IdTipo.ToString()))
    End Sub

    <Fact>
    Public Sub D4_Clasificar_MuestraCamposYRejillaDelTipo()
        Clasificar()
        Dim campos = Grupo(frm.tlp_archivos, "gb_campo_requerido")
        Assert.NotNull(campos)
        Assert.Equal({"id_delegacion", "num_documento"}, frm.ObtenerControles(Of Button)(campos).Select(Function(b) b.Name).Where(Function(n) Not n.StartsWith("bt_")).OrderBy(Function(n) n).ToArray())
        Assert.Equal(datos.RutaDestino, Control_(Of TextBox)(campos, "tb_ruta").Text)
        Assert.Equal({"Archivo", "id_delegacion", "num_documento"}, Rejilla().Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name).ToArray())
        Assert.Equal(datos.IdTipo, frm.colas_seleccionadas()("id_tipo_fichero"))
    End Sub

    ' D4 con un campo sin setcolumnspan ni is_enable en su configuración: su cuadro sale activo, en una columna.
    <Fact>
    Public Sub D4_Clasificar_CampoSinAnchoNiActivoSeMuestra()
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_campos SET setcolumnspan = NULL, is_enable = NULL WHERE cod_campo = 'num_documento' AND id_gestordocumental = " & datos.IdGestor)
        Try
            Clasificar()
            Dim tlp = Control_(Of TableLayoutPanel)(frm.tlp_archivos, "tlp_gb_campo_requerido")
            Assert.True(Caja("num_documento").Enabled)
            Assert.Equal(1, tlp.GetColumnSpan(Caja("num_documento")))
        Finally
            DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_campos SET setcolumnspan = 3, is_enable = 1 WHERE cod_campo = 'num_documento' AND id_gestordocumental = " & datos.IdGestor)
        End Try
    End Sub

    ' Cuadro de un campo requerido: el control a la derecha de su botón.
    Private Function Caja(campo As String) As Control
        Dim tlp = Control_(Of TableLayoutPanel)(frm.tlp_archivos, "tlp_gb_campo_requerido")
        Dim pos = tlp.GetPositionFromControl(Control_(Of Button)(tlp, campo))
        Return tlp.GetControlFromPosition(pos.Column + 1, pos.Row)
    End Function

    Private Sub Accion(nombre As String)
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_archivos, "gb_botones_origen"), nombre))
    End Sub

    Private Sub Elegir(lista As ListBox, elemento As String)
        lista.SelectedIndex = lista.Items.IndexOf(elemento)
        Dialogos.Esperar(50)
    End Sub

    ' D6 hasta la carpeta de prueba: "Explorar Archivos", /, tmp, subida_...
    Private Function AbrirCarpetaDePrueba(Optional subcarpeta As String = Nothing) As ListBox
        Accion("bt_explorar_archivos")
        Dim panel = Grupo(frm.tlp_archivos, "gb_openfile_directory")
        Assert.Same(panel, frm.tlp_archivos.GetControlFromPosition(0, 1))
        Dim carpetas = Control_(Of ListBox)(panel, "LstCarpetas")
        For Each parte In If(subcarpeta Is Nothing, datos.Carpeta, Path.Combine(datos.Carpeta, subcarpeta)).Trim("/"c).Split("/"c)
            Elegir(carpetas, parte)
        Next
        Return Control_(Of ListBox)(panel, "LstArchivos")
    End Function

    ' D5: clic izquierdo copia el valor del campo a la rejilla; clic derecho marca el campo como filtro.
    <Fact>
    Public Sub D5_BotonesDeCampo_CopianALaRejillaOMarcanFiltro()
        datos.NuevoPdf("d5_a.pdf", 1)
        datos.NuevoPdf("d5_b.pdf", 1)
        Clasificar()
        AbrirCarpetaDePrueba()
        Dim campos = Grupo(frm.tlp_archivos, "gb_campo_requerido")
        Caja("num_documento").Text = "FAC-5"
        Dim boton = Control_(Of Button)(campos, "num_documento")
        Pulsar(boton)
        Dim filas = Rejilla().Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("Archivo").Value).StartsWith("d5_")).ToList()
        Assert.Equal(2, filas.Count)
        Assert.All(filas, Sub(r) Assert.Equal("FAC-5", r.Cells("num_documento").Value))
        Pulsar(boton, MouseButtons.Right)
        Assert.Equal(1, CInt(boton.Tag))
        Pulsar(boton, MouseButtons.Right)
        Assert.Equal(0, CInt(boton.Tag))
    End Sub

    ' D5 con un campo de tipo_campo 1: la lista muestra "(id) delegación", el botón copia el id elegido a la
    ' rejilla y "añadir documento" lo guarda en la tabla destino.
    <Fact>
    Public Sub D5_CampoDeLista_CopiaYArchivaElIdElegido()
        Dim otra = DatosSubida.Insertar("INSERT INTO delegaciones (delegacion) VALUES (@v)", "LISTA" & datos.Sello)
        Dim ruta = datos.NuevoPdf("d5_lista.pdf", 1, "d5_lista")
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_campos SET tipo_campo = 1 WHERE cod_campo = 'id_delegacion' AND id_gestordocumental = " & datos.IdGestor)
        Try
            Clasificar()
            Dim archivos = AbrirCarpetaDePrueba("d5_lista")
            Dim lista = CType(Caja("id_delegacion"), ComboBox)
            Dim primera = lista.FindStringExact("(" & datos.IdDelegacion & ") DLG" & datos.Sello)
            Dim segunda = lista.FindStringExact("(" & otra & ") LISTA" & datos.Sello)
            Assert.True(primera >= 0 AndAlso segunda >= 0)
            lista.SelectedIndex = segunda
            Elegir(archivos, "d5_lista.pdf")
            Pulsar(Boton("id_delegacion"))
            Assert.Equal(otra.ToString(), CStr(Rejilla().Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Archivo").Value) = "d5_lista.pdf").Cells("id_delegacion").Value))
            Caja("num_documento").Text = "D5-L"
            Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
            Assert.Equal(otra, CInt(DatosSubida.Valor("SELECT id_delegacion FROM " & DatosSubida.TablaDestino & " WHERE id_upload = " & Subida(ruta)("id_upload"))))
        Finally
            DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_campos SET tipo_campo = 2 WHERE cod_campo = 'id_delegacion' AND id_gestordocumental = " & datos.IdGestor)
        End Try
    End Sub

    ' D6: carpetas y archivos; al elegir uno, páginas, tamaño, MD5 y vista previa en el visor.
    <Fact>
    Public Sub D6_ExplorarArchivos_DatosDelArchivoYVistaPrevia()
        Dim ruta = datos.NuevoPdf("d6.pdf", 2)
        Dim archivos = AbrirCarpetaDePrueba()
        Dim panel = Grupo(frm.tlp_archivos, "gb_openfile_directory")
        Assert.Contains("d6.pdf", archivos.Items.Cast(Of String))
        Dim mensajes = Dialogos.CerrandoMensajes(Sub() Elegir(archivos, "d6.pdf"))
        Assert.Empty(mensajes)
        Assert.Equal("2", Control_(Of TextBox)(panel, "txtb_total_pag").Text)
        Assert.Equal(Math.Round(New FileInfo(ruta).Length / 1024, 2) & " KB", Control_(Of TextBox)(panel, "txtb_tamano").Text)
        Assert.Equal(DatosSubida.Md5(ruta), Control_(Of TextBox)(panel, "txtb_hash").Text)
        Dim visor = frm.pnl_visor.Controls.OfType(Of AxAcroPDFLib.AxAcroPDF).Single()
        Assert.Equal(ruta, visor.src)
    End Sub

    ' D6 con la unidad y la carpeta guardadas que ya no están: se abre la primera unidad y se avisa de la carpeta.
    <Fact>
    Public Sub D6_UnidadYCarpetaGuardadasQueFaltan_PrimeraUnidadYAviso()
        My.Settings.ChkUnidad = True
        My.Settings.StrUnidad = "9"
        My.Settings.ChkCarpeta = True
        My.Settings.StrCarpeta = Path.Combine(datos.Carpeta, "no_existe")
        Dim mensajes = Dialogos.CerrandoMensajes(Sub() Accion("bt_explorar_archivos"))
        Assert.Equal(0, Control_(Of ComboBox)(Grupo(frm.tlp_archivos, "gb_openfile_directory"), "cb_unidad").SelectedIndex)
        Assert.Contains("no_existe", Assert.Single(mensajes))
    End Sub

    ' Regla de D6, D9 y D10: un archivo cuyo MD5 ya está en uploads se avisa y cuenta como subido.
    <Fact>
    Public Sub Md5Repetido_AvisaYCuentaComoSubido()
        Dim nuevo = datos.NuevoPdf("md5_nuevo.pdf", 1)
        Dim repetido = datos.NuevoPdf("md5_repetido.pdf", 1)
        DatosSubida.Ejecutar("INSERT INTO uploads (nombre_fichero, extension, hash) VALUES ('otro_nombre', 'pdf', '" & DatosSubida.Md5(repetido) & "')")
        Assert.Equal({"El documento ya existe en la base de datos"}, Dialogos.CerrandoMensajes(Sub() frm.datos_archivos(repetido)))
        Assert.Empty(Dialogos.CerrandoMensajes(Sub() frm.datos_archivos(nuevo)))
        Assert.True(frm.existe_upload(repetido))
        Assert.False(frm.existe_upload(nuevo))
    End Sub
    ' D7: "Explorar ColaDoc" lista la cola pendiente de los códigos elegidos; al elegir uno se descarga por SFTP y se ve.
    <Fact>
    Public Sub D7_ExplorarCola_ListaYDescargaElPendiente()
        Dim ruta = datos.NuevoPdf("d7.pdf", 1)
        Dim idUpload = datos.EnCola(ruta)
        Dim idCola = CInt(DatosSubida.Valor("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE id_upload = " & idUpload))
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "modulos"), datos.IdModulo.ToString()))
        Accion("bt_explorar_cola")
        Dim lista = Control_(Of ListBox)(Grupo(frm.tlp_archivos, "gb_opencola"), "LstCola")
        Assert.Contains(idCola & "<>d7", lista.Items.Cast(Of String))
        Elegir(lista, idCola & "<>d7")
        Dim visor = frm.pnl_visor.Controls.OfType(Of AxAcroPDFLib.AxAcroPDF).Single()
        Assert.EndsWith(idUpload & ".pdf", visor.src)
        Assert.Equal(DatosSubida.Md5(ruta), DatosSubida.Md5(visor.src))
    End Sub

    ' D7: una tabla de origen sin fila en los tipos de cola no da lista.
    <Fact>
    Public Sub D7_ColaDeTablaSinConfiguracion_NoDaLista()
        Assert.Null(frm.ver_coladoc(1, "x_sin" & datos.Sello, "Q"))
    End Sub

    ' D9: un archivo nuevo va a uploads, a cola_pendientes por SFTP y a la cola; uno en cola se reasigna a otros códigos.
    <Fact>
    Public Sub D9_EnviarACola_SubeElNuevoYReasignaElEncolado()
        Dim ruta = datos.NuevoPdf("d9.pdf", 1, "d9")
        Clasificar()
        Dim archivos = AbrirCarpetaDePrueba("d9")
        Elegir(archivos, "d9.pdf")
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Accion("bt_enviar_a_cola")))
        Dim subida = DatosSubida.Filas("SELECT * FROM uploads WHERE hash = '" & DatosSubida.Md5(ruta) & "'").Rows.Cast(Of DataRow).Single()
        Assert.Equal("d9", subida("nombre_fichero"))
        Assert.Equal(New FileInfo(ruta).Length, CLng(subida("tam_bytes")))
        Using c = DatosSubida.Sftp()
            Assert.True(c.Exists(DatosSubida.ColaPendientes & "/" & subida("id_upload") & ".pdf"))
        End Using
        Dim cola = DatosSubida.Filas("SELECT * FROM gestorDocumental_gestion_upload_cola WHERE id_upload = " & subida("id_upload")).Rows.Cast(Of DataRow).Single()
        Assert.Equal({datos.IdModulo, datos.IdSubmodulo, datos.IdTipo}, {cola("id_modulo"), cola("id_submodulo"), cola("id_tipo_fichero")}.Select(Function(v) CInt(v)).ToArray())
        Assert.True(IsDBNull(cola("f_gestionar")))

        ' Reasignación: la delegación elegida se añade a los códigos de la fila en cola.
        Accion("bt_explorar_cola")
        Dim lista = Control_(Of ListBox)(Grupo(frm.tlp_archivos, "gb_opencola"), "LstCola")
        Elegir(lista, cola("id_colaupload") & "<>d9")
        Pulsar(Control_(Of Button)(frm.tlp_modulos, "bt_delegacion"))
        Control_(Of ComboBox)(frm.tlp_modulos, "cb_delegaciones").SelectedValue = datos.IdDelegacion
        Dim mensajes = Dialogos.CerrandoMensajes(Sub() Accion("bt_enviar_a_cola"))
        Assert.Equal({"Modificación realizada", "Proceso concluido"}, mensajes)
        Dim filas = DatosSubida.Filas("SELECT * FROM gestorDocumental_gestion_upload_cola WHERE id_upload = " & subida("id_upload") & " ORDER BY id_colaupload").Rows.Cast(Of DataRow).ToList()
        Assert.Equal(2, filas.Count)
        Assert.False(IsDBNull(filas(0)("f_eliminar")))
        Assert.True(IsDBNull(filas(1)("f_eliminar")))
        Assert.Equal(datos.IdDelegacion, CInt(filas(1)("id_delegacion")))
        Assert.Equal(datos.IdTipo, CInt(filas(1)("id_tipo_fichero")))
    End Sub

    ' Tabla con columnas de los tipos que convierten update_insert_select_tabla (D9) y registro_tabla_upload_personalizada (D10).
    Private Const TablaTipos As String = "prueba_tipos_columna"
    Private Function FilaDeTipos(codigo As String) As Integer
        DatosSubida.Ejecutar("CREATE TABLE IF NOT EXISTS " & TablaTipos & " (id INT AUTO_INCREMENT PRIMARY KEY, id_upload INT, codigo VARCHAR(5), importe DOUBLE, peso FLOAT, hora TIME, marca TIMESTAMP NULL DEFAULT NULL, e_crear INT, f_crear DATETIME, e_eliminar INT, f_eliminar DATETIME)")
        Return DatosSubida.Insertar("INSERT INTO " & TablaTipos & " (codigo, importe) VALUES (@v, 1)", codigo)
    End Function

    Private Sub AssertTipos(id As Integer)
        Dim fila = DatosSubida.Filas("SELECT * FROM " & TablaTipos & " WHERE id = " & id).Rows.Cast(Of DataRow).Single()
        Assert.Equal({2.5, 0.75}, {CDbl(fila("importe")), CDbl(fila("peso"))})
        Assert.Equal(New TimeSpan(10, 30, 15), fila("hora"))
        Assert.Equal(New Date(2026, 12, 16, 10, 30, 45), fila("marca"))
    End Sub

    ' D9: la fila que sustituye a la modificada guarda, con la cultura española, los decimales con coma y la hora y la marca de tiempo enteras.
    <Fact>
    Public Sub D9_Modificacion_GuardaDecimalesHoraYMarcaDeTiempo()
        Dim id = FilaDeTipos("D9")
        Dim dt As New DataTable
        dt.Columns.Add("importe", GetType(Double))
        dt.Columns.Add("peso", GetType(Single))
        dt.Columns.Add("hora", GetType(TimeSpan))
        dt.Columns.Add("marca", GetType(Date))
        dt.Rows.Add(2.5, 0.75F, New TimeSpan(10, 30, 15), New Date(2026, 12, 16, 10, 30, 45))
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Dim nuevo As Integer
        Try
            Assert.Equal({"Modificación realizada"}, Dialogos.CerrandoMensajes(Sub() nuevo = frm.update_insert_select_tabla(dt, TablaTipos, "id", id)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        AssertTipos(nuevo)
        Assert.False(IsDBNull(DatosSubida.Valor("SELECT f_eliminar FROM " & TablaTipos & " WHERE id = " & id)))
    End Sub

    ' D9: si la fila nueva no se puede insertar, la antigua sigue activa y se avisa del error.
    <Fact>
    Public Sub D9_Modificacion_InsercionFallidaDejaLaFilaActivaYAvisa()
        Dim id = FilaDeTipos("D9F")
        Dim dt As New DataTable
        dt.Columns.Add("codigo")
        dt.Rows.Add("DEMASIADO LARGO")
        Dim mensajes = Dialogos.CerrandoMensajes(Sub() Assert.Equal(id, frm.update_insert_select_tabla(dt, TablaTipos, "id", id)))
        Assert.Contains("codigo", Assert.Single(mensajes))
        Assert.True(IsDBNull(DatosSubida.Valor("SELECT f_eliminar FROM " & TablaTipos & " WHERE id = " & id)))
    End Sub
    ' Elige la delegación de prueba en su cuadro (autocompletado "(id) nombre").
    Private Sub EscribirDelegacion()
        Caja("id_delegacion").Text = "DLG" & datos.Sello
        Dialogos.Esperar(50)
        Assert.Equal("(" & datos.IdDelegacion & ") DLG" & datos.Sello, Caja("id_delegacion").Text)
    End Sub

    Private Function Boton(campo As String) As Button
        Return Control_(Of Button)(Grupo(frm.tlp_archivos, "gb_campo_requerido"), campo)
    End Function

    ' D8: "Ver Doc Archivados" lista lo archivado del tipo, filtrado por los campos marcados; al elegir uno se descarga y se ve.
    <Fact>
    Public Sub D8_VerArchivados_FiltraPorCampoMarcadoYDescarga()
        Dim ruta = datos.NuevoPdf("d8.pdf", 1)
        Dim idUpload = datos.Archivado(ruta, datos.IdDelegacion, "D8-1")
        Dim otraDelegacion = DatosSubida.Insertar("INSERT INTO delegaciones (delegacion) VALUES (@v)", "OTRA" & datos.Sello)
        Dim otro = datos.Archivado(datos.NuevoPdf("d8_otro.pdf", 1), otraDelegacion, "D8-2")
        Clasificar()
        EscribirDelegacion()
        Pulsar(Boton("id_delegacion"), MouseButtons.Right)
        Accion("bt_ver")
        Dim lista = Control_(Of ListBox)(Grupo(frm.tlp_archivos, "gb_ver_doc_archivados"), "Lstver_doc_archivados")
        Dim elemento = idUpload & "<> (" & datos.IdDelegacion & ") (D8-1) "
        Dim elementos = lista.Items.Cast(Of Object).Select(Function(i) Convert.ToString(i)).ToList()
        Assert.Contains(elemento, elementos)
        Assert.DoesNotContain(elementos, Function(i) i.StartsWith(otro & "<>"))
        Assert.Equal(elementos, Rejilla().Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("Archivo").Value)))
        Elegir(lista, elemento)
        Dim visor = frm.pnl_visor.Controls.OfType(Of AxAcroPDFLib.AxAcroPDF).Single()
        Assert.EndsWith(idUpload & ".pdf", visor.src)
        Assert.Equal(DatosSubida.Md5(ruta), DatosSubida.Md5(visor.src))
    End Sub

    ' D8 sin tipo de fichero elegido (solo el módulo): avisa de que no hay cola que ver.
    <Fact>
    Public Sub D8_VerArchivados_SoloModuloAvisa()
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "modulos"), datos.IdModulo.ToString()))
        Assert.Equal({"No ha seleccionado ninguna cola para ver."}, Dialogos.CerrandoMensajes(Sub() Accion("bt_ver")))
        Assert.Empty(Control_(Of ListBox)(Grupo(frm.tlp_archivos, "gb_ver_doc_archivados"), "Lstver_doc_archivados").Items)
    End Sub

    ' D8 de un tipo sin campos requeridos visibles: lista lo archivado solo con su id_upload.
    <Fact>
    Public Sub D8_VerArchivados_TipoSinCamposVisibles()
        Dim idUpload = datos.Archivado(datos.NuevoPdf("d8_sin_campos.pdf", 1), datos.IdDelegacion, "D8-S")
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_campos SET is_visible_campo_requerido = '0' WHERE id_gestordocumental = " & datos.IdGestor)
        Try
            Assert.Equal({"No hay configuración para la opcion seleccionada"}, Dialogos.CerrandoMensajes(Sub() Clasificar()))
            Accion("bt_ver")
            Dim lista = Control_(Of ListBox)(Grupo(frm.tlp_archivos, "gb_ver_doc_archivados"), "Lstver_doc_archivados")
            Assert.Contains(idUpload & "<> () ", lista.Items.Cast(Of Object).Select(Function(i) Convert.ToString(i)))
        Finally
            DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_campos SET is_visible_campo_requerido = '1' WHERE id_gestordocumental = " & datos.IdGestor)
        End Try
    End Sub

    Private Function Subida(ruta As String) As DataRow
        Return DatosSubida.Filas("SELECT * FROM uploads WHERE hash = '" & DatosSubida.Md5(ruta) & "'").Rows.Cast(Of DataRow).Single()
    End Function

    Private Function EnServidor(carpeta As String, idUpload As Object) As Boolean
        Using c = DatosSubida.Sftp()
            Return c.Exists(carpeta & "/" & idUpload & ".pdf")
        End Using
    End Function

    ' Comprueba que el documento está en la tabla destino y la ruta destino, con su fila de cola gestionada.
    Private Sub AssertArchivado(idUpload As Object, numero As String)
        Dim destino = DatosSubida.Filas("SELECT * FROM " & DatosSubida.TablaDestino & " WHERE id_upload = " & idUpload).Rows.Cast(Of DataRow).Single()
        Assert.Equal(datos.IdDelegacion, CInt(destino("id_delegacion")))
        Assert.Equal(numero, destino("num_documento"))
        Assert.True(EnServidor(datos.RutaDestino, idUpload))
        Assert.False(EnServidor(DatosSubida.ColaPendientes, idUpload))
        Dim cola = DatosSubida.Filas("SELECT * FROM gestorDocumental_gestion_upload_cola WHERE f_eliminar IS NULL AND id_upload = " & idUpload).Rows.Cast(Of DataRow).Single()
        Assert.False(IsDBNull(cola("f_gestionar")))
        Assert.Equal(datos.IdTipo, CInt(DatosSubida.Valor("SELECT id_tipo_fichero FROM uploads WHERE id_upload = " & idUpload)))
    End Sub

    ' Comprueba que el documento espera en cola_pendientes, sin fila destino.
    Private Sub AssertEnEspera(idUpload As Object)
        Assert.Equal(0L, CLng(DatosSubida.Valor("SELECT COUNT(*) FROM " & DatosSubida.TablaDestino & " WHERE id_upload = " & idUpload)))
        Assert.True(EnServidor(DatosSubida.ColaPendientes, idUpload))
        Assert.True(IsDBNull(DatosSubida.Valor("SELECT f_gestionar FROM gestorDocumental_gestion_upload_cola WHERE f_eliminar IS NULL AND id_upload = " & idUpload)))
    End Sub

    ' D10 "Subir Documentos" con la rejilla de una carpeta: el completo se archiva, el incompleto espera en la
    ' cola; al volver a subir, el ya gestionado pregunta antes de archivarse otra vez.
    <Fact>
    Public Sub D10_SubirDocumentos_CompletoAlDestinoIncompletoEspera()
        Dim completo = datos.NuevoPdf("d10_completo.pdf", 1, "d10")
        Dim incompleto = datos.NuevoPdf("d10_incompleto.pdf", 1, "d10")
        Clasificar()
        AbrirCarpetaDePrueba("d10")
        Dim dtg = Rejilla()
        Dim fila = dtg.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Archivo").Value) = "d10_completo.pdf")
        dtg.ClearSelection()
        fila.Selected = True
        dtg.CurrentCell = fila.Cells(0)
        fila.Selected = True
        EscribirDelegacion()
        Pulsar(Boton("id_delegacion"))
        Caja("num_documento").Text = "D10-1"
        Pulsar(Boton("num_documento"))
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Control_(Of Button)(dtg.Parent, "Bt_subir"))))
        AssertArchivado(Subida(completo)("id_upload"), "D10-1")
        AssertEnEspera(Subida(incompleto)("id_upload"))

        Dim mensajes = Dialogos.CerrandoMensajes(Sub() Pulsar(Control_(Of Button)(dtg.Parent, "Bt_subir")))
        ' El incompleto, que ya espera en la cola, recibe el aviso de la cola.
        Assert.Equal(4, mensajes.Count)
        Assert.StartsWith("El documento d10_completo.pdfse encuentra gestionado", mensajes(0))
        Assert.Equal(avisoEnCola, mensajes.Skip(1))
        Assert.Equal(1L, CLng(DatosSubida.Valor("SELECT COUNT(*) FROM " & DatosSubida.TablaDestino & " WHERE id_upload = " & Subida(completo)("id_upload"))))
    End Sub

    ' D10 "Subir Documentos" otra vez, contestando Sí, con una fila destino cuya columna comparada queda nula.
    <Fact>
    Public Sub D10_VolverARegistrar_FilaDestinoConCampoNulo()
        Dim ruta = datos.NuevoPdf("d10_nulo.pdf", 1, "d10_nulo")
        Dim idNulo = -New Random().Next(1, 1000000)
        DatosSubida.Ejecutar("INSERT INTO " & DatosSubida.TablaDestino & " (id, id_upload, id_delegacion, num_documento) VALUES (" & idNulo & ", 0, NULL, 'nulo')")
        Try
            Clasificar()
            AbrirCarpetaDePrueba("d10_nulo")
            EscribirDelegacion()
            Pulsar(Boton("id_delegacion"))
            Caja("num_documento").Text = "D10-N"
            Pulsar(Boton("num_documento"))
            Dim subir = Control_(Of Button)(Rejilla().Parent, "Bt_subir")
            Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(subir)))
            Dim reloj As New Timer With {.Interval = 50}
            AddHandler reloj.Tick, Sub()
                                       For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(v) v.GetType().Name = "MessageBoxForm").ToList()
                                           f.DialogResult = DialogResult.Yes
                                       Next
                                   End Sub
            reloj.Start()
            Try
                Pulsar(subir)
            Finally
                reloj.Stop()
            End Try
            Assert.Equal(1L, CLng(DatosSubida.Valor("SELECT COUNT(*) FROM " & DatosSubida.TablaDestino & " WHERE id_upload = " & Subida(ruta)("id_upload"))))
        Finally
            DatosSubida.Ejecutar("DELETE FROM " & DatosSubida.TablaDestino & " WHERE id = " & idNulo)
        End Try
    End Sub

    ' Un pendiente nuevo en la cola, elegido en su rejilla con sus campos completos; devuelve su id_upload.
    Private Function PendienteCompletado(nombre As String, numero As String) As Integer
        ' La rejilla de la cola trae todos los pendientes del módulo: se retiran los que dejaron otras pruebas.
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_cola SET f_eliminar = Now() WHERE f_eliminar IS NULL AND f_gestionar IS NULL AND id_modulo = " & datos.IdModulo)
        Dim idUpload = datos.EnCola(datos.NuevoPdf(nombre & ".pdf", 1))
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "modulos"), datos.IdModulo.ToString()))
        Accion("bt_explorar_cola")
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "submodulos"), datos.IdSubmodulo.ToString()))
        Pulsar(Control_(Of Button)(Grupo(frm.tlp_modulos, "tipos_ficheros"), datos.IdTipo.ToString()))
        Dim dtg = Rejilla()
        Dim fila = dtg.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Archivo").Value).EndsWith("<>" & nombre))
        dtg.ClearSelection()
        dtg.CurrentCell = fila.Cells(0)
        fila.Selected = True
        EscribirDelegacion()
        Pulsar(Boton("id_delegacion"))
        Caja("num_documento").Text = numero
        Pulsar(Boton("num_documento"))
        Return idUpload
    End Function

    ' D10 "Subir Documentos" con la rejilla de la cola: el pendiente completado pasa a la tabla y la ruta destino.
    <Fact>
    Public Sub D10_SubirDocumentosDesdeCola_ElCompletadoSeArchiva()
        Dim idUpload = PendienteCompletado("d10_cola", "D10-C")
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Control_(Of Button)(Rejilla().Parent, "Bt_subir"))))
        AssertArchivado(idUpload, "D10-C")
    End Sub

    ' D10 "añadir documento" con la cola abierta: el pendiente completado se archiva; al volver a pulsar con la
    ' misma rejilla, ya no está pendiente y se salta.
    <Fact>
    Public Sub D10_AnadirDocumentoDesdeCola_ElCompletadoSeArchiva()
        Dim idUpload = PendienteCompletado("d10_cola_uno", "D10-CU")
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
        AssertArchivado(idUpload, "D10-CU")
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Control_(Of Button)(Rejilla().Parent, "Bt_subir"))))
        AssertArchivado(idUpload, "D10-CU")
    End Sub

    ' Aviso de Tabla_coladoc al dejar en la cola un documento que ya está en ella.
    Private ReadOnly avisoEnCola As String() = {"El documento ya está asignado a una cola de documentacion", "¿Desea asignarlo a la cola actualmente seleccionada?", "Proceso concluido"}

    ' D10 con la cola abierta, "añadir documento" y "Subir Documentos": el pendiente con un campo vacío sigue en
    ' espera y se avisa de que está en una cola, como los demás incompletos.
    <Fact>
    Public Sub D10_DesdeCola_ElIncompletoSigueEnEsperaYSeAvisa()
        Dim idUpload = PendienteCompletado("d10_cola_incompleto", "")
        Assert.Equal(avisoEnCola, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
        Assert.Equal(avisoEnCola, Dialogos.CerrandoMensajes(Sub() Pulsar(Control_(Of Button)(Rejilla().Parent, "Bt_subir"))))
        AssertEnEspera(idUpload)
    End Sub

    ' D10 "añadir documento": el archivo elegido con sus campos completos se archiva; con un campo vacío espera en la cola.
    <Fact>
    Public Sub D10_AnadirDocumento_ArchivaElCompletoYDejaEsperarElIncompleto()
        Dim completo = datos.NuevoPdf("d10_uno.pdf", 1, "d10_uno")
        Dim incompleto = datos.NuevoPdf("d10_dos.pdf", 1, "d10_uno/dos")
        Clasificar()
        Dim archivos = AbrirCarpetaDePrueba("d10_uno")
        EscribirDelegacion()
        Caja("num_documento").Text = "D10-U"
        Elegir(archivos, "d10_uno.pdf")
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
        AssertArchivado(Subida(completo)("id_upload"), "D10-U")
        Caja("num_documento").Text = ""
        Accion("bt_explorar_archivos")
        Elegir(Control_(Of ListBox)(frm.tlp_archivos, "LstCarpetas"), "dos")
        Elegir(Control_(Of ListBox)(frm.tlp_archivos, "LstArchivos"), "d10_dos.pdf")
        Assert.Equal({"Proceso concluido"}, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
        AssertEnEspera(Subida(incompleto)("id_upload"))
    End Sub

    ' D10 "añadir documento": el archivo elegido que ya espera en la cola, con un campo vacío, sigue en espera y se avisa.
    <Fact>
    Public Sub D10_AnadirDocumento_ElEncoladoIncompletoSigueEnEsperaYSeAvisa()
        Dim ruta = datos.NuevoPdf("d10_encolado.pdf", 1, "d10_encolado")
        Dim idUpload = datos.EnCola(ruta)
        Clasificar()
        Dim archivos = AbrirCarpetaDePrueba("d10_encolado")
        EscribirDelegacion()
        Dialogos.CerrandoMensajes(Sub() Elegir(archivos, "d10_encolado.pdf"))
        Assert.Equal(avisoEnCola, Dialogos.CerrandoMensajes(Sub() Pulsar(Boton("bt_añadir_documento"))))
        AssertEnEspera(idUpload)
    End Sub

    ' D10: la fila de la tabla destino guarda los decimales escritos con coma y la hora y la marca de tiempo enteras.
    <Fact>
    Public Sub D10_TablaDestino_GuardaDecimalesHoraYMarcaDeTiempo()
        FilaDeTipos("D10") ' crea la tabla si falta
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload SET tabla_upload = '" & TablaTipos & "' WHERE id_gestordocumental = " & datos.IdGestor)
        Try
            Dim campos As New Hashtable From {{"codigo", "D10"}, {"importe", "2,5"}, {"peso", "0,75"}, {"hora", "10:30:15"}, {"marca", "2026-12-16 10:30:45"}}
            Dim id As Integer
            Assert.Empty(Dialogos.CerrandoMensajes(Sub() id = frm.registro_tabla_upload_personalizada(0, campos, datos.IdTipo)))
            AssertTipos(id)
        Finally
            DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload SET tabla_upload = '" & DatosSubida.TablaDestino & "' WHERE id_gestordocumental = " & datos.IdGestor)
        End Try
    End Sub
    ' D12: la pestaña de hash (usuario 5647) escribe en uploads el MD5 de cada archivo de una carpeta del servidor.
    <Fact>
    Public Sub D12_Hash_EscribeElMd5DeCadaArchivoDeLaCarpeta()
        Dim carpeta = "hash_" & datos.Sello
        Dim rutas = {datos.NuevoPdf("d12_a.pdf", 1), datos.NuevoPdf("d12_b.pdf", 2)}
        Dim ids As New List(Of Integer)
        Using c = DatosSubida.Sftp()
            c.CreateDirectory("/var/www/html/portalSolvirel/uploads/" & carpeta)
            For Each ruta In rutas
                Dim id = DatosSubida.Insertar("INSERT INTO uploads (nombre_fichero, extension) VALUES (@v, 'pdf')", Path.GetFileNameWithoutExtension(ruta))
                Using f = File.OpenRead(ruta)
                    c.UploadFile(f, "/var/www/html/portalSolvirel/uploads/" & carpeta & "/" & id & ".pdf")
                End Using
                ids.Add(id)
            Next
        End Using
        Directory.CreateDirectory(datos.Carpeta & "/d12")
        Directory.SetCurrentDirectory(datos.Carpeta & "/d12")
        frm.tc_subir_documentacion.SelectedTab = frm.TabPage1
        frm.TextBox1.Text = carpeta
        Pulsar(frm.Button1)
        For i = 0 To 1
            Assert.Equal(DatosSubida.Md5(rutas(i)), DatosSubida.Valor("SELECT hash FROM uploads WHERE id_upload = " & ids(i)))
        Next
    End Sub
    ' Regla de D10: un documento está completo cuando cada campo requerido tiene valor; uno sin valor o vacío lo deja en espera.
    <Fact>
    Public Sub Completitud_CadaCampoRequeridoNecesitaValor()
        Dim campos = Function(delegacion As Object, numero As Object) New Hashtable From {{"id_delegacion", delegacion}, {"num_documento", numero}}
        Assert.True(frm.archivo_completo_para_archivar_por_tipo_fichero(campos("3", "N-1"), datos.IdTipo))
        Assert.False(frm.archivo_completo_para_archivar_por_tipo_fichero(campos("3", Nothing), datos.IdTipo))
        Assert.False(frm.archivo_completo_para_archivar_por_tipo_fichero(campos("", "N-1"), datos.IdTipo))
    End Sub

    ' Consultas de la cola: pendiente (ni gestionada ni eliminada), gestionada, y eliminada (reasignada).
    <Fact>
    Public Sub Cola_PendienteGestionadaYEliminada()
        Dim pendiente = datos.EnCola(datos.NuevoPdf("cola_pendiente.pdf", 1))
        Dim gestionado = datos.EnCola(datos.NuevoPdf("cola_gestionado.pdf", 1))
        Dim eliminado = datos.EnCola(datos.NuevoPdf("cola_eliminado.pdf", 1))
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_cola SET f_gestionar = Now() WHERE id_upload = " & gestionado)
        DatosSubida.Ejecutar("UPDATE gestorDocumental_gestion_upload_cola SET f_eliminar = Now() WHERE id_upload = " & eliminado)
        Dim idCola = CInt(DatosSubida.Valor("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE id_upload = " & pendiente))
        Assert.Equal({True, False, False}, {pendiente, gestionado, eliminado}.Select(Function(id) frm.existe_cola(id)).ToArray())
        Assert.Equal({False, True, False}, {pendiente, gestionado, eliminado}.Select(Function(id) frm.doc_gestionado(id)).ToArray())
        Assert.Equal(pendiente.ToString(), frm.consulta_string(frm.consulta_id_upload_en_cola(idCola), "id_upload"))
        Assert.Equal(idCola.ToString(), frm.consulta_string(frm.consulta_id_colaupload_en_cola(pendiente), "id_colaupload"))
        Assert.Equal("", frm.consulta_string(frm.consulta_id_colaupload_en_cola(gestionado), "id_colaupload"))
    End Sub
End Class

<CollectionDefinition("Subida", DisableParallelization:=True)>
Public Class ColeccionSubida
End Class
