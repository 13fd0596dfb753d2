' Runs a Windows Forms editor for a document folder structure. On load it fetches lookup tables on
' a background thread and binds them to combo boxes once the worker completes. The model and
' client buttons set modelo and id_cliente, and each click rebuilds TreeView1 from the matching
' structure type. The user edits that tree with buttons, a toggle-gated add mode and
' drag-and-drop, then saves it depth-first under id_cabecera. A separate path imports a range into
' DataGridView1 and multiplies one structure branch across its rows into TreeView2 and
' DataGridView2.
Namespace GestorDocumental
Partial Public Class Gest_Docum
    Inherits System.Windows.Forms.Form

    Public dc_dni As Integer = 0
    Public dc_rm As Integer = 0
    Public dc_epis As Integer = 0
    Public dc_cv As Integer = 0
    Public dc_curso_1 As Integer = 0
    Public dc_curso_2 As Integer = 0
    Public dc_curso_3 As Integer = 0
    Public dc_curso_4 As Integer = 0
    Public dc_curso_5 As Integer = 0
    Public dc_curso_6 As Integer = 0
    Public dc_curso_7 As Integer = 0
    Public dc_curso_8 As Integer = 0
    Public dc_curso_9 As Integer = 0


    Public dataSetArbol As New DataSet
    ''' <summary>
    ''' Holds the structure rows for the current modelo and id_cliente, loaded by CrearNodosPadre,
    ''' and filtered again at each level by llenar_resultados_hijosCabeceraSeleccionada1, so it must
    ''' be loaded before that recursion runs.
    ''' </summary>
    Private EstructuraTipo As New DataTable
    Private EstructuraSeleccionada As New DataTable
    Private todosVehiculos As New DataTable
    Private todosEmpleados As New DataTable 'delegaciones/asuntos
    Private todosEmpleadosCompleto As New DataTable 'todo
    Private todosAsuntos As New DataTable
    Private todosDelegaciones As New DataTable
    Private TodosCabecera As New DataTable

    ''' <summary>
    ''' el_empleado and el_vehiculo act as a pair of flags set by seleccionar_elementos, and at most
    ''' one of them is 1 at a time; they choose which table Cargar_combo_elementos binds.
    ''' </summary>
    Private el_empleado As Integer = 0
    Private el_vehiculo As Integer = 0
    ''' <summary>
    ''' Add-node mode flag, toggled between 0 and 1 by Button43; añadir_nodo_boton does nothing
    ''' unless it is 1.
    ''' </summary>
    Private anadir_nodo_boton As Integer = 0
    Private nombre_nuevonodo As New TreeNode
    Dim Progressbr As New ProgressBar

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Gest_Docum_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        ' RunWorkerAsync returns at once, so the lookup tables are still empty when the next lines
        ' run; only RunWorkerCompleted may rely on them being filled.
        BackgroundWorker1.RunWorkerAsync()
        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)

        TextBox9.Text = consultas_cursor_final.GetEmpleadosPorId(_auth_id)
        TextBox10.Text = _auth_id

        ' Every button in TableLayoutPanel11 gets añadir_nodo_boton in addition to any handler it
        ' already has; that handler returns immediately unless add mode is on.
        For i = Me.TableLayoutPanel11.Controls.Count - 1 To 0 Step -1
            Dim c = Me.TableLayoutPanel11.Controls(i)
            If TypeOf (c) Is Button Then
                AddHandler c.Click, AddressOf Me.añadir_nodo_boton
            End If
        Next

    End Sub

    '##########################################################################################################################################
    'BackgroundWorker1
    '##########################################################################################################################################
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' Runs on the worker thread, so it only assigns DataTable fields and touches no control;
        ' an exception thrown here arrives as e.Error in RunWorkerCompleted.
        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)

        todosEmpleados = consultas_cursor_final.GetEmpleados
        todosEmpleadosCompleto = consultas_cursor_final.GetEmpleadosCompleto
        todosAsuntos = consultas_cursor_final.GetAsuntos()
        todosDelegaciones = consultas_cursor_final.GetDelegaciones()
        todosVehiculos = consultas_cursor_final.GetVehiculos()
        TodosCabecera = consultas_cursor_final.GetCabeceras()

    End Sub

    'Para cargar los datos para el combobox
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' On failure none of the combo boxes are bound and the error text is shown.
        If e.Error IsNot Nothing Then
            MsgBox("Error al realizar el proceso debido a: " & e.Error.Message)
            Exit Sub
        End If

        ' Setting DataSource moves the selected index, so the handler is detached to keep
        ' ComboBox8_SelectedIndexChanged from firing mid-binding, and it is reattached only after
        ' ValueMember is set.
        RemoveHandler ComboBox8.SelectedIndexChanged, AddressOf Me.ComboBox8_SelectedIndexChanged

        ComboBox8.DataSource = TodosCabecera
        ComboBox8.DisplayMember = "nombre"
        ComboBox8.ValueMember = "codigo"

        AddHandler ComboBox8.SelectedIndexChanged, AddressOf Me.ComboBox8_SelectedIndexChanged

        ComboBox4.DataSource = todosAsuntos
        ComboBox4.DisplayMember = "nombre"
        ComboBox4.ValueMember = "codigo"

        ComboBox3.DataSource = todosDelegaciones
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"

        ' Both flags start at 0, so at load time this binds nothing; the element combos fill only
        ' after an element button has been chosen.
        Cargar_combo_elementos()

    End Sub


    ''' <summary>
    ''' Both combos are bound to the same DataTable on the same form, so they share one currency
    ''' manager: picking a name in ComboBox12 moves ComboBox13 to that row's codigo, and the reverse
    ''' also holds.
    ''' </summary>
    Private Sub Cargar_combo_elementos()

        If el_empleado = 1 Then
            ComboBox12.DataSource = todosEmpleadosCompleto
            ComboBox12.DisplayMember = "nombre"
            ComboBox12.ValueMember = "codigo"

            ComboBox13.DataSource = todosEmpleadosCompleto
            ComboBox13.DisplayMember = "codigo"
            ComboBox13.ValueMember = "codigo"
        End If
        If el_vehiculo = 1 Then
            ComboBox12.DataSource = todosVehiculos
            ComboBox12.DisplayMember = "nombre"
            ComboBox12.ValueMember = "codigo"

            ComboBox13.DataSource = todosVehiculos
            ComboBox13.DisplayMember = "codigo"
            ComboBox13.ValueMember = "codigo"
        End If

    End Sub

    ''' <summary>
    ''' Clears TreeView1 and rebuilds it. Roots are rows whose id_padre and id_tipo_fichero are both
    ''' null, and each root's descendants are added by the recursive fill.
    ''' </summary>
    Private Sub CrearNodosPadre()

        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)
        TreeView1.Nodes.Clear()
        Dim ResultadoNodo As TreeNode

        'Llenar vista del arbol
        If Not modelo = Nothing And Not id_cliente = Nothing Then
            EstructuraTipo = consultas_cursor_final.GetEstructuraTipo(modelo, id_cliente)

            For Each fila_1 In EstructuraTipo.Rows
                If IsDBNull(fila_1("id_padre")) And IsDBNull(fila_1("id_tipo_fichero")) Then
                    ' The returned node becomes the parent passed to the recursion, keyed by this
                    ' row's id_modelo_estructura.
                    ResultadoNodo = CrearNodosEnResultado(fila_1("nombre"), 1, Nothing, TreeView1)
                    llenar_resultados_hijosCabeceraSeleccionada1(fila_1("id_modelo_estructura"), ResultadoNodo)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds depth-first: it filters EstructuraTipo to rows whose id_padre equals the given id, adds
    ''' a node for each one under nodo_padre, then recurses with that row's id_modelo_estructura.
    ''' For example, root 5, child 7 with parent 5 and row 9 with parent 7 give 5 &gt; 7 &gt; 9. The
    ''' recursion ends at rows with no children, so it relies on the id_padre links forming a tree.
    ''' </summary>
    Public Sub llenar_resultados_hijosCabeceraSeleccionada1(ByVal id_padre As Integer, ByVal nodo_padre As TreeNode)

        Dim ResultadoNodo As TreeNode
        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)
        Dim dt_seleccionar As DataTable = consultas_cursor_final.seleccionarDentroTabla("id_padre = " & id_padre, EstructuraTipo)

        For Each fila_2 In dt_seleccionar.Rows
            If fila_2("id_padre") = id_padre Then
                ResultadoNodo = CrearNodosEnResultado(fila_2("nombre"), 0, nodo_padre, TreeView1)
                llenar_resultados_hijosCabeceraSeleccionada1(fila_2("id_modelo_estructura"), ResultadoNodo)
            End If
        Next

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If IsNothing(TreeView1.SelectedNode) Then
            Exit Sub
        End If
        ' Adds a fixed placeholder child under the selected node. Unlike add mode, this path runs
        ' no duplicate check.
        Dim nodo_nuevo_directo As New TreeNode
        nodo_nuevo_directo.Text = "nuevo_nodo"
        TreeView1.SelectedNode.Nodes.Add(nodo_nuevo_directo)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If IsNothing(TreeView1.SelectedNode) Then
            Exit Sub
        End If
        ' Removing a node always removes its whole subtree, whatever its depth.
        TreeView1.Nodes.Remove(TreeView1.SelectedNode)
    End Sub

    '##########################################################################################################################################
    ' Arrastrar y soltar nodos en TreeView1
    '##########################################################################################################################################
    Public Sub TreeView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeView1.ItemDrag
        ' The TreeNode itself is the drag data, which is why the other handlers test for that type
        ' name; Move is the only effect offered.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Public Sub TreeView1_DragEnter(sender As Object, e As DragEventArgs) Handles TreeView1.DragEnter
        ' Any other drag, such as files, gets None, so DragDrop is never raised for it.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Public Sub TreeView1_DragOver(sender As Object, e As DragEventArgs) Handles TreeView1.DragOver
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Exit Sub
        End If
        Dim arbol As TreeView = CType(sender, TreeView)
        ' e.X and e.Y are screen coordinates, so they are converted before hit-testing the tree.
        Dim punto As Point = arbol.PointToClient(New Point(e.X, e.Y))
        Dim nodo_destino As TreeNode = arbol.GetNodeAt(punto)
        ' Only recompute when the hovered node changes, or when it is the dragged node itself, which
        ' may already be selected as the drag starts. Walking up from the target refuses a drop
        ' onto the dragged node itself or any of its descendants.
        If Not (arbol.SelectedNode Is nodo_destino) OrElse nodo_destino Is e.Data.GetData("System.Windows.Forms.TreeNode") Then
            ' The selected node doubles as the visible drop highlight, and DragDrop later reads
            ' SelectedNode as its target rather than hit-testing again.
            arbol.SelectedNode = nodo_destino
            Dim nodo_arrastrado As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            Do Until nodo_destino Is Nothing
                If nodo_destino Is nodo_arrastrado Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
                nodo_destino = nodo_destino.Parent
            Loop
            ' With A > B > C and B being dragged, hovering C walks C, then B, and hits the dragged
            ' node, giving None; hovering A walks A, then Nothing, giving Move.
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' The target is the node selected during DragOver; over empty space GetNodeAt returned
    ''' Nothing, so the dragged node becomes a root.
    ''' </summary>
    Public Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Exit Sub
        End If
        Dim arbol As TreeView = CType(sender, TreeView)
        Dim nodo_arrastrado As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
        Dim nodo_destino As TreeNode = arbol.SelectedNode
        ' The node must be detached from its old parent first, because adding a node that still
        ' belongs to a tree throws an ArgumentException.
        nodo_arrastrado.Remove()
        If nodo_destino Is Nothing Then
            arbol.Nodes.Add(nodo_arrastrado)
        Else
            nodo_destino.Nodes.Add(nodo_arrastrado)
        End If
        nodo_arrastrado.EnsureVisible()
        arbol.SelectedNode = nodo_arrastrado
    End Sub

    '##########################################################################################################################################
    ' Seleccionar ID_Cliente
    '##########################################################################################################################################
    Private Sub ButtonModelo_Click(sender As Button, e As EventArgs) Handles Button30.Click, Button19.Click, Button18.Click, Button17.Click, Button16.Click, Button15.Click, Button1.Click
        ' Resets every button in the sender's container and then highlights the sender, so only
        ' one model appears chosen. The sender's Tag becomes modelo, and the rebuild discards any
        ' unsaved edits in TreeView1.
        For Each control As Control In sender.Parent.Controls
            If TypeOf (control) Is Button Then
                Dim boton As Button
                boton = DirectCast(control, Button)
                boton.BackColor = SystemColors.Control
            End If
        Next
        sender.BackColor = Color.PaleGreen
        modelo = sender.Tag
        CrearNodosPadre()
    End Sub

    Private Sub ButtonCliente_Click(sender As Button, e As EventArgs) Handles Button29.Click, Button28.Click, Button27.Click, Button26.Click, Button20.Click, Button21.Click, Button22.Click, Button23.Click, Button24.Click, Button25.Click
        For Each control As Control In sender.Parent.Controls
            If TypeOf (control) Is Button Then
                Dim boton As Button
                boton = DirectCast(control, Button)
                boton.BackColor = SystemColors.Control
            End If
        Next
        sender.BackColor = Color.PaleGreen
        ' id_cliente is also passed to every Consultas_Select_GD created after this point, not
        ' only to the tree query.
        id_cliente = sender.Tag
        CrearNodosPadre()
    End Sub

    '##########################################################################################################################################
    ' Seleccionar elementos
    '##########################################################################################################################################

    Private Sub seleccionar_elementos(sender As Button, e As EventArgs) Handles Button58.Click, Button59.Click, Button60.Click
        ' Highlights the sender and resets every other button in TableLayoutPanel11 whose Text
        ' differs from the sender's.
        For i = Me.TableLayoutPanel11.Controls.Count - 1 To 0 Step -1
            Dim c = Me.TableLayoutPanel11.Controls(i)
            If TypeOf (c) Is Button Then
                If c.Text = sender.Text Then
                    sender.BackColor = Color.PaleGreen
                Else
                    c.BackColor = SystemColors.Control
                End If
            End If
        Next


        ' The match is exact, accents included. Any other text leaves both flags unchanged, so
        ' Cargar_combo_elementos rebinds the previous choice.
        Select Case sender.Text
            Case "Empleados"
                el_empleado = 1
                el_vehiculo = 0
            Case "Vehículos"
                el_vehiculo = 1
                el_empleado = 0
        End Select

        Cargar_combo_elementos()
    End Sub


    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        ' Two-state toggle: Button43 stays green while add mode is on.
        If anadir_nodo_boton = 0 Then
            anadir_nodo_boton = 1
            Button43.BackColor = Color.PaleGreen
        Else
            If anadir_nodo_boton = 1 Then
                anadir_nodo_boton = 0
                Button43.BackColor = SystemColors.Control
            End If
        End If


    End Sub

    ''' <summary>
    ''' The clicked button's Text becomes both the node text and the key passed to GetTagNodo. The
    ''' duplicate check covers the whole tree, not just the selected node's children, so a name that
    ''' already exists under any root blocks the add.
    ''' </summary>
    Private Sub añadir_nodo_boton(sender As Button, e As EventArgs)

        If anadir_nodo_boton = 1 Then
            If IsNothing(TreeView1.SelectedNode) Then
                Exit Sub
            End If
            ' existe_nodo is a field that persists between clicks and is only ever set to 1 during
            ' the scan, so it has to be reset before every check.
            existe_nodo = 0
            Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)
            Dim nuevonodo As New TreeNode
            nuevonodo.Text = sender.Text
            Dim tagnodo As Integer = consultas_cursor_final.GetTagNodo(nuevonodo.Text)
            ' The same type id goes into both Name and Tag. Saving looks the type up again from
            ' Text.
            nuevonodo.Name = tagnodo
            nuevonodo.Tag = tagnodo

            'para que no duplique nodos
            For Each nodo_detree As TreeNode In TreeView1.Nodes
                If nodo_detree.Text = nuevonodo.Text Then
                    existe_nodo = 1
                End If
                ' The loop tests each root itself, and the recursive call tests all of that root's
                ' descendants.
                Call recorrer_nodos_ver_si_existe(nodo_detree, nuevonodo.Text)
            Next

            If existe_nodo = 1 Then
                MsgBox("Existe nodo")
                Exit Sub
            End If

            TreeView1.SelectedNode.Nodes.Add(nuevonodo)
        End If

    End Sub

    ''' <summary>
    ''' Visits every descendant of nodo and sets existe_nodo on a text match. Because the Try wraps
    ''' the loop, an exception shows its full text and ends the scan of that level.
    ''' </summary>
    Private Sub recorrer_nodos_ver_si_existe(ByVal nodo As TreeNode, ByVal nuevonodo As String)
        Try
            For Each hijo As TreeNode In nodo.Nodes
                If hijo.Text = nuevonodo Then
                    existe_nodo = 1
                End If
                Call recorrer_nodos_ver_si_existe(hijo, nuevonodo)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves TreeView1 under id_cabecera. The existing structure is deleted first, then each root
    ''' is inserted with parent -1, and the id returned by each insert becomes the parent id for
    ''' that node's children, so parents are always inserted before their children.
    ''' </summary>
    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click

        Dim nodos As TreeNodeCollection
        Dim nodo As TreeNode
        nodos = TreeView1.Nodes

        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)

        consultas_cursor_final.EliminarEstructuraCabecera(id_cabecera)

        Dim nombre_padre As String
        Dim tag_nodo As Integer
        Dim id_padre As Integer
        For Each nodo In nodos

            nombre_padre = nodo.Text
            ' A root whose lookup result is not numeric is stored with type -1.
            tag_nodo = IIf(IsNumeric(consultas_cursor_final.GetTagNodo(nodo.Text)), consultas_cursor_final.GetTagNodo(nodo.Text), -1)
            id_padre = consultas_cursor_final.InsertEstructuraCabecera(id_cabecera, tag_nodo, -1, nombre_padre)
            recorrer_nodos(nodo, id_padre)

        Next

    End Sub

    ''' <summary>
    ''' Inserts each child under id_padre, then recurses with the newly generated id. A child whose
    ''' text resolves to a numeric tag is stored as nombre_ultimo_nodo, "_" and the text, so "X" and
    ''' "DNI" give "X_DNI". Other children keep their text and get type -1. Because the Try wraps
    ''' the loop, an error skips the remaining siblings at that level.
    ''' </summary>
    Private Sub recorrer_nodos(ByVal nodo As TreeNode, ByVal id_padre As Integer)
        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)
        Try
            Dim nombre_hijo As String
            Dim tag_nodo As Integer
            Dim id_padre_gen As Integer
            For Each hijo As TreeNode In nodo.Nodes
                nombre_hijo = hijo.Text
                If IsNumeric(consultas_cursor_final.GetTagNodo(hijo.Text)) Then
                    tag_nodo = consultas_cursor_final.GetTagNodo(hijo.Text)
                    nombre_hijo = nombre_ultimo_nodo & "_" & hijo.Text
                Else
                    tag_nodo = -1
                End If
                id_padre_gen = consultas_cursor_final.InsertEstructuraCabecera(id_cabecera, tag_nodo, id_padre, nombre_hijo)
                recorrer_nodos(hijo, id_padre_gen)

            Next


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    '##########################################################################################################################################
    'DataGridView1: Importar el rango del archivo excel
    '##########################################################################################################################################

    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)
        consultas_cursor_final.ImportaRango(DataGridView1)
        ' With the new-row placeholder turned off, Rows.Count counts only imported rows.
        ' llenar_resultados relies on this both for its per-row loop and for total_item.
        DataGridView1.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Builds TreeView2 and DataGridView2 from the saved structure of id_cabecera. Each root not
    ''' named elemento yields one root, passing -1 and "#" down. The root named elemento is repeated
    ''' once per DataGridView1 row, using cells(1) as its text and passing cells(0) and cells(1)
    ''' down.
    ''' </summary>
    Private Sub llenar_resultados(ByVal id_cabecera As Integer, ByVal elemento As String)

        Dim consultas_cursor_final As New Consultas_Select_GD(asunto, _auth_id, id_cliente)
        EstructuraSeleccionada = consultas_cursor_final.GetEstructuraSeleccionada(id_cabecera)

        ' por cada campo multiplicarlo por todas las filas del datagridview
        total_item = EstructuraSeleccionada.Rows.Count * DataGridView1.Rows.Count

        mostrar_Progressbar()

        DataGridView2.Rows.Clear()

        Dim ResultadoNodo As TreeNode
        For Each fila In EstructuraSeleccionada.Rows

            If IsDBNull(fila("id_padre")) And IsDBNull(fila("id_tipo_fichero")) And fila("nombre") <> elemento Then
                ResultadoNodo = CrearNodosEnResultado(fila("nombre"), 1, Nothing, TreeView2)
                DataGridView2.Rows.Add(fila("nombre"), "", "")
                avance_Progressbar()
                llenar_resultados_hijos(fila("id_cabecera_estructura"), elemento, -1, "#", ResultadoNodo)
            ElseIf IsDBNull(fila("id_padre")) And IsDBNull(fila("id_tipo_fichero")) And fila("nombre") = elemento Then
                For Each fila_detreeview In DataGridView1.Rows
                    ResultadoNodo = CrearNodosEnResultado(fila_detreeview.cells(1).value, 1, Nothing, TreeView2)
                    DataGridView2.Rows.Add(fila_detreeview.cells(1).value, "", "")
                    ' Set before the children of each grid row are filled, so it holds the current
                    ' row's root text; recorrer_nodos also reads it when naming saved children.
                    nombre_ultimo_nodo = ResultadoNodo.Text
                    avance_Progressbar()
                    llenar_resultados_hijos(fila("id_cabecera_estructura"), elemento, fila_detreeview.cells(0).value, fila_detreeview.cells(1).value, ResultadoNodo)

                Next
            End If


        Next
        ' Runs once, after all structure rows have been processed.
        cerrar_progressbar()
    End Sub

End Class
End Namespace
