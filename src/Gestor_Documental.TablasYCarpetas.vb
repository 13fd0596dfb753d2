Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.DirectoryServices
Imports System.IO


Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stores an edit as a new version of a row: the current row is soft-deleted and a new one is
    ''' inserted with INSERT … SELECT from the old row. Columns the edit does not change are written
    ''' as bare column names in the SELECT, so they copy the old value. Columns that change are
    ''' written as literals. Returns the new id on success; otherwise it returns the id passed in.
    ''' </summary>
    Public Function update_insert_select_tabla(dt As DataTable, tabla As String, campo_id As String, id As Integer) As Integer
        Dim hay_modificacion As Boolean = False
        'Obtener el elemento viejo
        Dim dt_final As DataTable = consulta_datatable("SELECT * FROM " & tabla & " WHERE f_eliminar IS NULL AND " & campo_id & " = " & id)

        'Obtener elemento_nuevo
        Dim elemento_nuevo As New Hashtable
        For Each column As DataColumn In dt.Columns
            ' Only the first row of dt is read, and every value is turned into a string.
            elemento_nuevo.Add(column.ColumnName, dt.Rows(0)(column).ToString)
        Next

        'Obtiene los nombres de las columnas junto a su tipo
        Dim dt_columnas As DataTable = consulta_datatable("SELECT COLUMN_NAME, DATA_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='intranet' and TABLE_NAME = '" & tabla & "'")
        ' Maps column name to data type for the table in schema 'intranet'. This drives the
        ' literal formatting further down.
        Dim elemento_tipos As New Hashtable
        For Each row_D As DataRow In dt_columnas.Rows
            elemento_tipos.Add(row_D("COLUMN_NAME"), row_D("DATA_TYPE"))
        Next

        Dim hsh_sql_columnas As String = ""
        Dim hsh_sql_valores As String = ""
        ' The columns come from the existing row's table. A column absent from dt leaves valor_col
        ' empty, so the old value is copied.
        For Each column As DataColumn In dt_final.Columns
            Dim tipo_col As String = ""
            For Each area As DictionaryEntry In elemento_tipos
                If area.Key = column.ColumnName Then
                    tipo_col = area.Value
                End If
            Next

            Dim valor_col As String = ""

            Dim insertar_valor_columna As Boolean = False

            ' The id and the deletion columns are left out of both lists, so this statement never
            ' sets them on the new row.
            If column.ColumnName = campo_id Or column.ColumnName = "f_eliminar" Or column.ColumnName = "e_eliminar" Then 'La columna no se inserta desde aqui
                GoTo Siguiente
            End If


            ' The creation stamp is always replaced by the current time and user. So any table
            ' with f_crear or e_crear always counts as modified.
            If column.ColumnName = "f_crear" Then
                valor_col = Now.ToString("yyyy-MM-dd HH:mm:ss")
            ElseIf column.ColumnName = "e_crear" Then
                valor_col = _auth_id
            Else

                For Each propiedad As DictionaryEntry In elemento_nuevo
                    If propiedad.Key = column.ColumnName Then
                        ' A new value equal to the column's own name is emitted as that name,
                        ' which copies the old value.
                        If propiedad.Value = column.ToString Then
                            valor_col = column.ColumnName
                            insertar_valor_columna = True
                        Else
                            valor_col = propiedad.Value
                        End If
                    End If
                Next

            End If


            ' Nothing, an empty string or "-1" mean "unchanged". The column name is emitted, so a
            ' field holding "-1" keeps its stored value.
            If (IsNothing(valor_col)) Or (valor_col) = "-1" Or (valor_col = "") Then
                insertar_valor_columna = False
            Else
                ' Whitespace-only input becomes SQL Null.
                If valor_col.Trim = "" Then
                    hsh_sql_valores = "Null, " & hsh_sql_valores
                Else

                    ' Single quotes become backticks and backslashes are doubled before the value
                    ' is wrapped.
                    valor_col = valor_col.Replace("'", "`").Replace("\", "\\")

                    ' Numeric types go through valor_numerico_sql, and decimal and double first
                    ' turn commas into dots, so "3,5" becomes 3.5. Dates are re-formatted through
                    ' CDate. Any type not listed here is emitted as is.
                    Select Case tipo_col
                        Case "int"
                            valor_col = valor_numerico_sql(valor_col, column.ColumnName)
                        Case "bigint"
                            valor_col = valor_numerico_sql(valor_col, column.ColumnName)
                        Case "bit"
                            valor_col = valor_numerico_sql(valor_col, column.ColumnName)
                        Case "binary"
                            valor_col = "'" & valor_col & "'"
                        Case "longblob"
                            valor_col = "'" & valor_col & "'"
                        Case "decimal"
                            valor_col = valor_numerico_sql(valor_col.Replace(",", "."), column.ColumnName)
                        Case "double"
                            valor_col = valor_numerico_sql(valor_col.Replace(",", "."), column.ColumnName)
                        Case "enum"
                            valor_col = "'" & valor_col & "'"
                        Case "float"
                            valor_col = "'" & valor_col.Replace(",", ".") & "'"
                        Case "varchar"
                            valor_col = "'" & valor_col & "'"
                        Case "char"
                            valor_col = "'" & valor_col & "'"
                        Case "longtext"
                            valor_col = "'" & valor_col & "'"
                        Case "text"
                            valor_col = "'" & valor_col & "'"
                        Case "blob"
                            valor_col = "'" & valor_col & "'"
                        Case "timestamp"
                            valor_col = "'" & CDate(valor_col).ToString("yyyy-MM-dd HH:mm:ss") & "'"
                        Case "time"
                            valor_col = "'" & CDate(valor_col).ToString("HH:mm:ss") & "'"
                        Case "date"
                            valor_col = "'" & CDate(valor_col).ToString("yyyy-MM-dd") & "'"
                        Case "datetime" 'Para insertar en Mysql, hay que pasar fecha de 'java' a 'mysql'
                            valor_col = "'" & CDate(valor_col).ToString("yyyy-MM-dd HH:mm:ss") & "'"

                    End Select

                    ' Both lists are built by prepending, so they come out reversed but still
                    ' match position for position.
                    hsh_sql_valores = valor_col & ", " & hsh_sql_valores
                    hay_modificacion = True
                End If

                insertar_valor_columna = True
            End If

            hsh_sql_columnas = column.ColumnName & ", " & hsh_sql_columnas
            If insertar_valor_columna = False Then
                hsh_sql_valores = column.ColumnName & ", " & hsh_sql_valores
            End If
Siguiente:
        Next
        ' The trailing ", " left by prepending is cut from both lists. If nothing was modified,
        ' the table is not touched at all.
        If hay_modificacion Then
            hsh_sql_columnas = hsh_sql_columnas.Substring(0, hsh_sql_columnas.Length - 2)
            hsh_sql_valores = hsh_sql_valores.Substring(0, hsh_sql_valores.Length - 2)
            'Eliminar la antigua fila y crear una nueva
            Try
                ' The old row is marked deleted before the insert. The SELECT does not filter on
                ' f_eliminar, so it still reads that row.
                ejecutar_update("UPDATE " & tabla & " SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE " & campo_id & " = " & id)
                id = ejecutar_insert("INSERT INTO " & tabla & " (" & hsh_sql_columnas & ") SELECT " & hsh_sql_valores & " FROM " & tabla & " WHERE " & campo_id & " = " & id)
                MsgBox("Modificación realizada")
            Catch ex As Exception
                ' If the insert fails, id still holds the old value, so the deletion mark is
                ' removed from the original row.
                ejecutar_update("UPDATE " & tabla & " SET f_eliminar = Null, e_eliminar = Null WHERE " & campo_id & " = " & id)
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

        End If

        Return id
    End Function
    ''' <summary>
    ''' Returns valor when it is the column name, a Boolean text such as "True", or a finite number
    ''' in invariant format. For example, "12.5" is kept. Anything else, such as "abc" or "NaN",
    ''' returns the column name, so the stored value is copied.
    ''' </summary>
    Private Function valor_numerico_sql(valor As String, columna As String) As String
        Dim numero As Double
        Dim logico As Boolean
        If valor = columna OrElse Boolean.TryParse(valor, logico) Then
            Return valor
        End If
        If Double.TryParse(valor, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, numero) AndAlso Not Double.IsNaN(numero) AndAlso Not Double.IsInfinity(numero) Then
            Return valor
        End If
        Return columna
    End Function
    ''' <summary>
    ''' Copies the rows matching a DataTable.Select filter into an empty clone with the same
    ''' columns. No match gives an empty table with that schema.
    ''' </summary>
    Public Function seleccionarDentroTabla(selectFilter As String, dt As DataTable) As DataTable
        Dim dt_final As DataTable = dt.Clone
        Dim drcol As DataRow() = dt.Select(selectFilter)
        For Each dr In drcol
            dt_final.ImportRow(dr)
        Next
        Return dt_final
    End Function
    ''' <summary>
    ''' True only when every entry has a non-null value whose text is not empty, so an empty
    ''' Hashtable counts as complete.
    ''' </summary>
    Public Function archivo_completo_para_archivar_por_tipo_fichero(hsh As Hashtable, id_tipo_fichero As Integer) As Boolean
        Dim completo As Boolean = False
        Dim todos_con_valor As Boolean = True

        Dim id_gestordocumental_actual As Integer = consulta_string("SELECT id_gestordocumental FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & id_tipo_fichero, "id_gestordocumental")
        For Each item As DictionaryEntry In hsh
            If Not IsNothing(item.Value) AndAlso item.Value.ToString() <> "" Then

            Else
                todos_con_valor = False
            End If
        Next
        If todos_con_valor Then
            completo = True
        End If

        Return completo
    End Function
    ''' <summary>
    ''' Only id 1 has a format. It attaches the row colouring to AllowUserToAddRowsChanged, so the
    ''' colouring runs only when that property changes.
    ''' </summary>
    Sub formato_dtg(id_ As Integer, dtg As DataGridView)
        Select Case id_
            Case 1
                AddHandler dtg.AllowUserToAddRowsChanged, AddressOf dgv_solo_alternar_color_filas
        End Select
    End Sub
    ''' <summary>
    ''' Colours rows by the last digit of their index: an even digit gives LightGray. Row 12 ends in
    ''' "2" and is LightGray, while row 7 is WhiteSmoke. The comma in the digit list never matches a
    ''' single digit.
    ''' </summary>
    Sub dgv_solo_alternar_color_filas(sender As DataGridView, e As EventArgs)

        Try

            sender.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            sender.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For Each fila As DataGridViewRow In sender.Rows
                Dim indice_fila As String = fila.Index.ToString.Substring(fila.Index.ToString.Length - 1, 1)
                If "0,2,4,6,8".Contains(indice_fila) Then
                    fila.DefaultCellStyle.BackColor = Color.LightGray
                Else
                    fila.DefaultCellStyle.BackColor = Color.WhiteSmoke
                End If
            Next

        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number, vbCritical, Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the names of the files in the process's current directory. Callers must first set that
    ''' directory, as LlenarCarpetas and the folder handler do.
    ''' </summary>
    Public Sub LlenarArchivos(ByVal LstCarpetas As ListBox, ByVal LstArchivos As ListBox)

        Dim strArchivos() As String 'Array
        strArchivos = System.IO.Directory.GetFiles(System.IO.Directory.GetCurrentDirectory)
        LstArchivos.Items.Clear()
        For Each strArchivo As String In strArchivos
            Dim infoArchivo As New System.IO.FileInfo(strArchivo)
            LstArchivos.Items.Add(infoArchivo.Name)
        Next



    End Sub
    ''' <summary>
    ''' A folder saved in settings overrides the drive given. A ".." entry is offered only in that
    ''' case. The folder also becomes the current directory, which LlenarArchivos relies on, and is
    ''' shown in lb_origen and txt_ruta. Errors are shown in a message box, and the list may stay
    ''' empty.
    ''' </summary>
    Public Sub LlenarCarpetas(ByVal UnidadDeDisco As String, ByVal LstCarpetas As ListBox)

        Try

            If My.Settings.ChkCarpeta Then
                UnidadDeDisco = My.Settings.StrCarpeta

            End If

            LstCarpetas.Items.Clear()
            Dim strCarpetas() As String 'También en array
            strCarpetas = System.IO.Directory.GetDirectories(UnidadDeDisco)
            LstCarpetas.Items.Clear()

            If My.Settings.ChkCarpeta Then
                LstCarpetas.Items.Add("..")
            End If

            For Each strCarpeta As String In strCarpetas

                Dim infoCarpeta As New System.IO.DirectoryInfo(strCarpeta)

                LstCarpetas.Items.Add(infoCarpeta.Name)
            Next

            System.IO.Directory.SetCurrentDirectory(UnidadDeDisco)


            Dim Strdir As String = System.IO.Directory.GetCurrentDirectory().ToString()

            If My.Settings.ChkCarpeta Then
                Strdir = My.Settings.StrCarpeta
            End If

            Dim lb_origen As New Label
            For Each control As Control In ObtenerControles(Of Label)(tlp_archivos)
                If control.Name = "lb_origen" Then
                    lb_origen = CType(control, Label)
                    lb_origen.Text = Strdir
                End If

            Next

            Dim txt_ruta As New TextBox
            For Each control As Control In ObtenerControles(Of TextBox)(tlp_archivos)
                If control.Name = "txt_ruta" Then
                    txt_ruta = CType(control, TextBox)
                    txt_ruta.Text = Strdir
                End If

            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the logical drives to the combo and restores the saved drive index when it is within
    ''' range. Otherwise it selects the first drive, then loads that drive's folders.
    ''' </summary>
    Public Sub LlenarUnidades(ByVal LstCarpetas As ListBox, ByVal cb_unidad As ComboBox)

        LstCarpetas.Visible = True

        Dim strUnidades As String()
        strUnidades = System.IO.Directory.GetLogicalDrives()

        For Each strUnidad As String In strUnidades
            cb_unidad.Items.Add(strUnidad)
        Next

        If My.Settings.ChkUnidad AndAlso My.Settings.StrUnidad < cb_unidad.Items.Count Then
            cb_unidad.SelectedIndex = My.Settings.StrUnidad

        Else
            cb_unidad.SelectedIndex = 0

        End If

        LlenarCarpetas(cb_unidad.SelectedItem, LstCarpetas)

    End Sub
    ''' <summary>
    ''' Saves the chosen drive and clears the saved folder. This way LlenarCarpetas lists the drive
    ''' itself instead of the old folder, and then the drive's files are listed.
    ''' </summary>
    Private Sub cb_unidad_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim UnidadElegida As ComboBox = CType(sender, ComboBox)

        Dim Disco As String
        Disco = UnidadElegida.SelectedItem

        Dim LstCarpetas As New ListBox
        Dim LstArchivos As New ListBox
        For Each control As Control In ObtenerControles(Of ListBox)(tlp_archivos)
            If control.Name = "LstCarpetas" Then
                LstCarpetas = CType(control, ListBox)
                Exit For
            End If

        Next

        For Each control As Control In ObtenerControles(Of ListBox)(tlp_archivos)
            If control.Name = "LstArchivos" Then
                LstArchivos = CType(control, ListBox)
                Exit For
            End If

        Next


        LstCarpetas.Items.Clear()
        LstArchivos.Items.Clear()

        My.Settings.ChkUnidad = True
        My.Settings.StrUnidad = UnidadElegida.SelectedIndex
        My.Settings.Save()
        My.Settings.Reload()

        My.Settings.ChkCarpeta = False
        My.Settings.StrCarpeta = Nothing
        My.Settings.Save()
        My.Settings.Reload()

        LlenarCarpetas(Disco, LstCarpetas) 'Se llena la cadena con el elemento elegido y se llena el formulario con el contenido
        LlenarArchivos(LstCarpetas, LstArchivos)

    End Sub
    ''' <summary>
    ''' Moves the current directory up for ".", or otherwise into the chosen subfolder. It then
    ''' refills both lists, saves the folder to settings, updates the path controls and rebuilds the
    ''' queue grid.
    ''' </summary>
    Public Sub LstCarpetas_SelectedIndexChanged(sender As Object, e As EventArgs)

        Dim LstCarpetas As ListBox = CType(sender, ListBox)

        Dim LstArchivos As New ListBox
        For Each control As Control In ObtenerControles(Of ListBox)(tlp_archivos)
            If control.Name = "LstArchivos" Then LstArchivos = CType(control, ListBox)
        Next



        Select Case LstCarpetas.SelectedItem 'Evaluando si la selección de la carpeta entra aquí o en el caso contrario

            Case ".."

                System.IO.Directory.SetCurrentDirectory("..")

            Case Else

                System.IO.Directory.SetCurrentDirectory(System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, LstCarpetas.SelectedItem))

        End Select

        Dim carpeta As String = CStr(LstCarpetas.SelectedItem) 'Para seleccionar la propiedad Text de la carpeta elegida, primero se debe de almacenar en una variable String para luego ser leida.

        Dim strCarpetas() As String 'Array para almacenar las carpetas
        strCarpetas = System.IO.Directory.GetDirectories(System.IO.Directory.GetCurrentDirectory) 'Variable strCarpetas y estableciendo sus rutas evaluando con el método GetCurrentDirectory del método System.IO.Directory
        LstCarpetas.Items.Clear()

        ' The root is resolved from the current directory, so ".." is offered everywhere except at
        ' the drive root.
        If System.IO.Directory.GetCurrentDirectory <> System.IO.Directory.GetDirectoryRoot(carpeta) Then 'La propiedad current.Directory nos devuelve un string con la ruta de la carpeta en la que estamos posicionados. La propiedad  System.IO.Directory.GetDirectoryRoot nos la Raiz de la Unidad.

            LstCarpetas.Items.Add("..")

        End If

        For Each strCarpeta As String In strCarpetas 'Va iterando para cada elemento del Array, en cada iteración asigna un nuevo elemento del Array a la variable strCarpeta y se repite tantas veces como elementos haya en el Array
            Dim infoCarpeta As New System.IO.DirectoryInfo(strCarpeta) 'Recuperando la información de cada carpeta, crear un objeto InfoCarpetas
            LstCarpetas.Items.Add(infoCarpeta.Name)
        Next


        LlenarArchivos(LstCarpetas, LstArchivos)

        My.Settings.ChkCarpeta = True
        My.Settings.StrCarpeta = System.IO.Directory.GetCurrentDirectory
        My.Settings.Save()
        My.Settings.Reload()

        Dim Strdir As String = System.IO.Directory.GetCurrentDirectory().ToString()

        Dim lb_origen As New Label

        For Each control As Control In ObtenerControles(Of Label)(tlp_archivos)
            If control.Name = "lb_origen" Then
                lb_origen = CType(control, Label)
                lb_origen.Text = Strdir
            End If

        Next

        Dim txt_ruta As New TextBox


        For Each control As Control In ObtenerControles(Of TextBox)(tlp_archivos)
            If control.Name = "txt_ruta" Then
                txt_ruta = CType(control, TextBox)
                txt_ruta.Text = Strdir
            End If
        Next

        Dim gb_dtg_multiple As New GroupBox
        For Each control As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
            If control.Name = "gb_dtg_multiple" Then
                gb_dtg_multiple = CType(control, GroupBox)
            End If
        Next
        Dim tlp_multiples As New TableLayoutPanel
        For Each control As Control In ObtenerControles(Of TableLayoutPanel)(gb_dtg_multiple)
            If control.Name = "tlp_multiples" Then
                tlp_multiples = CType(control, TableLayoutPanel)
            End If
        Next
        ' The old grid at column 0, row 1 is removed before the new one is placed there across
        ' both columns.
        If Not IsNothing(tlp_multiples.GetControlFromPosition(0, 1)) Then
            tlp_multiples.Controls.Remove(tlp_multiples.GetControlFromPosition(0, 1))
        End If

        Dim dtg_multiple As DataGridView = llenar_dtg_multiple(1)
        tlp_multiples.Controls.Add(dtg_multiple, 0, 1)
        tlp_multiples.SetColumnSpan(dtg_multiple, 2)

    End Sub
    ''' <summary>
    ''' Filters the folder list as the user types. Keys build up in cadena_busqueda, and e.Handled
    ''' stops the ListBox's own key search. Escape clears the filter and lists every folder.
    ''' Contains is case-sensitive, so typing "do" shows "docs" but not "Docs".
    ''' </summary>
    Public Sub Lst_KeyPress(sender As Object, e As KeyPressEventArgs)

        Dim strCarpetas() As String = System.IO.Directory.GetDirectories(System.IO.Directory.GetCurrentDirectory) 'Para verificar los caracteres de la Carpeta o Archivo que se está buscando

        Dim Lst As ListBox = CType(sender, ListBox) 'Convirtiendo el parámetro sender a tipo ListBox
        Lst.Items.Clear() 'Cada vez que se presione una tecla, se va a borrar su contenido para volver a buscar

        If e.KeyChar = Chr(Keys.Escape) Then 'Si se presiona ESC
            cadena_busqueda = String.Empty

            Lst.Items.Add("..")

            For Each strCarpeta As String In strCarpetas
                Dim infoCarpeta As New System.IO.DirectoryInfo(strCarpeta)
                Lst.Items.Add(infoCarpeta.Name)
            Next

        Else

            e.Handled = True

            If cadena_busqueda.Length = 0 Then 'Se agrega cadena_busqueda acumulando cada tecla presionada en una cadena concatenada
                cadena_busqueda = e.KeyChar
            Else
                cadena_busqueda = cadena_busqueda & e.KeyChar
            End If


            Lst.Items.Add("..")
            For Each strCarpeta As String In strCarpetas

                Dim infoCarpeta As New System.IO.DirectoryInfo(strCarpeta)
                If infoCarpeta.Name.Contains(cadena_busqueda) Then
                    Lst.Items.Add(infoCarpeta.Name)
                End If
            Next

        End If

    End Sub

End Class
End Namespace
