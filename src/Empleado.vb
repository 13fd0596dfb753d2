Namespace GestorDocumental
''' <summary>
''' Holds the employee list for one company and hosts the event handlers that turn a TextBox and a
''' ListBox under the same parent into an employee search box with suggestions.
''' </summary>
Public Class Empleado
    Public _auth_id As String
    Public _permisos As ArrayList
    Public asunto As Integer
    ''' <summary>
    ''' Entries have the form "(code) SURNAMES, NAME". The list is filled by getEmpleados and
    ''' filtered by tb_TextChanged. While it is Nothing, the text handler shows a message and does
    ''' nothing else.
    ''' </summary>
    Public todosEmpleados As List(Of String)
    Public id_empresa As String = ""
    Public Sub New(_auth_id As String, todosEmpleados As List(Of String))
        asunto = asunto
        Me._auth_id = _auth_id
        ' The value is joined into the WHERE clause of getEmpleados, so only employees linked to
        ' the company row with this id are loaded.
        id_empresa = "1"
        Me.todosEmpleados = todosEmpleados
    End Sub
    ''' <summary>
    ''' Opens the connection only if it is not already open, reads the query row by row and replaces
    ''' the field with a new list. Any other code still holding the old list will not see the new
    ''' entries. The connection is closed on every exit path.
    ''' </summary>
    Public Function getEmpleados() As List(Of String)
        Dim cnx As Conexion = New Conexion
        Try
            If Not cnx.isOpen() Then cnx.abrirConexion()
            ' The query yields one row per employee and contract. Comparing emp.id_empresa with a
            ' value is never true when the LEFT JOIN to empresas found no row, so employees with
            ' no company match are left out.
            Dim lector As MySqlConnector.MySqlDataReader = cnx.consulta("SELECT 
                                 e.cod_empleado,
                                 e.cod_RRHH,
                                 UPPER(CONCAT(e.apellidos, ', ', e.nombre)) AS nombre_completo,
                                 GROUP_CONCAT(IF(l.num_corto IS NOT NULL AND l.num_largo IS NOT NULL, CONCAT(IFNULL(l.num_corto, ''), IF(l.num_corto IS NULL OR l.num_largo IS NULL, '', ' - ') , IFNULL(l.num_largo, '')), 'N/A')) AS tlf_empleado,
                                 ct.id_centro_trabajo,
                                 IF(ct.centro_trabajo IS NOT NULL, CONCAT(ct.centro_trabajo, ' (', emp.empresa, ')'),NULL) AS centro_trabajo,
                                 CONCAT(IFNULL(tr.cod_retribucion, ''),IFNULL(null, '')) AS retribucion,
                                 null AS d_i,
                                 hc.id_historico_contrato AS id_historico_contrato,
                                 z.email,
                                 'Sin Histórico' as estado_empleado,
                                 hc.f_alta AS f_alta,
                                 hc.f_baja AS f_baja,
                                    100 AS porcentaje_jornada
                                FROM empleados AS e 
                                LEFT JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado
                                LEFT JOIN centros_cotizacion AS cc ON cc.id_centro_cotizacion = hc.id_centro_cotizacion
                                LEFT JOIN contratos_centros_trabajo As cct ON cct.id_historico_contrato = hc.id_historico_contrato AND cct.f_inicio <= hc.f_alta AND (hc.f_baja <= cct.f_fin OR cct.f_fin IS NULL)
                                LEFT JOIN centros_trabajo As ct ON ct.id_centro_trabajo = cct.id_centro_trabajo
                                LEFT JOIN empresas AS emp ON emp.cod_empresa = IFNULL(ct.cod_empresa, cc.cod_empresa)
                                LEFT JOIN tipos_retribucion AS tr ON tr.id_tipo_retribucion = null
                                LEFT JOIN emails_zimbra AS z ON z.id_email = e.id_email
                                LEFT JOIN historico_lineas_empleados AS hl On hl.id_empleado = e.cod_empleado AND hl.f_fin IS NULL
                                LEFT JOIN lineas_telefonicas AS l On l.id_linea = hl.id_linea
                                WHERE emp.id_empresa = " & Me.id_empresa & " GROUP BY e.cod_empleado, hc.id_historico_contrato
                                ORDER BY e.apellidos ASC, e.nombre ASC")
            todosEmpleados = New List(Of String)
            While lector.Read()
                ' For example, cod_empleado 42 and nombre_completo "GARCÍA, ANA" give "(42)
                ' GARCÍA, ANA". Several contracts produce the same string, and the Contains check
                ' keeps it only once, in the surname order of the query.
                Dim item_empleado As String = "(" & lector("cod_empleado") & ") " & lector("nombre_completo")
                If Not todosEmpleados.Contains(item_empleado) Then todosEmpleados.Add(item_empleado)
            End While
            lector.Close()
        Finally
            ' Cerrar la conexión cierra también el lector si la lectura ha fallado.
            cnx.cerrarConexion()
        End Try
        Return todosEmpleados
    End Function
    ''' <summary>
    ''' Sets Tag to 0 on every TextBox under the parent, including the sender, and then sets 1 on
    ''' the sender. lista_autocomplete_KeyUp uses that Tag to know which box to fill. The list used
    ''' is the last ListBox in the parent tree whose name contains "lbx". If there is none, a new
    ''' ListBox that is not on the form takes the calls instead.
    ''' </summary>
    Public Sub tb_TextChanged(sender As Object, e As EventArgs)
        Dim eltextbox As TextBox = sender
        Dim elListbox As ListBox
        If IsNothing(todosEmpleados) Then
            MsgBox("Empleados no cargados. intentalo mas tarde")
        Else
            'ocultar lbx de los otros textbox activos
            For Each tbx_activo As Control In ObtenerControles(Of TextBox)(eltextbox.Parent)
                tbx_activo.Tag = 0

            Next
            eltextbox.Tag = 1
            elListbox = New ListBox()
            For Each cntlListbox As Control In ObtenerControles(Of ListBox)(eltextbox.Parent)
                If cntlListbox.Name.Contains("lbx") Then elListbox = cntlListbox
            Next
            ' Filtering starts only at two or more characters. Empty or one-character text changes
            ' nothing.
            If sender.Text.ToString().Count > 1 Then

                Dim palabras() As String = eltextbox.Text.ToLower().Split(" "c)
                elListbox.Items.Clear()
                Dim resultados() As String = todosEmpleados.ToArray()
                For Each palabra As String In palabras
                    If palabra <> "" Then
                        ' Each non-empty word narrows the result, so an entry must contain every
                        ' word, ignoring case and accents. For example, "ana gar" keeps "(42)
                        ' GARCÍA, ANA" because "ana" and "gar" both appear in "(42) garcia, ana".
                        resultados = resultados.Where(Function(s) RemoveDiacritics(s.ToLower()).Contains(Empleado.RemoveDiacritics(palabra))).Select(Function(s) s).Distinct().ToArray()
                    End If
                Next
                ' With exactly one match, the entry is selected and written into the box through
                ' elegirEmpleado, which also locks the box and clears the list.
                If resultados.Count = 1 Then
                    elListbox.Items.AddRange(resultados)
                    elListbox.SetSelected(0, 1)
                    elegirEmpleado(elListbox, eltextbox)
                    elListbox.Hide()
                ElseIf resultados.Count = 0 Then
                    ' With no match, the last typed character is removed. That assignment raises
                    ' TextChanged again, so the filter runs again on the shorter text while this
                    ' handler is attached. The caret is then moved back to the end.
                    eltextbox.Text = eltextbox.Text.Remove(eltextbox.Text.Length - 1)
                    eltextbox.Select(eltextbox.Text.Length, 0)
                Else
                    elListbox.Items.AddRange(resultados)
                    elListbox.Show()
                    elListbox.BringToFront()
                End If
                ' Leaves room for one row more than the items. For example, 3 matches with
                ' ItemHeight 13 give a height of 52.
                elListbox.Height = elListbox.ItemHeight * (elListbox.Items.Count + 1)
            ElseIf sender.Text.ToString().Count = 0 Then

            End If

        End If
    End Sub
    ''' <summary>
    ''' Acts only when an item is selected. The handler is detached while the text is written, so
    ''' the assignment does not start filtering again and reopen the list. ReadOnly keeps the choice
    ''' until input_Click unlocks the box.
    ''' </summary>
    Public Sub elegirEmpleado(lbx As ListBox, tb As TextBox)
        If lbx.SelectedIndex >= 0 Then
            Dim id_empleado As String = lbx.SelectedItem.ToString()

            RemoveHandler tb.TextChanged, AddressOf tb_TextChanged
            tb.Text = id_empleado
            tb.ReadOnly = True
            tb.BackColor = Color.White
            AddHandler tb.TextChanged, AddressOf tb_TextChanged
            lbx.Items.Clear()
            lbx.Hide()
        End If
    End Sub

    ''' <summary>
    ''' FormD splits accented letters into a base letter plus combining marks, and dropping the
    ''' NonSpacingMark characters keeps only the base. For example, "García" becomes "Garcia" and
    ''' "ñ" becomes "n".
    ''' </summary>
    Public Shared Function RemoveDiacritics(ByVal s As String) As String
        Dim normalizedString As String

        normalizedString = s.Normalize(System.Text.NormalizationForm.FormD)
        Dim stringBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()

        For i As Integer = 0 To normalizedString.Length - 1
            Dim c As Char = normalizedString.Chars(i)
            If System.Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> System.Globalization.UnicodeCategory.NonSpacingMark Then
                stringBuilder.Append(c)
            End If
        Next
        Return stringBuilder.ToString()
    End Function
    Public Sub lista_autocomplete_KeyUp(sender As Object, e As KeyEventArgs)
        Dim lista_ultimas_firmas As ListBox = sender
        Dim tbx_empleado As New TextBox()
        ' Picks the box marked with Tag 1 by tb_TextChanged. If no box is marked, a new TextBox
        ' that is not on any form receives the text.
        For Each tbx As Control In ObtenerControles(Of TextBox)(lista_ultimas_firmas.Parent)
            If tbx.Tag = 1 Then tbx_empleado = tbx
        Next
        If e.KeyCode = Keys.Enter Then
            ' When nothing is selected, Enter takes the first suggestion.
            If lista_ultimas_firmas.SelectedItem = Nothing Then lista_ultimas_firmas.SelectedIndex = 0
            ' This assignment still passes through tb_TextChanged if the handler is attached. Then
            ' elegirEmpleado writes the same value again with the handler detached.
            tbx_empleado.Text = lista_ultimas_firmas.SelectedItem.ToString()
            lista_ultimas_firmas.Hide()
            elegirEmpleado(lista_ultimas_firmas, tbx_empleado)
        End If
    End Sub

    ''' <summary>
    ''' Unlocks a box that elegirEmpleado made read-only and selects all its text, so the next
    ''' typing replaces the chosen employee.
    ''' </summary>
    Public Sub input_Click(sender As Object, e As EventArgs)
        sender.ReadOnly = False
        seleccionarContenido(sender)
    End Sub
    ''' <summary>
    ''' The argument is late-bound, so any control with Text, SelectionStart and SelectionLength
    ''' works. Empty or Nothing text is left as it is.
    ''' </summary>
    Public Sub seleccionarContenido(e)
        'Seleccionar la barra
        If String.IsNullOrEmpty(e.Text) = False Then
            e.SelectionStart = 0
            e.SelectionLength = e.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Depth-first walk that returns all matching descendants but not the container itself, with
    ''' each control listed before its children. Callers that keep the last match therefore get the
    ''' deepest, latest one.
    ''' </summary>
    Public Function ObtenerControles(Of T As Control)(ByVal contenedor As Control) As List(Of T)
        Dim lista As New List(Of T)()
        For Each ctl As Control In contenedor.Controls
            If TypeOf ctl Is T Then
                lista.Add(CType(ctl, T))
            End If
            lista.AddRange(ObtenerControles(Of T)(ctl))
        Next
        Return lista
    End Function
End Class
End Namespace
