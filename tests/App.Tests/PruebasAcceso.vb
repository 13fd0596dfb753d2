Imports System.Configuration
Imports System.Diagnostics
Imports GestorDocumental
Imports MySqlConnector

' D1 (acceso con el directorio), D3 (apertura del formulario de subida) y D13 (cierre), contra el slapd y el
' MariaDB de scripts/iniciar_escritorio.sh. Cada prueba crea sus datos con valores únicos y los borra al final.
<Collection("Acceso")>
Public Class PruebasAcceso
    Implements IDisposable

    ''' <summary>
    ''' Eight hex characters from a new GUID, added to every name, uid, slug and e-mail the test
    ''' creates, so rows and directory entries from one run never match those of another; for
    ''' example, uid becomes "acceso_" followed by these eight characters.
    ''' </summary>
    Private ReadOnly marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Forms already open when this instance is built; Nuevos leaves them out, so only windows
    ''' opened by the current test are checked and disposed.
    ''' </summary>
    Private ReadOnly formularios_previos As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
    ''' <summary>
    ''' DELETE statements in creation order; Dispose runs them in reverse so that rows created
    ''' later, which may refer to earlier ones, are removed first.
    ''' </summary>
    Private ReadOnly borrar As New List(Of String)
    ''' <summary>
    ''' Directory uids added by UsuarioConEmpleado; Dispose removes each with ldapdelete before the
    ''' SQL cleanup.
    ''' </summary>
    Private ReadOnly uids As New List(Of String)

    ' --- datos de prueba ---

    Private Shared Function Ejecutar(sql As String, ParamArray valores() As Object) As Long
        ' Each call opens its own connection from the "intranet" connection string, so nothing is
        ' held open between statements.
        Using cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("intranet").ConnectionString)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    ' Values bind by position: the first is @p0, the second @p1, and so on, which
                    ' is why every query here names its parameters that way.
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Dim r = cmd.ExecuteScalar()
                ' An insert into an auto-increment table yields the new id; otherwise the scalar
                ' result is converted to Long, and no row or NULL gives 0. For example, SELECT
                ' COUNT(*) on a missing row gives 0, and an INSERT into delegaciones gives the new
                ' id_delegacion.
                Return If(cmd.LastInsertedId > 0, cmd.LastInsertedId, If(r Is Nothing OrElse IsDBNull(r), 0L, CLng(r)))
            End Using
        End Using
    End Function

    Private Function Insertar(tabla As String, columnas As String, id As String, ParamArray valores() As Object) As Long
        ' Builds one placeholder per value: three values give "@p0, @p1, @p2".
        Dim marcadores = String.Join(", ", Enumerable.Range(0, valores.Length).Select(Function(i) "@p" & i))
        Dim nuevo = Ejecutar("INSERT INTO " & tabla & " (" & columnas & ") VALUES (" & marcadores & ")", valores)
        ' Queues removal of the new row by its key column, using the id that Ejecutar returned.
        borrar.Add("DELETE FROM " & tabla & " WHERE " & id & " = " & nuevo)
        Return nuevo
    End Function

    ''' <summary>
    ''' Runs the given LDAP command-line tool with a simple bind to the local directory on port 389,
    ''' sending its input (LDIF or a DN) through standard input.
    ''' </summary>
    Private Shared Sub Ldap(orden As String, entrada As String)
        Dim p = Process.Start(New ProcessStartInfo(orden, "-x -H ldap://127.0.0.1:389 -D cn=admin,dc=empresa,dc=example -w admin") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True})
        p.StandardInput.Write(entrada)
        ' Closing standard input tells the tool the input has ended; without it, WaitForExit would
        ' keep waiting.
        p.StandardInput.Close()
        p.WaitForExit()
    End Sub

    ' Delegación nueva; el gestor no se abre para un empleado sin delegación.
    Private Function NuevaDelegacion(ByRef id As Long) As String
        ' Callers that pass a literal 0 for id pass a temporary, so they discard the id and keep
        ' only the name.
        Dim nombre = "Delegacion " & marca
        id = Insertar("delegaciones", "delegacion", "id_delegacion", nombre)
        Return nombre
    End Function

    ' Usuario del directorio (uid, clave) con su fila de empleados; devuelve cod_empleado.
    Private Function UsuarioConEmpleado(uid As String, clave As String, nombre As String, apellidos As String, delegacion As String) As Long
        Ldap("ldapadd", "dn: uid=" & uid & ",ou=people,dc=empresa,dc=example" & vbLf &
             "objectClass: inetOrgPerson" & vbLf & "uid: " & uid & vbLf & "cn: " & nombre & vbLf & "sn: " & apellidos & vbLf &
             "mail: " & uid & "@empresa.example" & vbLf & "userPassword: " & clave & vbLf)
        ' Recorded right after the add, so Dispose removes the entry even if the SQL insert that
        ' follows fails.
        uids.Add(uid)
        ' nombre_completo takes the form "apellidos, nombre", for example "Prueba" plus marca
        ' followed by ", Luisa"; the gestor title and employee list show it in upper case.
        Return Insertar("empleados", "nombre, apellidos, nombre_completo, email, delegacion_domicilio", "cod_empleado",
                        nombre, apellidos, apellidos & ", " & nombre, uid & "@empresa.example", delegacion)
    End Function

    ''' <summary>
    ''' Cleanup order: forms first, then the message queue, then the directory, then the database in
    ''' reverse.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Nuevos(Of Form)()
            f.Dispose()
        Next
        ' Consume lo que el cierre deja en la cola (el WM_QUIT de Application.ExitThread).
        Dialogos.Esperar(300)
        For Each uid In uids
            Ldap("ldapdelete", "uid=" & uid & ",ou=people,dc=empresa,dc=example" & vbLf)
        Next
        For Each orden_sql In Enumerable.Reverse(borrar)
            Ejecutar(orden_sql)
        Next
    End Sub

    ' Formularios abiertos durante la prueba.
    Private Function Nuevos(Of T As Form)() As List(Of T)
        ' OfType also filters by the requested form type, so Nuevos(Of Gestor_Documental) ignores
        ' the login window.
        Return Application.OpenForms.OfType(Of T)().Where(Function(f) Not formularios_previos.Contains(f)).ToList()
    End Function

    ''' <summary>
    ''' Walks the whole control tree depth first, adding each parent before its children, so
    ''' controls nested in panels and group boxes are found too.
    ''' </summary>
    Private Shared Function Controles(Of T As Control)(raiz As Control) As List(Of T)
        Dim lista As New List(Of T)
        For Each c As Control In raiz.Controls
            If TypeOf c Is T Then lista.Add(CType(c, T))
            lista.AddRange(Controles(Of T)(c))
        Next
        Return lista
    End Function

    ' --- D1 ---

    <Fact>
    Public Sub D1_UsuarioDelDirectorioEntraYSeAbreElGestorConSuIdYPermisos()
        Dim uid = "acceso_" & marca
        Dim cod = UsuarioConEmpleado(uid, "clave" & marca, "Luisa", "Prueba" & marca, NuevaDelegacion(0))
        ' Otro empleado cuyo correo solo cambia donde el usuario lleva "_": no es él.
        Insertar("empleados", "nombre, apellidos, nombre_completo, email", "cod_empleado", "Otra", "Prueba" & marca, "Prueba" & marca & ", Otra", "accesoX" & marca & "@empresa.example")
        ' Un permiso propio y otro por su rol.
        Dim permiso_propio = Insertar("permissions", "slug", "id", "subir-" & marca)
        ' This permission reaches the user only through the role linked below.
        Dim permiso_rol = Insertar("permissions", "slug", "id", "ver-" & marca)
        ' The role id is never inserted into a roles table and is only referenced; Next(99999)
        ' yields 0 to 99998, so ids fall between 900000 and 999998.
        Dim rol = 900000 + New Random().Next(99999)
        ' These link rows go through Ejecutar because they have no single id column; their deletes
        ' are queued explicitly below.
        Ejecutar("INSERT INTO permission_user (user_id, permission_id) VALUES (@p0, @p1)", cod, permiso_propio)
        Ejecutar("INSERT INTO role_user (user_id, role_id) VALUES (@p0, @p1)", cod, rol)
        Ejecutar("INSERT INTO permission_role (role_id, permission_id) VALUES (@p0, @p1)", rol, permiso_rol)
        borrar.Add("DELETE FROM permission_user WHERE user_id = " & cod)
        borrar.Add("DELETE FROM role_user WHERE user_id = " & cod)
        borrar.Add("DELETE FROM permission_role WHERE role_id = " & rol)

        Dim acceso As New Formulario_Acceso()
        acceso.Show()

        ' Campo vacío: mensaje y nada se abre.
        acceso.email.Text = ""
        acceso.password.Text = "x"
        ' PerformClick runs the handler synchronously, and any MsgBox it opens is closed and its
        ' text collected.
        Dim mensajes = Dialogos.CerrandoMensajes(Sub() acceso.btn_autenticar.PerformClick())
        Assert.Equal({"Error de autenticación, compruebe que todos los campos estan rellenos."}, mensajes)
        Assert.Empty(Nuevos(Of Gestor_Documental)())

        ' Clave equivocada: el directorio rechaza el bind.
        acceso.email.Text = uid & "@empresa.example"
        acceso.password.Text = "mala" & marca
        mensajes = Dialogos.CerrandoMensajes(Sub() acceso.btn_autenticar.PerformClick())
        Assert.Equal({"Error de autenticación, compruebe los datos."}, mensajes)
        ' After a rejected bind, the form clears the password box.
        Assert.Equal("", acceso.password.Text)
        Assert.Empty(Nuevos(Of Gestor_Documental)())

        ' Dominio del correo sin punto: el mismo mensaje.
        acceso.email.Text = uid & "@empresa"
        acceso.password.Text = "clave" & marca
        ' The address is still rejected even though the uid exists, because the domain has no dot.
        mensajes = Dialogos.CerrandoMensajes(Sub() acceso.btn_autenticar.PerformClick())
        Assert.Equal({"Error de autenticación, compruebe los datos."}, mensajes)
        Assert.Empty(Nuevos(Of Gestor_Documental)())

        ' Clave buena.
        acceso.email.Text = uid & "@empresa.example"
        acceso.password.Text = "clave" & marca
        mensajes = Dialogos.CerrandoMensajes(Sub()
                                                  acceso.btn_autenticar.PerformClick()
                                                  ' Waiting inside the action keeps closing any
                                                  ' message box the gestor shows while it loads.
                                                  Dialogos.Esperar(1500)
                                              End Sub)
        Assert.Empty(mensajes)
        Dim gestor = Assert.Single(Nuevos(Of Gestor_Documental)())
        Assert.Equal(CStr(cod), CStr(gestor._auth_id))
        ' The gestor holds both the user's own permission and the one from the role; sorting makes
        ' the comparison independent of load order.
        Assert.Equal(New String() {"subir-" & marca, "ver-" & marca}, gestor._permisos.Cast(Of String)().OrderBy(Function(s) s).ToArray())
        Assert.False(acceso.Visible)
        ' Reload reads the stored settings, so the checks confirm that the login saved the user
        ' and not just an in-memory value.
        My.Settings.Reload()
        Assert.True(My.Settings.ChkUser)
        Assert.Equal(uid & "@empresa.example", My.Settings.StrUser)

        ' La próxima vez el acceso ya trae el usuario.
        Dim otra As New Formulario_Acceso()
        otra.Show()
        Assert.Equal(uid & "@empresa.example", otra.email.Text)
    End Sub

    ' --- D3 ---

    <Fact>
    Public Sub D3_ElGestorSeAbreConTituloEmpleadosDelegacionModulosYAcciones()
        ' Delegación propia y una empresa 1 con un centro, para que los empleados salgan en la lista.
        Dim id_delegacion As Long
        Dim delegacion = NuevaDelegacion(id_delegacion)
        ' Employees appear in the list only through a centre of empresa 1, so that company is
        ' created when absent and removed in Dispose.
        If Ejecutar("SELECT COUNT(*) FROM empresas WHERE id_empresa = 1") = 0 Then
            Insertar("empresas", "id_empresa, cod_empresa, empresa", "id_empresa", 1, 1, "Empresa " & marca)
        End If
        Ejecutar("UPDATE empresas SET cod_empresa = 1 WHERE id_empresa = 1 AND cod_empresa IS NULL")
        ' Read back because an existing empresa 1 may already have its own cod_empresa.
        Dim cod_empresa = Ejecutar("SELECT cod_empresa FROM empresas WHERE id_empresa = 1")
        Dim centro = Insertar("centros_trabajo", "centro_trabajo, cod_empresa", "id_centro_trabajo", "Centro " & marca, cod_empresa)

        Dim cod = UsuarioConEmpleado("gestor" & marca, "clave" & marca, "Marta", "Prueba" & marca, delegacion)
        Dim otro = Insertar("empleados", "nombre, apellidos, nombre_completo", "cod_empleado", "Pedro", "Prueba" & marca, "Prueba" & marca & ", Pedro")
        For Each empleado In {cod, otro}
            ' Contract started 30 days ago and assignment to the centre 60 days ago, so both count
            ' as current today.
            Dim contrato = Insertar("historico_contratos", "cod_empleado, f_alta", "id_historico_contrato", empleado, Date.Today.AddDays(-30))
            Insertar("contratos_centros_trabajo", "id_historico_contrato, id_centro_trabajo, f_inicio", "id_contrato_centro_trabajo", contrato, centro, Date.Today.AddDays(-60))
        Next
        Dim id_modulo = Insertar("modulos", "modulo", "id_modulo", "Modulo" & marca)

        ' Built directly with an id and empty permissions, skipping the login form.
        Dim gestor As New Gestor_Documental() With {._auth_id = CStr(cod), ._permisos = New ArrayList()}
        gestor.Show()
        Dim fin = Date.Now.AddSeconds(20)
        While gestor.todosEmpleados Is Nothing AndAlso Date.Now < fin
            Dialogos.Esperar(100)
        End While
        Dialogos.Esperar(300)

        ' With cod 42, for example: " Gestor Documental PRUEBA… , MARTA (42). Delegación de
        ' Delegacion …".
        Assert.Equal(" Gestor Documental " & ("Prueba" & marca & ", Marta").ToUpper() & " (" & cod & "). Delegación de " & delegacion, gestor.Text)

        ' Empleado: el usuario, y el autocompletado con la lista que carga el BackgroundWorker.
        Dim yo = "(" & cod & ") " & ("Prueba" & marca & ", Marta").ToUpper()
        ' These controls are searched for by name across the nested tree, not reached as fields.
        Dim gb_empleados = Controles(Of GroupBox)(gestor.tlp_modulos).Single(Function(g) g.Name = "gb_empleados")
        Dim txt_nombre = Controles(Of TextBox)(gb_empleados).Single(Function(t) t.Name = "txt_nombre")
        Dim lbx_nombre = Controles(Of ListBox)(gb_empleados).Single(Function(l) l.Name = "lbx_nombre")
        Assert.Equal(yo, txt_nombre.Text)
        Assert.True(txt_nombre.ReadOnly)
        Assert.Contains(yo, gestor.todosEmpleados)
        txt_nombre.ReadOnly = False
        txt_nombre.Text = "prueba" & marca
        Assert.Equal("prueba" & marca, txt_nombre.Text)
        ' Both employees share the surname, so the filter lists two entries.
        Assert.Equal(2, lbx_nombre.Items.Count)
        Assert.True(lbx_nombre.Visible)
        txt_nombre.Text = "prueba" & marca & " ped"
        ' Narrowing to one match fills the box with "(code) FULL NAME" and locks it again.
        Assert.Equal("(" & otro & ") PRUEBA" & marca.ToUpper() & ", PEDRO", txt_nombre.Text)
        Assert.True(txt_nombre.ReadOnly)

        ' Delegación del usuario elegida en el combo.
        Dim cb = Controles(Of ComboBox)(gestor.tlp_modulos).Single(Function(c) c.Name = "cb_delegaciones")
        Assert.Equal(CInt(id_delegacion), CInt(cb.SelectedValue))
        Assert.Equal(delegacion, cb.Text)

        ' Un botón por módulo, con su id como nombre.
        Dim gb_modulos = Controles(Of GroupBox)(gestor.tlp_modulos).Single(Function(g) g.Name = "modulos")
        ' Each module button is named with its id from modulos.
        Dim boton = Controles(Of Button)(gb_modulos).Single(Function(b) b.Name = CStr(id_modulo))
        Assert.Equal("Modulo" & marca, boton.Text)

        Dim acciones = Controles(Of GroupBox)(gestor.tlp_archivos).Single(Function(g) g.Name = "gb_botones_origen")
        Assert.Equal("Acciones", acciones.Text)
        ' The order is the order of the group box's Controls collection.
        Assert.Equal({"Explorar Archivos", "Explorar ColaDoc", "Enviar a ColaDoc", "Dividir pdf", "Ver Doc Archivados"},
                     Controles(Of Button)(acciones).Select(Function(b) b.Text).ToArray())
    End Sub

    ' --- D13 ---

    <Fact>
    Public Sub D13_CerrarSellaElAccesoBorraUnidadYCarpetaYTerminaElPrograma()
        ' This employee has no directory entry; the gestor receives the id directly.
        Dim cod = Insertar("empleados", "nombre, apellidos, nombre_completo, delegacion_domicilio", "cod_empleado", "Rosa", "Cierre" & marca, "Cierre" & marca & ", Rosa", NuevaDelegacion(0))
        ' Nada en el programa crea la fila de gstpr_acceso ni da valor a id_acceso: la prueba lo hace.
        Dim id_acceso = Insertar("gstpr_acceso", "fecha_salida", "id_acceso", DBNull.Value)
        ' Saved before opening so the test can see that closing the gestor clears these settings.
        My.Settings.ChkUnidad = True
        My.Settings.StrUnidad = "D:\"
        My.Settings.ChkCarpeta = True
        My.Settings.StrCarpeta = "D:\Documentos"
        My.Settings.Save()

        ' Como en el programa: el acceso queda oculto detrás del gestor.
        Dim acceso As New Formulario_Acceso()
        acceso.Show()
        ' Shown and then hidden, like the login that stays behind an open gestor.
        acceso.Hide()
        Dim gestor As New Gestor_Documental() With {._auth_id = CStr(cod), ._permisos = New ArrayList(), .id_acceso = CInt(id_acceso)}
        gestor.Show()
        ' Gives the gestor time to finish loading before it is closed.
        Dialogos.Esperar(1000)
        gestor.Close()
        Dialogos.Esperar(300)

        ' A non-zero count means closing stored fecha_salida on this test's own access row.
        Assert.NotEqual(0L, Ejecutar("SELECT COUNT(*) FROM gstpr_acceso WHERE fecha_salida IS NOT NULL AND id_acceso = @p0", id_acceso))
        My.Settings.Reload()
        Assert.False(My.Settings.ChkUnidad)
        Assert.True(String.IsNullOrEmpty(My.Settings.StrUnidad))
        Assert.False(My.Settings.ChkCarpeta)
        Assert.True(String.IsNullOrEmpty(My.Settings.StrCarpeta))
        ' Application.ExitThread cierra también el acceso oculto, que si no mantendría vivo el programa.
        Assert.True(acceso.IsDisposed)
        ' No window opened during the test is left, the gestor included.
        Assert.Empty(Nuevos(Of Form)())
    End Sub
End Class

' Formularios en varios hilos de Mono se estorban: estas pruebas corren sin otras clases a la vez.
<CollectionDefinition("Acceso", DisableParallelization:=True)>
Public Class ColeccionAcceso
End Class
