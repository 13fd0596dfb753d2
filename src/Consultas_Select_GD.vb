' Reads and writes the document manager's MySQL tables: model and header structure trees, headers,
' and lookup lists of employees, vehicles, matters, delegations, models and clients, with each
' lookup returned as nombre/codigo columns. Text that is built into SQL passes through
' EscaparTexto for literals or CitarIdentificador for identifiers. GetLlenarResultados instead
' splits a quoted comma list with SepararElementos and binds each piece as a parameter. Structure
' rows are soft-deleted: EliminarEstructuraCabecera stamps f_eliminar, and the structure reads
' filter on f_eliminar IS NULL. ImportaRango separately loads a fixed cell range from a chosen
' Excel file into a grid.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.IO
Namespace GestorDocumental
''' <summary>
''' Data access for the document manager. Every method opens its own Conexion and closes it before
''' returning. Table-returning methods refill and return a DataTable field of their own, so each call
''' empties the table handed out by the previous call of the same method.
''' </summary>
Public Class Consultas_Select_GD
    ''' <summary>
    ''' Written unquoted into the INSERT and UPDATE statements as the acting employee, so it has to
    ''' hold a numeric employee code for that SQL to be valid.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    Public asunto As Integer
    Public id_cliente As Integer
    ''' <summary>
    ''' asunto and id_cliente arrive as strings and are converted to Integer when assigned to the
    ''' fields, so they must hold whole numbers or the assignment throws.
    ''' </summary>
    Public Sub New(asunto As String, _auth_id As String, id_cliente As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted MySQL literal by doubling backslashes and single
    ''' quotes, so O'Neil\x becomes O''Neil\\x. Nothing is treated as empty text.
    ''' </summary>
    Private Function EscaparTexto(ByVal valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Quotes a possibly dotted name part by part, so db.tabla becomes `db`.`tabla`. Each part is
    ''' trimmed of spaces and outer backticks, and any inner backtick is doubled, so x`y becomes
    ''' `x``y`.
    ''' </summary>
    Private Function CitarIdentificador(ByVal nombre As String) As String
        Dim partes() As String = If(nombre, "").Split("."c)
        For i As Integer = 0 To partes.Length - 1
            partes(i) = "`" & partes(i).Trim().Trim("`"c).Replace("`", "``") & "`"
        Next
        Return String.Join(".", partes)
    End Function

    ''' <summary>
    ''' Splits a comma list while honouring quotes. For example, a, 'b,c', "d""e" yields a, b,c and
    ''' d"e. Empty or blank input yields an empty list, and a trailing comma yields a final empty
    ''' item.
    ''' </summary>
    Private Function SepararElementos(ByVal elementos As String) As System.Collections.Generic.List(Of String)
        Dim lista As New System.Collections.Generic.List(Of String)
        If String.IsNullOrWhiteSpace(elementos) Then
            Return lista
        End If
        Dim actual As New System.Text.StringBuilder
        ' Holds the open quote character. The default Char value means no quote is open.
        Dim comilla As Char = Nothing
        Dim i As Integer = 0
        While i < elementos.Length
            Dim c As Char = elementos(i)
            If comilla <> Nothing Then
                ' Inside quotes, a backslash copies the next character literally, and a doubled
                ' quote character stands for one quote.
                If c = "\"c AndAlso i + 1 < elementos.Length Then
                    i += 1
                    actual.Append(elementos(i))
                ElseIf c = comilla AndAlso i + 1 < elementos.Length AndAlso elementos(i + 1) = comilla Then
                    i += 1
                    actual.Append(c)
                ElseIf c = comilla Then
                    comilla = Nothing
                Else
                    actual.Append(c)
                End If
            ElseIf c = "'"c OrElse c = """"c Then
                comilla = c
            ElseIf c = ","c Then
                ' The trim applies to the whole token, so spaces just inside quotes are removed
                ' too.
                lista.Add(actual.ToString().Trim())
                actual.Clear()
            Else
                actual.Append(c)
            End If
            i += 1
        End While
        ' The last token has no comma after it, so it is added here.
        lista.Add(actual.ToString().Trim())
        Return lista
    End Function

    Private EstructuraTipo As New DataTable
    ''' <summary>
    ''' Fetches the structure rows of the model named modelo. An id_cliente of -1 selects the model
    ''' row that has no client. The subquery is compared with =, so MySQL raises an error if more
    ''' than one model row matches the name and client.
    ''' </summary>
    Public Function GetEstructuraTipo(ByVal modelo As String, ByVal id_cliente As Integer) As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim filtroCliente As String
        If id_cliente = -1 Then
            ' This fragment closes the quoted model name and the subquery parenthesis. For
            ' example, modelo Obra with client 7 ends the query with modelo = 'Obra' AND
            ' id_cliente = 7).
            filtroCliente = "' AND id_cliente IS NULL)"
        Else
            filtroCliente = "' AND id_cliente = " & id_cliente & ")"
        End If

        Dim consulta As String = "SELECT id_modelo_estructura, id_padre, nombre, id_tipo_fichero, id_modelo FROM gestorDocumental_modelos_estructura WHERE id_modelo = (SELECT id_modelo FROM gestorDocumental_modelos WHERE modelo = 
'" & EscaparTexto(modelo) & filtroCliente
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        EstructuraTipo.Clear()
        Try
            data.Fill(EstructuraTipo)
        Finally
            conect.cerrarConexion()
        End Try
        Return EstructuraTipo

    End Function

    Private EstructuraSeleccionada As New DataTable
    ''' <summary>
    ''' Returns the live structure tree of one header as id/parent pairs. Rows soft-deleted by
    ''' EliminarEstructuraCabecera are excluded.
    ''' </summary>
    Public Function GetEstructuraSeleccionada(ByVal id_cabecera As Integer) As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim consulta As String = "SELECT id_cabecera_estructura, id_padre, nombre, id_tipo_fichero FROM gestorDocumental_cabeceras_estructura WHERE f_eliminar IS NULL AND id_cabecera = " & id_cabecera
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        EstructuraSeleccionada.Clear()
        data.Fill(EstructuraSeleccionada)
        conect.cerrarConexion()
        Return EstructuraSeleccionada

    End Function

    Private TodosCabecera As New DataTable
    Public Function GetCabeceras() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        ' Header ids are aliased to codigo, matching the lookup lists. Headers themselves are not
        ' filtered by any deletion marker.
        Dim consulta As String = "SELECT id_cabecera as codigo, nombre, id_modelo, estado FROM gestorDocumental_cabeceras"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        TodosCabecera.Clear()
        data.Fill(TodosCabecera)
        conect.cerrarConexion()
        Return TodosCabecera

    End Function

    ''' <summary>
    ''' Returns the label in the form Apellidos, Nombre_42, the same format used by GetEmpleados. It
    ''' returns an empty string when no employee has that code.
    ''' </summary>
    Public Function GetEmpleadosPorId(ByVal cod_empleado As Integer) As String
        Dim nombre_empleado As String = ""

        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If
        Dim consulta As String
        Dim Tabla As MySqlConnector.MySqlDataReader

        consulta = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
WHERE e.cod_empleado = " & cod_empleado
        Tabla = conect.consulta(consulta)
        If Not Tabla.HasRows Then
            nombre_empleado = ""
            Tabla.Close()
        Else
            ' If several rows were returned, the last one read wins.
            While Tabla.Read()
                nombre_empleado = Tabla.Item("nombre")
            End While
            Tabla.Close()
        End If

        conect.cerrarConexion()

        Return nombre_empleado
    End Function

    ''' <summary>
    ''' Maps a file-type name to its id_tipo_fichero. It returns -1 when no type has that name; with
    ''' several matches, the last row read is used.
    ''' </summary>
    Public Function GetTagNodo(ByVal nodo As String) As Integer
        Dim tag As Integer

        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If
        Dim consulta As String
        Dim Tabla As MySqlConnector.MySqlDataReader

        consulta = "SELECT t.id_tipo_fichero AS tag FROM tipos_ficheros as t WHERE t.tipo_fichero = '" & EscaparTexto(nodo) & "'"
        Tabla = conect.consulta(consulta)
        If Not Tabla.HasRows Then
            tag = -1
            Tabla.Close()
        Else
            While Tabla.Read()
                tag = Tabla.Item("tag")
            End While
            Tabla.Close()
        End If

        conect.cerrarConexion()

        Return tag

    End Function

    Private todosEmpleados As New DataTable
    Public Function GetEmpleados() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        ' Joins each employee to the contract row with their latest f_alta. The employee is kept
        ' when there is no such contract, when it has no f_baja, or when f_baja falls within the
        ' last 90 days. Two contracts sharing the latest f_alta give the employee two rows.
        Dim consulta As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
LEFT JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado AND (hc.cod_empleado, hc.f_alta) IN (SELECT cod_empleado, max(f_alta) FROM historico_contratos GROUP BY cod_empleado)
WHERE hc.f_baja IS NULL or hc.f_baja >DATE_SUB(now(),INTERVAL 90 DAY) ORDER BY nombre"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosEmpleados.Clear()
        data.Fill(todosEmpleados)
        conect.cerrarConexion()
        Return todosEmpleados

    End Function

    Private todosEmpleadosCompleto As New DataTable
    Public Function GetEmpleadosCompleto() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        ' Same label format as GetEmpleados, but with no contract filter, so former employees are
        ' listed as well.
        Dim consulta As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e ORDER BY nombre"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosEmpleadosCompleto.Clear()
        data.Fill(todosEmpleadosCompleto)
        conect.cerrarConexion()
        Return todosEmpleadosCompleto

    End Function

    Private todosVehiculos As New DataTable
    Public Function GetVehiculos() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim consulta As String = "SELECT v.matricula AS nombre, v.id_vehiculo as codigo FROM flota_vehiculos as v ORDER BY nombre"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosVehiculos.Clear()
        data.Fill(todosVehiculos)
        conect.cerrarConexion()
        Return todosVehiculos

    End Function

    Private todosAsuntos As New DataTable
    Public Function GetAsuntos() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        ' Matters in any of the four listed closing states are left out of the list.
        Dim consulta As String = "SELECT asunto AS nombre, id_asunto AS codigo FROM asuntos WHERE estado_asunto_libro NOT IN ('Cerrado', 'Bajas Definitivas' , 'Borrado', 'Anulado') ORDER BY nombre"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosAsuntos.Clear()
        data.Fill(todosAsuntos)
        conect.cerrarConexion()
        Return todosAsuntos

    End Function

    Private todosDelegaciones As New DataTable
    Public Function GetDelegaciones() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim consulta As String = "SELECT d.delegacion AS nombre, d.id_delegacion as codigo FROM delegaciones as d"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosDelegaciones.Clear()
        data.Fill(todosDelegaciones)
        conect.cerrarConexion()
        Return todosDelegaciones

    End Function

    Private todosModelos As New DataTable
    Public Function GetModelos() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim consulta As String = "SELECT m.modelo AS nombre, m.id_modelo as codigo FROM gestorDocumental_modelos as m"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosModelos.Clear()
        data.Fill(todosModelos)
        conect.cerrarConexion()
        Return todosModelos

    End Function
    Private todosClientes As New DataTable
    Public Function GetClientes() As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim consulta As String = "SELECT c.cliente AS nombre, c.id_cliente as codigo FROM clientes as c"
        Dim data As New MySqlConnector.MySqlDataAdapter(consulta, conect.conexion)

        todosClientes.Clear()
        data.Fill(todosClientes)
        conect.cerrarConexion()
        Return todosClientes

    End Function

    ''' <summary>
    ''' Adds one structure node under a header. An id_tipo_fichero or id_padre of -1 is written as
    ''' SQL NULL, so -1 as the parent makes a root node. It returns the id from conect.ultimo_id,
    ''' which is read on the same connection right after the insert.
    ''' </summary>
    Public Function InsertEstructuraCabecera(ByVal id_cabecera As Integer, ByVal id_tipo_fichero As Integer, ByVal id_padre As Integer, ByVal nombre As String) As Integer
        Dim id_ultimo As Integer

        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Try

            Dim insert As String
            insert = "INSERT INTO gestorDocumental_cabeceras_estructura (id_cabecera, id_tipo_fichero, id_padre, nombre) VALUES (" & id_cabecera & ", " & IIf(id_tipo_fichero = -1, "Null", id_tipo_fichero) & ", 
" & IIf(id_padre = -1, "Null", id_padre) & ", '" & EscaparTexto(nombre) & "')"
            conect.manipuladorDatos(insert)
            id_ultimo = conect.ultimo_id("gestorDocumental_cabeceras_estructura")
            conect.cerrarConexion()
        Catch e As Exception
            conect.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try

        Return id_ultimo

    End Function

    ''' <summary>
    ''' Soft-deletes every structure row of the header in one UPDATE, stamping the time and
    ''' _auth_id. The header id passed in is returned whether or not the update succeeded.
    ''' </summary>
    Public Function EliminarEstructuraCabecera(ByVal id_cabecera As Integer) As Integer
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Try

            Dim update As String
            update = "UPDATE gestorDocumental_cabeceras_estructura SET f_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_cabecera =" & id_cabecera
            conect.manipuladorDatos(update)
            conect.cerrarConexion()
        Catch ex As Exception
            conect.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try


        Return id_cabecera

    End Function

    ''' <summary>
    ''' Lets the user pick a workbook and binds cells A1:C20 of one of its sheets to dgv. Excel
    ''' interop is used only to read the sheet names. The data itself is read through the Jet OLEDB
    ''' provider.
    ''' </summary>
    Public Sub ImportaRango(ByVal dgv As DataGridView)

        Dim con As OleDbConnection
        Dim dtSet As DataTable
        Dim dataAdapter As OleDbDataAdapter
        Dim mySelect As String = String.Empty
        Dim rango As String = "A1:C20"
        Dim rutaArchivo As String
        Dim openFD As New OpenFileDialog()
        With openFD
            .Title = "Seleccionar archivos"
            .Filter = "Archivos Excel(*.xls;*.xlsx)|*.xls;*xlsx|Todos los archivos(*.*)|*.*"
            .Multiselect = False
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        End With
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim WBooK As Microsoft.Office.Interop.Excel.Workbook
        If openFD.ShowDialog() = DialogResult.OK Then
            rutaArchivo = openFD.FileName
            Try
                If IO.File.Exists(rutaArchivo) Then
                    Dim serverConnectionString As String = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & rutaArchivo & "; Extended Properties=Excel 8.0;"
                    con = New OleDbConnection(serverConnectionString)
                    WBooK = app.Workbooks.Open(rutaArchivo)
                    ' mySelect is overwritten on each pass, so after the loop it targets the last
                    ' worksheet enumerated.
                    For Each WSheet As Microsoft.Office.Interop.Excel.Worksheet In WBooK.Worksheets
                        mySelect = "select * from [" & WSheet.Name & "$" & rango & "]"
                    Next
                    dataAdapter = New OleDbDataAdapter(mySelect, con)
                    dtSet = New DataTable

                    ' The adapter opens the closed OleDbConnection for the fill itself and leaves
                    ' it closed afterward.
                    dataAdapter.Fill(dtSet)
                    con.Close()
                    dgv.DataSource = dtSet
                    ' Passing True saves the workbook as it is closed, before the Excel instance
                    ' is quit.
                    WBooK.Close(True)
                    app.Quit()
                Else
                    MsgBox("No se ha encontrado el archivo: " & rutaArchivo, MsgBoxStyle.Exclamation)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub
    Private todosLlenarResultados As New DataTable
    Private todosresultados As New DataTable
    Public Function GetLlenarResultados(ByVal tabla As String, ByVal nombre_campo As String, ByVal elementos As String) As DataTable
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If

        Dim valores As System.Collections.Generic.List(Of String) = SepararElementos(elementos)
        Dim marcadores As New System.Collections.Generic.List(Of String)
        For i As Integer = 0 To valores.Count - 1
            marcadores.Add("@p" & i)
        Next

        ' An empty list produces IN (NULL), which matches no row rather than producing invalid
        ' SQL.
        Dim consulta As String = "SELECT id_empleado, id_upload FROM " & CitarIdentificador(tabla) & " WHERE " & CitarIdentificador(nombre_campo) & " IN (" & If(marcadores.Count = 0, "NULL", String.Join(", ", marcadores)) & ")"
        Dim comando As New MySqlConnector.MySqlCommand(consulta, conect.conexion)
        For i As Integer = 0 To valores.Count - 1
            comando.Parameters.AddWithValue("@p" & i, valores(i))
        Next
        Dim data As New MySqlConnector.MySqlDataAdapter(comando)

        todosresultados.Clear()
        Try
            data.Fill(todosresultados)
        Finally
            conect.cerrarConexion()
        End Try
        Return todosresultados

    End Function

    ''' <summary>
    ''' Returns the name of a live structure node by its id. It returns an empty string when the
    ''' node does not exist or has been soft-deleted.
    ''' </summary>
    Public Function nombre_id_padre_resultado(ByVal id_padre As Integer) As String
        Dim nombre_padre As String = ""

        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If
        Dim consulta As String
        Dim Tabla As MySqlConnector.MySqlDataReader

        consulta = "SELECT nombre FROM gestorDocumental_cabeceras_estructura WHERE f_eliminar IS NULL AND id_cabecera_estructura = " & id_padre
        Tabla = conect.consulta(consulta)
        If Not Tabla.HasRows Then
            nombre_padre = ""
            Tabla.Close()
        Else
            While Tabla.Read()
                nombre_padre = Tabla.Item("nombre")
            End While
            Tabla.Close()
        End If

        conect.cerrarConexion()

        Return nombre_padre
    End Function

    ''' <summary>
    ''' Copies the rows matching a DataTable filter expression into a new table with the same
    ''' schema. Clone copies only the columns, and ImportRow copies each row's values. The source
    ''' table is left unchanged.
    ''' </summary>
    Public Function seleccionarDentroTabla(selectFilter As String, sourceDataTable As DataTable) As DataTable
        Dim result As DataTable = sourceDataTable.Clone()
        Dim filteredRows() As DataRow = sourceDataTable.Select(selectFilter)
        Dim currentDataRow As DataRow
        For Each currentDataRow In filteredRows
            result.ImportRow(currentDataRow)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Creates a header only when no header already has this name, and returns -1 when one does.
    ''' Otherwise it returns the new id, with -1 as id_modelo stored as NULL and _auth_id recorded
    ''' as the creator. On an exception it returns 0.
    ''' </summary>
    Public Function InsertCabecera(ByVal nombre As String, ByVal id_modelo As Integer) As Integer
        Dim id_ultimo As Integer

        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If
        Try

            Dim consultaExisteReferenciacabeceras As String
            Dim resultadoConsultaExisteReferenciacabeceras As MySqlConnector.MySqlDataReader

            consultaExisteReferenciacabeceras = "SELECT id_cabecera FROM gestorDocumental_cabeceras WHERE nombre = '" & EscaparTexto(nombre) & "'"
            resultadoConsultaExisteReferenciacabeceras = conect.consulta(consultaExisteReferenciacabeceras)
            ' The existence result is captured before the connection is closed, because the insert
            ' branch reopens the connection for its own work.
            Dim existeCabecera As Boolean = resultadoConsultaExisteReferenciacabeceras.HasRows
            conect.cerrarConexion()
            If Not existeCabecera Then

                If conect.isOpen = False Then
                    conect.abrirConexion()
                End If

                Dim insert As String
                insert = "INSERT INTO gestorDocumental_cabeceras (nombre, id_modelo, fh_creacion, cod_empleado_creacion) VALUES ('" & EscaparTexto(nombre) & "', " & IIf(id_modelo = -1, "Null", id_modelo) & ", Now(), " & _auth_id & ")"
                conect.manipuladorDatos(insert)
                id_ultimo = conect.ultimo_id("gestorDocumental_cabeceras")
                resultadoConsultaExisteReferenciacabeceras.Close()
                conect.cerrarConexion()
            Else
                id_ultimo = -1
                resultadoConsultaExisteReferenciacabeceras.Close()
            End If
            conect.cerrarConexion()
        Catch e As Exception
            conect.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try

        Return id_ultimo

    End Function

    ''' <summary>
    ''' Returns -1 when the header does not exist or has no model (id_modelo NULL).
    ''' </summary>
    Public Function ConsultaModeloEnCabecera(ByVal id_cabecera As Integer) As Integer
        Dim modelo As Integer

        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If
        Dim consulta As String
        Dim Tabla As MySqlConnector.MySqlDataReader

        consulta = "SELECT id_modelo FROM gestorDocumental_cabeceras WHERE id_cabecera = " & id_cabecera
        Tabla = conect.consulta(consulta)
        If Not Tabla.HasRows Then
            modelo = -1
            Tabla.Close()
        Else
            While Tabla.Read()
                ' A NULL id_modelo is read as DBNull, so it is mapped to -1 before the Integer
                ' assignment.
                modelo = If(IsDBNull(Tabla.Item("id_modelo")), -1, Tabla.Item("id_modelo"))
            End While
            Tabla.Close()
        End If

        conect.cerrarConexion()

        Return modelo

    End Function

    ''' <summary>
    ''' Acts as a flag: it returns 1 when the header has at least one structure row that has not
    ''' been soft-deleted, and 0 otherwise.
    ''' </summary>
    Public Function ConsultaExisteEstructuraCabecera(ByVal id_cabecera As Integer) As Integer

        Dim valor As Integer
        Dim conect As New Conexion
        If conect.isOpen = False Then
            conect.abrirConexion()
        End If
        Dim consulta As String
        Dim Tabla As MySqlConnector.MySqlDataReader

        consulta = "SELECT id_cabecera FROM gestorDocumental_cabeceras_estructura WHERE f_eliminar IS NULL AND id_cabecera = " & id_cabecera
        Tabla = conect.consulta(consulta)
        If Not Tabla.HasRows Then
            valor = 0
            Tabla.Close()
        Else
            valor = 1
            Tabla.Close()
        End If

        conect.cerrarConexion()

        Return valor

    End Function


End Class
End Namespace
