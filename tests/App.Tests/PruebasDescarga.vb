Imports System.IO
Imports System.Reflection
Imports GestorDocumental
Imports MySqlConnector

' Formulario de descarga Gest_Docum (D14-D19) y sus consultas: nada del programa lo abre, así que las pruebas
' lo crean y llaman a sus métodos sobre datos creados aquí con nombres únicos.
<Collection("Descarga")>
Public Class PruebasDescarga
    Implements IDisposable

    Private Const Usuario As String = "5647"
    Private Const Dnis As String = "/var/www/html/portalSolvirel/uploads/dnis/"
    Private ReadOnly sello As String = DateTime.Now.ToString("MMddHHmmssfff")
    Private ReadOnly consultas As New Consultas_Select_GD("0", Usuario, "0")
    Private ReadOnly frm As Gest_Docum

    Public Sub New()
        frm = New Gest_Docum() With {._auth_id = Usuario}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
    End Sub

    Private Sub Mostrar()
        frm.Show()
        Dialogos.Esperar(300)
    End Sub

    Private Sub Invocar(metodo As String, ParamArray argumentos() As Object)
        GetType(Gest_Docum).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, argumentos)
    End Sub

    ' D14: cada lista es su propia tabla; pedir modelos o clientes no cambia las delegaciones ya entregadas.
    <Fact>
    Public Sub D14_Listas_CadaConsultaDevuelveSuPropiaTabla()
        DatosSubida.Insertar("INSERT INTO delegaciones (delegacion) VALUES (@v)", "Descarga " & sello)
        DatosSubida.Insertar("INSERT INTO gestorDocumental_modelos (modelo) VALUES (@v)", "Modelo " & sello)
        DatosSubida.Insertar("INSERT INTO clientes (cliente) VALUES (@v)", "Cliente " & sello)
        Dim delegaciones = consultas.GetDelegaciones()
        Dim modelos = consultas.GetModelos()
        Dim clientes = consultas.GetClientes()
        Dim nombres = Function(t As DataTable) t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("nombre"))).ToList()
        Assert.Contains("Descarga " & sello, nombres(delegaciones))
        Assert.Contains("Modelo " & sello, nombres(modelos))
        Assert.Contains("Cliente " & sello, nombres(clientes))
    End Sub

    ' D14: un empleado sale una vez, con su último contrato, aunque la fecha de alta de uno anterior sea
    ' la del último contrato de otro empleado.
    <Fact>
    Public Sub D14_Empleados_UnaFilaPorEmpleadoConSuUltimoContrato()
        Dim alta As String = "2001-" & sello.Substring(0, 2) & "-" & sello.Substring(2, 2)
        Dim uno = DatosSubida.Insertar("INSERT INTO empleados (nombre, apellidos) VALUES (@v, 'Descarga')", "Uno" & sello)
        Dim otro = DatosSubida.Insertar("INSERT INTO empleados (nombre, apellidos) VALUES (@v, 'Descarga')", "Otro" & sello)
        Try
            DatosSubida.Ejecutar("INSERT INTO historico_contratos (cod_empleado, f_alta, f_baja) VALUES " &
                                 "(" & uno & ", '" & alta & "', DATE_SUB(CURDATE(), INTERVAL 10 DAY)), " &
                                 "(" & uno & ", DATE_SUB(CURDATE(), INTERVAL 5 DAY), NULL), " &
                                 "(" & otro & ", '" & alta & "', NULL)")
            Dim filas = consultas.GetEmpleados().Rows.Cast(Of DataRow).Where(Function(r) CInt(r("codigo")) = uno).ToList()
            Assert.Equal(1, filas.Count)
        Finally
            DatosSubida.Ejecutar("DELETE FROM historico_contratos WHERE cod_empleado IN (" & uno & ", " & otro & "); DELETE FROM empleados WHERE cod_empleado IN (" & uno & ", " & otro & ")")
        End Try
    End Sub

    ' D16: un nombre creado sin modelo guarda id_modelo NULL, que se lee como -1.
    <Fact>
    Public Sub D16_CabeceraSinModelo_DevuelveMenosUno()
        Dim id As Integer
        Assert.Empty(Dialogos.CerrandoMensajes(Sub() id = consultas.InsertCabecera("Descarga " & sello, -1)))
        Assert.True(id > 0)
        Assert.Equal(-1, consultas.ConsultaModeloEnCabecera(id))
    End Sub

    ' D16: "Nombre Archivo" con un modelo y un cliente elegidos guarda el id del modelo en la cabecera.
    <Fact>
    Public Sub D16_NombreArchivo_GuardaElModeloElegido()
        Dim idCliente = DatosSubida.Insertar("INSERT INTO clientes (cliente) VALUES (@v)", "Cliente " & sello)
        Dim idModelo = DatosSubida.Insertar("INSERT INTO gestorDocumental_modelos (modelo, id_cliente) VALUES (@v, " & idCliente & ")", "Modelo " & sello)
        DatosSubida.Insertar("INSERT INTO gestorDocumental_modelos_estructura (id_modelo, nombre) VALUES (" & idModelo & ", @v)", "Raíz " & sello)
        Mostrar()
        GetType(Gest_Docum).GetField("modelo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, "Modelo " & sello)
        frm.id_cliente = idCliente
        frm.ComboBox8.Text = "Descarga " & sello
        Assert.Equal({"Nombre creado"}, Dialogos.CerrandoMensajes(Sub() frm.Button33.PerformClick()))
        Assert.Equal(idModelo, CInt(DatosSubida.Valor("SELECT id_modelo FROM gestorDocumental_cabeceras WHERE nombre = 'Descarga " & sello & "'")))
    End Sub

    ' D16: soltar un nodo sobre sí mismo, sin pasar antes por otro, no se permite.
    <Fact>
    Public Sub D16_ArrastrarNodoSobreSiMismo_NoSePermite()
        Mostrar()
        Dim nodo = frm.TreeView1.Nodes.Add("Carpeta " & sello)
        nodo.Nodes.Add("Hijo")
        frm.TreeView1.SelectedNode = nodo
        Dim punto = frm.TreeView1.PointToScreen(New Drawing.Point(nodo.Bounds.X + 2, nodo.Bounds.Y + 2))
        Dim e As New DragEventArgs(New DataObject(nodo), 0, punto.X, punto.Y, DragDropEffects.Move, DragDropEffects.Move)
        frm.TreeView1_DragOver(frm.TreeView1, e)
        Assert.Equal(DragDropEffects.None, e.Effect)
    End Sub

    ' D16: un nodo añadido con un botón de tipo se guarda ("Pintar Estructura") con el id de su tipo.
    <Fact>
    Public Sub D16_PintarEstructura_GuardaElTipoDelNodoAnadidoConBoton()
        Dim tipo = "Tipo descarga " & sello
        Dim idTipo = DatosSubida.Insertar("INSERT INTO tipos_ficheros (tipo_fichero) VALUES (@v)", tipo)
        Try
            Dim idCabecera = consultas.InsertCabecera("Descarga " & sello, -1)
            Dim boton As New Button With {.Text = tipo}
            frm.TableLayoutPanel11.Controls.Add(boton)
            Mostrar()
            GetType(Gest_Docum).GetField("id_cabecera", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, idCabecera)
            frm.TreeView1.Nodes.Clear()
            frm.TreeView1.SelectedNode = frm.TreeView1.Nodes.Add("Carpeta " & sello)
            frm.Button43.PerformClick()
            boton.PerformClick()
            frm.Button49.PerformClick()
            Dim filas = DatosSubida.Filas("SELECT * FROM gestorDocumental_cabeceras_estructura WHERE f_eliminar IS NULL AND id_padre IS NOT NULL AND id_cabecera = " & idCabecera)
            Assert.Equal(idTipo, CInt(filas.Rows.Cast(Of DataRow).Single()("id_tipo_fichero")))
        Finally
            DatosSubida.Ejecutar("DELETE FROM tipos_ficheros WHERE id_tipo_fichero = " & idTipo)
        End Try
    End Sub

    ' D19: cada hoja de un tipo se descarga de dnis/<id>.pdf a <carpeta del tipo>/<id>.pdf.
    <Fact>
    Public Sub D19_Exportar_DescargaCadaDocumentoDelTipo()
        Dim ids = {"9" & sello & "1", "9" & sello & "2"}
        Using c = DatosSubida.Sftp()
            For Each id In ids
                c.UploadFile(New MemoryStream(Text.Encoding.ASCII.GetBytes(id)), Dnis & id & ".pdf")
            Next
        End Using
        Try
            Dim nodo As New TreeNode("DNI")
            nodo.Nodes.Add(ids(0))
            nodo.Nodes.Add(ids(1))
            Dim carpeta = Path.Combine(Path.GetTempPath(), "descarga_" & sello, "DNI")
            Dim mensajes = Dialogos.CerrandoMensajes(Sub() Invocar("recorrer_nodos_para_guardar", nodo, carpeta))
            Assert.Empty(mensajes)
            For Each id In ids
                Assert.Equal(id, File.ReadAllText(Path.Combine(carpeta, id & ".pdf")))
            Next
        Finally
            Using c = DatosSubida.Sftp()
                For Each id In ids
                    c.DeleteFile(Dnis & id & ".pdf")
                Next
            End Using
        End Try
    End Sub
End Class

<CollectionDefinition("Descarga", DisableParallelization:=True)>
Public Class ColeccionDescarga
End Class
