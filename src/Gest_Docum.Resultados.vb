' Builds two tree views of a document structure and exports one of them to disk. Selecting a
' header in ComboBox8 loads its structure rows into EstructuraSeleccionada and mirrors them in
' TreeView1. llenar_resultados_hijos later reads that same table to fill TreeView2 and
' DataGridView2, with one branch per row of DataGridView1 and each upload id as a leaf, or -1 when
' there is none. Generararchivo then walks TreeView2, creates a local folder for each branch node
' and downloads over SFTP each remote file whose name before the first dot matches a leaf. The
' progress-bar helpers scale counted steps to a 0–1000 bar.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports GestorDocumental.Consultas_Select_GD
Imports Renci.SshNet

Namespace GestorDocumental
Partial Public Class Gest_Docum
    Inherits System.Windows.Forms.Form

#Region "CREAR CABECERA Y ELEMENTOS DENTRO DE LA CABECERA"

    ''' <summary>
    ''' Recursively adds the children of structure row id_padre under nodo_padre in TreeView2, and a
    ''' matching row to DataGridView2 for each node. id_elemento = -1 means no single grid row has
    ''' been chosen yet, so file-type rows get one leaf for every row of DataGridView1. The row
    ''' named like elemento is instead expanded into one branch per grid row, and that row's id and
    ''' name are passed down.
    ''' </summary>
    Public Sub llenar_resultados_hijos(id_padre As Integer, elemento As String, id_elemento As Integer, nombre_elemento As String, nodo_padre As TreeNode)

        Dim result_cliente As New ArrayList
        Dim string_cliente As String = ""
        Dim id_fila_cliente As Integer
        Dim cont As Integer = 0

        ' Column 0 of DataGridView1 holds the ids used as id_empleado in the uploads query.
        For Each FilaCliente In Me.DataGridView1.Rows
            id_fila_cliente = FilaCliente.cells(0).value
            result_cliente.Add(id_fila_cliente)
        Next

        ' Joins the ids into an SQL-style list, for example ids 3 and 7 give "3, 7".
        For Each itm In result_cliente
            If cont = 0 Then
                string_cliente = itm
            Else
                string_cliente = string_cliente & ", " & itm
            End If
            cont = cont + 1
        Next

        Dim Consultas_Select_GD = New Consultas_Select_GD(Me.asunto, Me._auth_id, Me.id_cliente)

        ' The uploads table is queried again on every recursive call, with the same id list each
        ' time.
        Dim dt_uploads As DataTable = Consultas_Select_GD.GetLlenarResultados("empleados_uploads_dnis", "id_empleado", string_cliente)

        ' Reads from the table that the header selection cached in EstructuraSeleccionada, so a
        ' header must have been selected before this runs.
        Dim dt_estructura As DataTable = Consultas_Select_GD.seleccionarDentroTabla("id_padre = " & id_padre, Me.EstructuraSeleccionada)

        For Each Fila_estructura In dt_estructura.Rows

            If Fila_estructura("id_padre") = id_padre Then
                ' A row with a file type is a leaf slot for a document. A row without one is a
                ' folder that is walked recursively.
                If IsDBNull(Fila_estructura("id_tipo_fichero")) = False Then
                    If id_elemento = -1 Then
                        For Each FilaCliente In DataGridView1.Rows

                            Dim Row_dt_uploads As DataRow() = dt_uploads.Select("id_empleado = " & FilaCliente.cells(0).value)
                            Dim id_upload As Long

                            If Row_dt_uploads.Length = 0 Then
                                id_upload = -1
                            Else
                                ' The upload id is taken from the second column of the first
                                ' matching row. A missing upload becomes -1, and the export later
                                ' skips that leaf.
                                id_upload = CStr(Row_dt_uploads(0).ItemArray(1))
                            End If

                            DataGridView2.Rows.Add(Fila_estructura("nombre"), FilaCliente.cells(0).value, id_upload)
                            ' Two nodes are created: the structure name, then the upload id under
                            ' it. The export matches the id node's text against remote file names.
                            Dim nodo As TreeNode = CrearNodosEnResultado(Fila_estructura("nombre"), 0, nodo_padre, TreeView2)
                            nodo = CrearNodosEnResultado(id_upload, 0, nodo, TreeView2)
                            avance_Progressbar()


                        Next


                    Else
                        Dim Row_dt_uploads As DataRow() = dt_uploads.Select("id_empleado = " & id_elemento)
                        Dim id_upload As Long

                        If Row_dt_uploads.Length = 0 Then
                            id_upload = -1
                        Else
                            id_upload = CStr(Row_dt_uploads(0).ItemArray(1))
                        End If

                        DataGridView2.Rows.Add(Fila_estructura("nombre"), nombre_elemento, id_upload)
                        Dim nodo As TreeNode = CrearNodosEnResultado(Fila_estructura("nombre"), 0, nodo_padre, TreeView2)
                        nodo = CrearNodosEnResultado(id_upload, 0, nodo, TreeView2)
                        avance_Progressbar()
                    End If

                Else
                    If Fila_estructura("nombre") <> elemento Then
                        ' Ordinary folder. It recurses with the same id_elemento, so a -1 stays -1
                        ' and a chosen grid row carries down through nested folders.
                        Dim nodo As TreeNode = CrearNodosEnResultado(Fila_estructura("nombre"), 0, nodo_padre, Me.TreeView2)
                        DataGridView2.Rows.Add(Fila_estructura("nombre"), "", "")
                        avance_Progressbar()
                        llenar_resultados_hijos(Fila_estructura("id_cabecera_estructura"), elemento, id_elemento, "#", nodo)

                    Else
                        ' The folder that matches elemento is replaced by one node per grid row,
                        ' titled from column 1. Its subtree is built for that row alone, because
                        ' column 0 is passed as id_elemento.
                        For Each fila_estructura_codi In DataGridView1.Rows
                            Dim nodo As TreeNode = CrearNodosEnResultado(fila_estructura_codi.cells(1).value, 0, nodo_padre, Me.TreeView2)
                            DataGridView2.Rows.Add(fila_estructura_codi.cells(1).value, "", "")
                            avance_Progressbar()
                            llenar_resultados_hijos(Fila_estructura("id_cabecera_estructura"), elemento, fila_estructura_codi.cells(0).value, fila_estructura_codi.cells(1).value, nodo)
                        Next

                    End If

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' raiz = 1 adds the node at the tree root and ignores nodo_padre. Any other value requires a
    ''' non-null nodo_padre. Text and Name are both set to nombre, and the export later uses Name
    ''' for the first level below a root node and Text below that.
    ''' </summary>
    Public Function CrearNodosEnResultado(nombre As String, raiz As Integer, nodo_padre As TreeNode, trvw As TreeView) As TreeNode

        Dim nodo As New TreeNode()
        nodo.Text = nombre
        nodo.Name = nombre


        If raiz = 1 Then
            trvw.Nodes.Add(nodo)
        Else
            nodo_padre.Nodes.Add(nodo)
        End If

        ' The new node is also kept in the form field nombre_nuevonodo before being returned.
        nombre_nuevonodo = nodo
        Return nombre_nuevonodo

    End Function

    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        Dim Consultas_Select_GD = New Consultas_Select_GD(Me.asunto, Me._auth_id, Me.id_cliente)

        Dim id_modelo As Integer = -1

        If Me.modelo <> Nothing And Me.id_cliente <> 0 Then
            EstructuraTipo = Consultas_Select_GD.GetEstructuraTipo(Me.modelo, Me.id_cliente)
            ' Takes id_modelo from the first row, so GetEstructuraTipo must return at least one
            ' row. Without a model or a client, id_modelo stays -1.
            id_modelo = EstructuraTipo.Rows(0)("id_modelo")
        End If

        ' Creates a header named after the combo text. A return of -1 means the name is already
        ' taken.
        Me.id_cabecera = Consultas_Select_GD.InsertCabecera(Me.ComboBox8.Text, id_modelo)

        If Me.id_cabecera = -1 Then
            MsgBox("El nombre ya existe")
        Else
            ' Reloads the header list and selects the new id, which also raises
            ' ComboBox8_SelectedIndexChanged.
            Me.TodosCabecera = Consultas_Select_GD.GetCabeceras
            Me.ComboBox8.DataSource = Me.TodosCabecera
            Me.ComboBox8.SelectedValue = Me.id_cabecera
            MsgBox("Nombre creado")
        End If

    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        Dim Consultas_Select_GD = New Consultas_Select_GD(Me.asunto, Me._auth_id, Me.id_cliente)

        Me.id_cabecera = Me.ComboBox8.SelectedValue
        ' TreeView1 is rebuilt only when the header already has a structure. Otherwise the
        ' previous tree stays on screen.
        Dim existeEstructura As Integer = Consultas_Select_GD.ConsultaExisteEstructuraCabecera(Me.id_cabecera)
        If existeEstructura = 1 Then

            'rellenar treevie
            'ESTO ES CUANDO YA TIENE UNA ESTRUCUTURA EN CONCRETO
            TreeView1.Nodes.Clear()
            llenar_resultadosCabeceraSeleccionada(Me.id_cabecera)

        End If


    End Sub

    Private Sub llenar_resultadosCabeceraSeleccionada(id_cabecera As Integer)
        Dim Consultas_Select_GD = New Consultas_Select_GD(Me.asunto, Me._auth_id, Me.id_cliente)

        ' Stored in a form field because llenar_resultados_hijos later filters this same table.
        Me.EstructuraSeleccionada = Consultas_Select_GD.GetEstructuraSeleccionada(id_cabecera)

        For Each fila In Me.EstructuraSeleccionada.Rows

            Dim nodo As TreeNode
            ' Roots are rows with neither a parent nor a file type. No parent node is passed,
            ' which is allowed because raiz = 1.
            If IsDBNull(fila("id_padre")) And IsDBNull(fila("id_tipo_fichero")) Then
                nodo = CrearNodosEnResultado(fila("nombre"), 1, Nothing, TreeView1)
                llenar_resultados_hijosCabeceraSeleccionada(fila("id_cabecera_estructura"), nodo)
            End If

        Next


    End Sub

    ''' <summary>
    ''' Depth-first copy of the structure under id_padre into TreeView1. It recurses once per child
    ''' and stops when no row lists the current id as its parent.
    ''' </summary>
    Public Sub llenar_resultados_hijosCabeceraSeleccionada(id_padre As Integer, nodo_padre As TreeNode)
        Dim Consultas_Select_GD = New Consultas_Select_GD(Me.asunto, Me._auth_id, Me.id_cliente)
        Dim dt_estructura As DataTable = Consultas_Select_GD.seleccionarDentroTabla("id_padre = " & id_padre, Me.EstructuraSeleccionada)

        For Each Fila_estructura In dt_estructura.Rows

            If Fila_estructura("id_padre") = id_padre Then
                Dim nodo As TreeNode = CrearNodosEnResultado(Fila_estructura("nombre"), 0, nodo_padre, TreeView1)
                llenar_resultados_hijosCabeceraSeleccionada(Fila_estructura("id_cabecera_estructura"), nodo)
            End If

        Next
    End Sub
