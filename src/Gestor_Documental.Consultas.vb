' Builds and runs the SQL behind the document manager form, and creates the controls whose values
' feed that SQL. Every database helper here opens its own Conexion, runs one statement and closes
' it before returning, so calls share no connection state and can come in any order. Combo boxes
' built by Cuadro_herramientas show rows as "(id) cod" and keep their base query in Tag.
' cb_autobusqueda narrows that query as the user types, and id_dato turns "(id) cod" text back
' into the id. Where_filtrar_ver_doc_archivados reads the buttons toggled by Activar_boton, and
' the value control beside each one, to produce a WHERE clause that starts with " WHERE " or is
' empty, so it can follow the SELECT and joins from Left_join_filtrar_ver_doc_archivados.
Imports System.IO
Imports MySqlConnector
Imports OpenPop.Pop3
Imports OpenPop.Mime
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports AxAcroPDFLib
Imports Renci.SshNet
Imports PdfSharp
Imports PdfSharp.Pdf

Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the SQL text for the principal field of an upload definition without running it;
    ''' only the -1 lookup touches the database.
    ''' </summary>
    Public Function consulta_is_principal(ByVal id_gestordocumental As Integer, ByVal id_tipo_fichero As Integer) As String
        Dim sql As String
        ' -1 makes the id come from the upload definition for the file type; consulta_string keeps
        ' the value from the last matching row with a non-null id.
        If id_gestordocumental = -1 Then id_gestordocumental = consulta_string("SELECT id_gestordocumental FROM gestorDocumental_gestion_upload WHERE id_tipo_fichero = " & id_tipo_fichero, "id_gestordocumental")
        'Buscamos el campo principal
        sql = "SELECT * FROM gestorDocumental_gestion_upload_campos WHERE is_principal = '1' AND f_eliminar IS NULL AND id_gestordocumental = " & id_gestordocumental & " LIMIT 1;"

        Return sql
    End Function

    ''' <summary>
    ''' Reads the upload definition for a file type, skipping deleted ones, into four keys. No match
    ''' gives an empty Hashtable; a second matching row makes Hashtable.Add throw because the keys
    ''' already exist.
    ''' </summary>
    Public Function consulta_id_gestordocumental(ByVal id_tipo_fichero As Integer) As Hashtable
        Dim hasthtable As New Hashtable
        Dim conexion_gd As New Conexion
        If conexion_gd.isOpen = False Then
            conexion_gd.abrirConexion()
        End If
        Dim r As MySqlDataReader = conexion_gd.consulta("SELECT u.* FROM gestorDocumental_gestion_upload AS u WHERE u.id_tipo_fichero = " & id_tipo_fichero & " AND u.f_eliminar IS NULL;")
        While r.Read
            hasthtable.Add("id_gestordocumental", r.Item("id_gestordocumental"))
            hasthtable.Add("documento", r.Item("documento"))
            hasthtable.Add("tabla_upload", r.Item("tabla_upload"))
            hasthtable.Add("id_ruta", r.Item("id_ruta"))
        End While
        r.Close()
        conexion_gd.cerrarConexion()
        Return hasthtable
    End Function

    Public Function Left_join_filtrar_ver_doc_archivados(ByVal id_gestordocumental As Integer, ByVal tabla As String) As String
        Dim sql_left_join As String = ""
        Dim sql_campos_left_join As String = ""
        Dim sql_consulta As String = ""

        Dim ii As Integer = 0
        ' Ordering by is_principal DESC puts the principal field first in the concatenated text.
        Dim dt_campos_left_join As DataTable = consulta_datatable("SELECT * FROM gestorDocumental_gestion_upload_campos WHERE is_visible_campo_requerido = '1' AND id_gestordocumental = " & id_gestordocumental & " ORDER BY is_principal DESC")
        For Each dr As Object In dt_campos_left_join.Rows
            ' ii counts every row, including those read from the main table, so join aliases stay
            ' unique but can skip numbers: a row without an origin table followed by two rows with
            ' one gives aliases a1 and a2.
            Dim campo_origen As String = ("a" & ii)
            If IsDBNull(dr("tabla_origen_campo")) Then
                ' Fields with no origin table are read straight from the main row, aliased a.
                sql_campos_left_join &= "a." & dr("cod_campo") & ", ') ', '(', "
            Else
                ' The joined table shows campo_ver_doc when it is set and otherwise falls back to
                ' its own key column campo_id_tabla.
                sql_campos_left_join &= campo_origen & "." & IIf(IsDBNull(dr("campo_ver_doc")), dr("campo_id_tabla"), dr("campo_ver_doc")) & ", ') ', '(', "

                ' The join links the lookup table's key column campo_id_tabla to the main row's
                ' cod_campo value.
                sql_left_join &= " LEFT JOIN " & dr("tabla_origen_campo") & " AS a" & ii & " ON a" & ii & "." & dr("campo_id_tabla") & "=a." & dr("cod_campo") & " "
            End If
            ii += 1
        Next

        ' Cutting the last 7 of the 13 characters in ", ') ', '(', " keeps ", ') '", so every
        ' field ends up wrapped as "(value) ". For two fields and id 15 the result reads "15<> (X)
        ' (Y) ". With no visible required fields only ") " is added, and the id reads "15<> () ".
        sql_campos_left_join = If(sql_campos_left_join = "", "') '", sql_campos_left_join.Substring(0, sql_campos_left_join.Length() - 7))
        ' The main table must be aliased a because both the field list and every join condition
        ' refer to a.
        sql_consulta = "SELECT CONCAT(a.id_upload, '<> (', " & sql_campos_left_join & " ) as resultado FROM " & tabla & " as a " & sql_left_join


        Return sql_consulta
    End Function

    ''' <summary>
    ''' Finds the group box gb_campo_requerido inside tlp_archivos and its table
    ''' tlp_gb_campo_requerido, then, for each visible required field, looks for buttons whose name
    ''' contains the field code. Only buttons with Tag 1, set by Activar_boton, add a condition,
    ''' taking the value from the control one column to their right. If either container is missing,
    ''' the new empty GroupBox or TableLayoutPanel is searched instead, no button is found and the
    ''' result is "".
    ''' </summary>
    Public Function Where_filtrar_ver_doc_archivados(ByVal id_gestordocumental As Integer) As String
        Dim gb_campos_req As New GroupBox
        Dim tlp_campos_req As New TableLayoutPanel
        For Each control_gb As Control In ObtenerControles(Of GroupBox)(tlp_archivos)
            If control_gb.Name = "gb_campo_requerido" Then
                gb_campos_req = control_gb
                Exit For
            End If
        Next

        For Each control_tlp As Control In ObtenerControles(Of TableLayoutPanel)(gb_campos_req)
            If control_tlp.Name = "tlp_gb_campo_requerido" Then
                tlp_campos_req = control_tlp
                Exit For
            End If
        Next
        Dim sql_where As String = " WHERE "
        Dim dt_campos_requeridos As DataTable = consulta_datatable("Select * FROM gestorDocumental_gestion_upload_campos WHERE is_visible_campo_requerido = '1' AND id_gestordocumental = " & id_gestordocumental)
        For Each dr As Object In dt_campos_requeridos.Rows
            Dim valores_dr As New Object
            For Each bt As Control In ObtenerControles(Of Button)(tlp_campos_req)
                ' Matching is by substring, so the button name only has to contain cod_campo
                ' somewhere.
                If bt.Name.Contains(dr("cod_campo")) Then
                    Dim row As Integer = tlp_campos_req.GetPositionFromControl(bt).Row
                    Dim col As Integer = tlp_campos_req.GetPositionFromControl(bt).Column
                    ' The value control is expected in the cell immediately to the right of its
                    ' button, on the same row.
                    valores_dr = tlp_campos_req.GetControlFromPosition(col + 1, row)
                    If bt.Tag = 1 Then
                        Dim valor As String = dato_campo_requerido(valores_dr)

                        ' An empty value or a numeric -1 adds no condition for this field.
                        If valor = "" OrElse (IsNumeric(valor) AndAlso CDbl(valor) = -1) Then

                        Else

                            ' The value is escaped and quoted, so every field is compared as text,
                            ' for example a.cod = '12'.
                            sql_where &= "a." & dr("cod_campo") & " = '" & MySqlHelper.EscapeString(valor) & "' AND "
                        End If
                    End If
                End If
            Next
        Next
        ' Dropping the last four characters removes "AND " from the trailing " AND ", so " WHERE
        ' a.x = '5' AND " becomes " WHERE a.x = '5' "; with no condition the bare " WHERE "
        ' becomes "".
        If sql_where.Contains("AND") Then
            sql_where = sql_where.Substring(0, sql_where.Length() - 4)
        Else
            sql_where = ""
        End If

        Return sql_where
    End Function

    ''' <summary>
    ''' Hashes the file's bytes, not its path, and looks for an upload with that hash; File.OpenRead
    ''' throws if the file cannot be opened. A numeric id from consulta_string means found.
    ''' </summary>
    Public Function existe_upload(ByVal ruta As String) As Boolean
        Dim existe As Boolean = False
        Dim cod_archivo As String = CreateMD5Sum(ruta)
        Dim id_upload As String = consulta_string("SELECT id_upload FROM uploads WHERE hash = '" & cod_archivo & "'", "id_upload")
        If IsNumeric(id_upload) Then
            existe = True
        End If

        Return existe
    End Function

    ''' <summary>
    ''' True only for a queue entry that is neither deleted nor managed yet; doc_gestionado checks
    ''' the opposite state of f_gestionar.
    ''' </summary>
    Public Function existe_cola(ByVal id_upload As Integer) As Boolean
        Dim existe As Boolean = False
        Dim id_cola As String = consulta_string("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE (f_eliminar IS NULL AND f_gestionar IS NULL) AND id_upload = " & id_upload, "id_colaupload")
        If IsNumeric(id_cola) Then
            existe = True
        End If
        Return existe
    End Function

    ''' <summary>
    ''' True when a queue entry for the upload has been managed and not deleted.
    ''' </summary>
    Public Function doc_gestionado(ByVal id_upload As Integer) As Boolean
        Dim existente As Boolean = False
        Dim id_colaupload As String = consulta_string("SELECT id_colaupload FROM gestorDocumental_gestion_upload_cola WHERE f_gestionar IS NOT NULL AND f_eliminar IS NULL AND id_upload = " & id_upload, "id_colaupload")
        If IsNumeric(id_colaupload) Then
            existente = True
        End If
        Return existente
    End Function

    ''' <summary>
    ''' The query must return columns named id and cod; each row becomes "(id) cod", the format
    ''' id_dato parses. Repeated pairs are kept once, in first-seen order.
    ''' </summary>
    Public Function consulta_lista_string(ByVal sql As String) As List(Of String)
        Dim lista As List(Of String) = New List(Of String)
        Dim conexion_gd As New Conexion
        Dim r As MySqlDataReader

        If conexion_gd.isOpen = False Then
            conexion_gd.abrirConexion()
        End If

        r = conexion_gd.consulta(sql)
        While r.Read
            Dim id_r As String = "(" & r.Item("id") & ") " & r.Item("cod")
            If Not lista.Contains(id_r) Then
                lista.Add(id_r)
            End If
        End While
        r.Close()

        conexion_gd.cerrarConexion()
        Return lista
    End Function

    ''' <summary>
    ''' Returns an empty table when the query yields no rows; the adapter runs on the connection
    ''' opened by Conexion, which is closed after the fill.
    ''' </summary>
    Public Function consulta_datatable(ByVal sql As String) As DataTable
        Dim conexion_gd As New Conexion
        Dim dt As New DataTable
        Dim da As MySqlDataAdapter

        If conexion_gd.isOpen = False Then
            conexion_gd.abrirConexion()
        End If
        da = New MySqlDataAdapter(sql, conexion_gd.conexion)
        dt.Clear()
        da.Fill(dt)
        conexion_gd.cerrarConexion()

        Return dt
    End Function

    ''' <summary>
    ''' Returns the value of campo from the last row where it is not null, or "" when there are no
    ''' rows or all values are null. Callers test the result with IsNumeric to decide whether a row
    ''' exists.
    ''' </summary>
    Public Function consulta_string(ByVal sql As String, ByVal campo As String) As String
        Dim devuelve As String = ""

        Dim conexion_gd As New Conexion
        Dim r As MySqlDataReader

        If conexion_gd.isOpen = False Then
            conexion_gd.abrirConexion()
        End If

        r = conexion_gd.consulta(sql)

        If Not r.HasRows Then
            r.Close()
        Else
            While r.Read()
                If Not IsDBNull(r(campo)) Then
                    devuelve = r(campo)
                End If
            End While
            r.Close()
        End If
        conexion_gd.cerrarConexion()
        Return devuelve
    End Function

    ''' <summary>
    ''' Filters a combo box as the user types: each space-separated word must appear in cod. For "ab
    ''' 12" the clause is "(cod like '%ab%')and (cod like '%12%')". Repeated spaces give an empty
    ''' word, whose '%%' matches every row.
    ''' </summary>
    Public Sub cb_autobusqueda(ByVal cb As ComboBox)
        If cb.Text = "" Then Exit Sub
        Dim p = cb.Text.Split(New Char() {" "c}).Count - 1
        Dim sentencia As String = ""
        Dim palabrareserva As String = ""

        For i = 0 To p
            Dim palabrasplit As String = MySqlHelper.EscapeString(cb.Text.Split(New Char() {" "c})(i).Trim)

            If i = 0 Then
                palabrareserva = "cod like '%" & palabrasplit & "%'"

                sentencia = "(" & palabrareserva & ")"
            Else
                palabrareserva = "cod like '%" & palabrasplit & "%'"

                sentencia &= "and (" & palabrareserva & ")"
            End If

        Next


        ' HAVING is used because cod is a column alias in the base query stored in Tag by
        ' Cuadro_herramientas, and MySQL lets HAVING, but not WHERE, refer to such an alias.
        Dim dt As DataTable = consulta_datatable(cb.Tag & " HAVING " & sentencia)
        If dt.Rows.Count > 0 Then
            cb.DataSource = dt
        Else
            ' With no match only the typed text is cleared; the previous list stays as the data
            ' source.
            cb.ResetText()
        End If

    End Sub

    ''' <summary>
    ''' Creates a control through Crear_cuadro_herramienta and, only for code 1, fills the combo box
    ''' with every row of tabla as id plus "(id) cod" text. The same SELECT is kept in Tag so
    ''' cb_autobusqueda can extend it. isenable is converted to the Integer activo, so "1" enables
    ''' the control.
    ''' </summary>
    Public Function Cuadro_herramientas(ByVal tabla As String, ByVal campo_id As String, ByVal campo_cod As String, ByVal id_cuadro_herramienta As Integer, ByVal isenable As String) As Object
        Dim dt As DataTable
        Dim cuadro_herramienta As Object = Crear_cuadro_herramienta(id_cuadro_herramienta, "obj_" & campo_cod, "", 0, isenable)

        If id_cuadro_herramienta = 1 Then
            'Convertimos el cuadro herramienta con un combobox
            Dim cb As ComboBox
            Dim sql As String = "SELECT " & campo_id & " as id, CONCAT('(', " & campo_id & ", ') ', " & campo_cod & ") as cod FROM " & tabla
            dt = consulta_datatable(sql)
            cb = cuadro_herramienta
            cargar_combobox(cb, dt, "cod", "id")
            cb.Tag = sql
        End If

        Return cuadro_herramienta
    End Function

    ''' <summary>
    ''' Maps a numeric code to a new control: 1 ComboBox, 2 TextBox, 3 DateTimePicker, 4 Label, 5
    ''' Button, 6 CheckBox, 7 ToolStrip, 8 NumericUpDown; any other code returns a plain Object.
    ''' Each control fills its cell, and only activo = 1 enables it.
    ''' </summary>
    Private Function Crear_cuadro_herramienta(ByVal id_cuadro_herramienta As Integer, ByVal nombre As String, ByVal texto As String, ByVal tag As String, ByVal activo As Integer) As Object
        Dim isEnable As Boolean = IIf(activo = 1, True, False)
        Dim objeto As New Object
        If id_cuadro_herramienta = 1 Then
            Dim cb As New ComboBox
            cb.Name = nombre
            cb.Dock = DockStyle.Fill
            cb.Margin = New Padding(1)
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
            cb.SelectedText = 0
            cb.Tag = tag
            cb.Enabled = isEnable
            objeto = cb
        ElseIf id_cuadro_herramienta = 2 Then
            Dim tb As New TextBox
            tb.Name = nombre
            tb.Text = texto
            tb.TextAlign = HorizontalAlignment.Center
            tb.Dock = DockStyle.Fill
            tb.Margin = New Padding(1)
            tb.Multiline = False
            tb.Tag = tag
            tb.Enabled = isEnable
            objeto = tb
        ElseIf id_cuadro_herramienta = 3 Then
            Dim dtp As New DateTimePicker
            dtp.Name = nombre
            dtp.Format = DateTimePickerFormat.Short
            dtp.Dock = DockStyle.Fill
            dtp.Tag = tag
            dtp.Enabled = isEnable
            objeto = dtp
        ElseIf id_cuadro_herramienta = 4 Then
            Dim lbl As New Label
            lbl.Name = nombre
            lbl.Text = texto
            lbl.Dock = DockStyle.Fill
            lbl.Margin = New Padding(1)
            lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            lbl.Tag = tag
            lbl.Enabled = isEnable
            objeto = lbl
        ElseIf id_cuadro_herramienta = 5 Then
            ' A button's Tag later holds the 0/1 on state toggled by Activar_boton and read by
            ' Where_filtrar_ver_doc_archivados.
            Dim bt As New Button
            bt.Name = nombre
            bt.Text = texto
            bt.Tag = tag
            bt.Dock = DockStyle.Fill
            bt.Margin = New Padding(1)
            bt.FlatStyle = FlatStyle.Flat
            bt.FlatAppearance.MouseOverBackColor = Color.PaleGreen
            bt.FlatAppearance.BorderSize = 1
            bt.FlatAppearance.BorderColor = Color.DarkGray
            bt.BackColor = Color.Transparent
            bt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            bt.Enabled = isEnable
            objeto = bt
        ElseIf id_cuadro_herramienta = 6 Then
            Dim ckb As New CheckBox
            ckb.Name = nombre
            ckb.Text = texto
            ckb.Dock = DockStyle.Fill
            ckb.Margin = New Padding(1)
            ckb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            ckb.Tag = tag
            ckb.Enabled = isEnable
            ckb.Checked = False
            objeto = ckb
        ElseIf id_cuadro_herramienta = 7 Then
            Dim tst As New ToolStrip
            tst.Name = nombre
            tst.Dock = DockStyle.Fill
            tst.Margin = New Padding(1)
            tst.Tag = tag
            tst.Enabled = isEnable
            objeto = tst
        ElseIf id_cuadro_herramienta = 8 Then
            ' Limited to whole numbers from 0 to 100.
            Dim nud As New NumericUpDown
            nud.Name = nombre
            nud.Dock = DockStyle.Fill
            nud.Margin = New Padding(1)
            nud.Tag = tag
            nud.Enabled = isEnable
            nud.Maximum = 100
            nud.Minimum = 0
            nud.DecimalPlaces = 0
            objeto = nud
        End If

        Return objeto
    End Function

    ''' <summary>
    ''' Walks the control tree depth first and returns every descendant of type T, each parent
    ''' before its own children; the container itself is never included.
    ''' </summary>
    Public Function ObtenerControles(Of T As Control)(ByVal contenedor As Control) As List(Of T)
        Dim controles As New List(Of T)()
        For Each c As Control In contenedor.Controls
            If TypeOf c Is T Then
                controles.Add(CType(c, T))
            End If

            ' Recursion runs for every child, matching or not, so matches nested at any depth are
            ' found.
            controles.AddRange(ObtenerControles(Of T)(c))
        Next
        Return controles
    End Function

    Public Sub cargar_combobox(ByVal cb As ComboBox, ByVal dt As DataTable, ByVal nombre As String, ByVal codigo As String)
        cb.DataSource = dt
        cb.DisplayMember = nombre
        cb.ValueMember = codigo
    End Sub

    ''' <summary>
    ''' Deletes the downloaded copy of each PDF shown in pnl_visor, then removes and disposes all of
    ''' the panel's direct children.
    ''' </summary>
    Public Sub borrar_archivo_visor()
        For Each pdf_view As Control In ObtenerControles(Of AxAcroPDF)(pnl_visor)
            Dim Adobe_Reader As AxAcroPDF = pdf_view
            If Adobe_Reader.src.Contains("C:\Gestor_Documental\Descargas\") Then
                ' Only the file name after the last backslash is kept and joined to the downloads
                ' folder.
                File.Delete("C:\Gestor_Documental\Descargas\" & Adobe_Reader.src.Split("\"c)(Adobe_Reader.src.Split("\"c).Count - 1))
            End If
        Next
        ' Controls are copied to an array first because Clear empties the collection they would
        ' otherwise be read from for disposal.
        Dim controles_visor As Control() = pnl_visor.Controls.Cast(Of Control).ToArray()
        pnl_visor.Controls.Clear()
        For Each control_visor As Control In controles_visor
            control_visor.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Creates an auto-sizing panel that fills its parent, with equal percentage columns and rows.
    ''' </summary>
    Public Function crear_tlp(ByVal col As Integer, ByVal fila As Integer, ByVal nombre As String) As TableLayoutPanel
        Dim tlp_archivo As New TableLayoutPanel
        tlp_archivo.Location = New Point(1, 1)
        tlp_archivo.Name = nombre
        tlp_archivo.ColumnCount = col
        tlp_archivo.RowCount = fila
        tlp_archivo.AutoSize = True
        tlp_archivo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        For i = 0 To tlp_archivo.ColumnCount - 1
            ' VB's / gives a Double, so with col = 4 each column gets 0.25; percentages act as
            ' relative weights, so the four columns share the width equally.
            tlp_archivo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 1 / col))
        Next
        For i = 0 To tlp_archivo.RowCount - 1
            tlp_archivo.RowStyles.Add(New RowStyle(SizeType.Percent, 1 / fila))
        Next
        tlp_archivo.Dock = DockStyle.Fill
        Return tlp_archivo

    End Function

    ''' <summary>
    ''' The last panel with a matching name wins; with no match a new, unattached panel is returned
    ''' rather than Nothing.
    ''' </summary>
    Public Function seleccionar_tlp(ByVal nombre As String, ByVal obj As Object) As TableLayoutPanel
        Dim tlp_seleccionado As New TableLayoutPanel
        For Each ct As Control In ObtenerControles(Of TableLayoutPanel)(obj)
            If ct.Name = nombre Then
                tlp_seleccionado = ct
            End If

        Next
        Return tlp_seleccionado
    End Function

    Private Function CreateMD5Sum(ByVal MiArchivo As String) As String
        Using MD5Checksum As MD5 = MD5.Create()
            Using cFile As FileStream = File.OpenRead(MiArchivo)
                ' BitConverter gives uppercase hex pairs joined by dashes; removing the dashes
                ' leaves 32 characters, the form compared against uploads.hash.
                Return BitConverter.ToString(MD5Checksum.ComputeHash(cFile)).Replace("-", String.Empty)
            End Using
        End Using
    End Function

    Public Function ejecutar_insert(ByVal sql As String) As Integer
        Dim conexion_gd As New Conexion
        Dim codigo As Integer
        Dim r As MySqlDataReader

        If conexion_gd.isOpen = False Then
            conexion_gd.abrirConexion()
        End If
        ' LAST_INSERT_ID is per connection, so it is requested in the same command that runs the
        ' insert.
        sql &= "; SELECT LAST_INSERT_ID()"
        r = conexion_gd.consulta(sql)

        ' No rows gives -1; a null id leaves codigo at its default 0.
        If Not r.HasRows Then
            r.Close()
            codigo = -1
        Else
            While r.Read()
                If Not IsDBNull(r("LAST_INSERT_ID()")) Then
                    codigo = r("LAST_INSERT_ID()")
                End If
            End While
            r.Close()
        End If

        conexion_gd.cerrarConexion()
        Return codigo
    End Function
    Public Function ejecutar_update(ByVal sql As String) As Integer
        Dim conexion_gd As New Conexion

        If conexion_gd.isOpen = False Then
            conexion_gd.abrirConexion()
        End If

        conexion_gd.manipuladorDatos(sql)
        conexion_gd.cerrarConexion()

        ' Returns 1 whatever the statement did.
        Return 1
    End Function

    ''' <summary>
    ''' Makes the clicked button the only active one among its siblings, or turns it off if it was
    ''' already active. Active means Tag 1 and a pale green back colour.
    ''' </summary>
    Private Sub Activar_boton(ByVal sender As Button, ByVal e As MouseEventArgs)
        Dim ag_bt As Button = sender
        ' The state is read before the loop because the loop also resets the clicked button's Tag
        ' to 0.
        Dim i As Integer = ag_bt.Tag
        For Each ct As Control In sender.Parent.Controls

            If TypeOf ct Is Button Then
                ag_bt = ct
                ag_bt.BackColor = System.Drawing.SystemColors.Control
                ag_bt.Tag = 0
            End If
        Next
        ' i is the state before the click: 0 switches the button on, and anything else leaves
        ' every sibling off.
        If i = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.Tag = 1
        Else
            sender.BackColor = System.Drawing.SystemColors.Control
            sender.Tag = 0
        End If
    End Sub

    ''' <summary>
    ''' Reads a filter value from its control. TextBox text goes through id_dato, so "(12) ABC"
    ''' gives "12". A ComboBox gives its SelectedValue, and a DateTimePicker gives its date as
    ''' yyyy-MM-dd. Other controls give "".
    ''' </summary>
    Public Function dato_campo_requerido(ByVal obj As Object) As String
        Dim valor As String = ""

        If TypeOf obj Is TextBox Then
            Dim tb As TextBox = obj
            valor = id_dato(tb.Text)
        ElseIf TypeOf obj Is ComboBox Then
            Dim cb As ComboBox = obj
            ' With nothing selected this is Nothing, which VB's = treats as equal to "", so
            ' Where_filtrar_ver_doc_archivados skips the field.
            valor = cb.SelectedValue
        ElseIf TypeOf obj Is DateTimePicker Then
            Dim dtp As DateTimePicker = obj
            valor = dtp.Value.ToString("yyyy-MM-dd")
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Extracts the text between the first "(" and the first ")"; text lacking either is returned
    ''' unchanged.
    ''' </summary>
    Public Function id_dato(ByVal txt As String) As String
        Dim valor As String

        Dim ag_corchete_izquierdo = "("
        Dim ag_corchete_derecho = ")"

        If Not txt.Contains(ag_corchete_izquierdo) Or Not txt.Contains(ag_corchete_derecho) Then
            valor = txt
        Else
            '+1 ya que empieza desde cero
            Dim posicion_inicial As Integer = txt.IndexOf(ag_corchete_izquierdo) + 1
            '-1 para que llegue justo antes del )
            Dim posicion_final As Integer = txt.IndexOf(ag_corchete_derecho) - 1

            ' This matches the "(id) cod" text built in Cuadro_herramientas. For "(12) ABC" the
            ' start is 0 + 1 = 1, the end is 3 - 1 = 2, and Substring(1, 2 - 1 + 1) gives "12".
            valor = txt.Substring(posicion_inicial, posicion_final - posicion_inicial + 1)
        End If
        Return valor
    End Function

End Class
End Namespace