#End Region


    Private Sub Button56_Click(sender As Object, e As EventArgs) Handles Button56.Click

    End Sub

    Private Sub mostrar_Progressbar()
        ' The bar uses a 0–1000 scale so progress gets finer steps than whole percentages.
        progressbr.Location = New Point(60, 70)
        progressbr.Width = 300
        progressbr.Height = 30
        progressbr.Style = ProgressBarStyle.Blocks
        progressbr.Minimum = 0
        progressbr.Maximum = 1000
        SplitContainer3.Panel2.Controls.Add(progressbr)
        progressbr.BringToFront()
        ' The counter starts at 1, so the first call to avance_Progressbar shows step 1 of
        ' total_item.
        Me.progressbar_item = 1
    End Sub

    Private Sub avance_Progressbar()
        If Me.progressbar_item = Me.total_item Then
            Me.progressbr.Value = Me.progressbr.Maximum ' = 1000 = 100%
        Else
            ' Example: with total_item = 4, successive calls show 250, 500 and 750, then 1000 at
            ' the fourth call. After that the counter stops advancing and the bar stays full.
            Me.progressbr.Value = (Me.progressbar_item / Me.total_item) * 1000
            Me.progressbar_item = Me.progressbar_item + 1
        End If

    End Sub

    Private Sub cerrar_progressbar()
        SplitContainer3.Panel2.Controls.Remove(progressbr)

        MsgBox("Completado correctamente")
    End Sub

    Private Sub Generararchivo()
        Dim dir_raiz As String = ""
        Dim nombre_raiz As String = Me.ComboBox8.Text
        Dim carpetaBrowserDialog1 As New FolderBrowserDialog

        If carpetaBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The export root is the chosen folder plus the header name from ComboBox8, for
            ' example C:\out\NombreCabecera.
            dir_raiz = carpetaBrowserDialog1.SelectedPath & "\" & nombre_raiz
        Else
            Exit Sub
        End If

        Try
            If Not My.Computer.FileSystem.DirectoryExists(dir_raiz) Then
                My.Computer.FileSystem.CreateDirectory(dir_raiz)
            End If

        Catch ex As Exception
            ' A failure to create the root folder is reported, and the export stops.
            MsgBox("Error al realizar el proceso debido a: " & ex.Message)
            Exit Sub
        End Try

        Dim dir_nodos1 As String
        For Each nodo_raiz As TreeNode In Me.TreeView2.Nodes
            Dim nombre_nodo1 As String = nodo_raiz.Text
            dir_nodos1 = dir_raiz & "\" & nombre_nodo1

            ' A root node with children becomes a folder, and each child is handed to
            ' recorrer_nodos_para_guardar under a path built from the child's Name.
            If nodo_raiz.Nodes.Count > 0 Then
                If Not My.Computer.FileSystem.DirectoryExists(dir_nodos1) Then
                    My.Computer.FileSystem.CreateDirectory(dir_nodos1)
                End If

                For Each nodo_hijos As TreeNode In nodo_raiz.Nodes
                    Dim dir_raiz1 As String
                    dir_raiz1 = dir_nodos1 & "\" & nodo_hijos.Name
                    recorrer_nodos_para_guardar(nodo_hijos, dir_raiz1)
                Next

            Else
                ' A root node with no children is treated as an upload id, and "-1" marks a row
                ' that has no upload.
                If nodo_raiz.Text <> "-1" Then


                    ' Opens a new SFTP connection on port 222 and lists the remote uploads
                    ' directory for this single node.
                    Using client As New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)
                        client.Connect()

                        Dim items As IEnumerable(Of Sftp.ISftpFile) = client.ListDirectory("/var/www/html/portalSolvirel/uploads/dnis/")
                        Dim result_clientesId As String

                        For Each f As Sftp.ISftpFile In items
                            ' Compares only the part of the name before the first dot, so
                            ' "123.pdf" matches node "123".
                            result_clientesId = f.Name.Split(".")(0)

                            If result_clientesId = nombre_nodo1 Then
                                ' Saved without an extension, under the node text, and skipped if
                                ' that file already exists.
                                If File.Exists(System.IO.Path.Combine(dir_raiz, nombre_nodo1)) = False Then
                                    Using stream_resul_File As FileStream = System.IO.File.OpenWrite(System.IO.Path.Combine(dir_raiz, nombre_nodo1))
                                        client.DownloadFile(f.FullName, stream_resul_File)
                                    End Using
                                End If
                            End If
                        Next
                    End Using

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Creates the folder dir_raiz1, then walks node's children. A child with children becomes a
    ''' subfolder and is walked recursively, and a leaf other than "-1" is downloaded as
    ''' &lt;id&gt;.pdf.
    ''' </summary>
    Private Sub recorrer_nodos_para_guardar(node As TreeNode, dir_raiz1 As String)

        Try

            Dim nombre_nodo1 As String
            Dim dir_nodos1 As String

            ' Creating the folder before the loop means even an empty branch leaves a directory on
            ' disk.
            If Not My.Computer.FileSystem.DirectoryExists(dir_raiz1) Then
                My.Computer.FileSystem.CreateDirectory(dir_raiz1)
            End If

            For Each nodo_hijos As TreeNode In node.Nodes

                nombre_nodo1 = nodo_hijos.Text
                dir_nodos1 = dir_raiz1 & "\" & nombre_nodo1
                If nodo_hijos.Nodes.Count > 0 Then
                    If Not My.Computer.FileSystem.DirectoryExists(dir_nodos1) Then
                        My.Computer.FileSystem.CreateDirectory(dir_nodos1)
                    End If

                    recorrer_nodos_para_guardar(nodo_hijos, dir_nodos1)


                Else
                    If nodo_hijos.Text <> "-1" Then

                        Using client As New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)
                            client.Connect()

                            Dim items As IEnumerable(Of Sftp.ISftpFile) = client.ListDirectory("/var/www/html/portalSolvirel/uploads/dnis/")
                            Dim result_clientesId As String

                            For Each f As Sftp.ISftpFile In items
                                ' Same matching rule as in Generararchivo: the file name before
                                ' the first dot must equal the leaf text.
                                result_clientesId = f.Name.Split(".")(0)

                                If result_clientesId = nombre_nodo1 Then

                                    ' Remote directories are skipped. An existing <id>.pdf in the
                                    ' target folder means the file was already exported, so
                                    ' nothing is written.
                                    If f.IsDirectory = False And System.IO.File.Exists(System.IO.Path.Combine(dir_raiz1, nombre_nodo1 & ".pdf")) = False Then
                                        ' The file is saved under its remote name first, then renamed
                                        ' to the upload id with a .pdf extension unless it already
                                        ' has that name.
                                        Using stream_resul_File As FileStream = System.IO.File.OpenWrite(dir_raiz1 & "\" & f.Name)
                                            client.DownloadFile(f.FullName, stream_resul_File)
                                        End Using
                                        If f.Name <> nombre_nodo1 & ".pdf" Then Rename(dir_raiz1 & "\" & f.Name, dir_raiz1 & "\" & nombre_nodo1 & ".pdf")
                                    End If
                                End If
                            Next
                        End Using

                    End If

                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub Button53_Click(sender As Object, e As EventArgs) Handles Button53.Click
        Generararchivo()
    End Sub

    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        ' Clears the previous results first, because the fill code only adds nodes.
        TreeView2.Nodes.Clear()
        Me.llenar_resultados(1, "Empleados")
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Releases the designer components only on an explicit dispose, and the Finally block
            ' always runs the base Form cleanup.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

End Namespace
