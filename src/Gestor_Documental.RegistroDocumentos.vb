Imports System.IO
Imports MySqlConnector
Imports OpenPop.Mime
Imports OpenPop.Mime.Header
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.Text.Encoding
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Namespace GestorDocumental
Partial Public Class Gestor_Documental
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds and runs one INSERT into the upload table set up for id_tipo_archivo, taking each
    ''' column's value from hsh by column name, and returns ejecutar_insert's result, or -1 when
    ''' nothing is inserted or the insert throws.
    ''' </summary>
    Public Function registro_tabla_upload_personalizada(id_upload As Integer, hsh As Hashtable, id_tipo_archivo As Integer) As Integer
        'tabla de gestor documental gestion de uploads
        Dim registro As Integer = -1

        ' Of the keys read from this lookup, tabla_upload names the table whose columns are read
        ' and inserted into.
        Dim hsh_ As Hashtable = consulta_id_gestordocumental(id_tipo_archivo)


        Dim id_gestordocumental As Integer
        Dim tabla_upload As String = ""
        Dim id_ruta As Integer

        For Each entry As DictionaryEntry In hsh_
            If entry.Key = "id_gestordocumental" Then
                id_gestordocumental = entry.Value

            ElseIf entry.Key = "tabla_upload" Then
                tabla_upload = entry.Value

            ElseIf entry.Key = "id_ruta" Then
                id_ruta = entry.Value

            End If
        Next
        'ejecucion de la insercion o actualizacion en la tabla

        'consulta que saca los nombres de las columnas
        Dim sql As String
        Dim dt As DataTable
        ' Generated and primary-key columns are left out, so the INSERT never names them.
        sql = "SELECT COLUMN_NAME, DATA_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='intranet' and not IS_GENERATED = 'ALWAYS' and not COLUMN_KEY = 'PRI' and TABLE_NAME = '" & tabla_upload & "'"
        dt = consulta_datatable(sql)

        'creamos el hash con los nombres de las columnas
        Dim hsh_columnas As New Hashtable


        For Each i As DataRow In dt.Rows
            ' Maps column name to data type. A Hashtable gives no fixed order, but columnas and
            ' valor are built in the same loop, so each value keeps the same position as its
            ' column.
            hsh_columnas.Add(i("COLUMN_NAME"), i("DATA_TYPE"))
        Next

        ' pasar_update turns True once at least one real value is written. valores_validos turns
        ' False on the first numeric value that fails es_numero_sql. Either outcome blocks the
        ' insert.
        Dim pasar_update As Boolean = False
        Dim valores_validos As Boolean = True
        'asignacion del key y value en la misma posicion
        Dim columnas As String = ""
        Dim valor As String = ""
        Dim tipo_dato As String = ""
        For Each entry As DictionaryEntry In hsh_columnas

            tipo_dato = entry.Value

            Dim val As String = ""
            Dim val_pasado As Boolean = False

            ' The method fills some columns itself: the upload id, the creation time as
            ' "yyyy-MM-dd HH:mm:ss", and the creating user from _auth_id. Every other column is
            ' looked up in hsh by exact key.
            If entry.Key = "id_upload" Then
                val = id_upload
            ElseIf entry.Key = "f_crear" Or entry.Key = "fh_creacion" Then
                val = Now.ToString("yyyy-MM-dd HH:mm:ss")
            ElseIf entry.Key = "e_crear" Or entry.Key = "id_empleado_creacion" Then
                val = _auth_id

            Else
                For Each entre_ As DictionaryEntry In hsh
                    If entre_.Key = entry.Key Then
                        val = entre_.Value
                        Exit For
                    End If
                Next

            End If

            ' A missing, "-1" or empty value is not sent as a literal. The column's own name goes
            ' into VALUES in its place, so every listed column still has an entry.
            If IsNothing(val) Or val = "-1" Or val = "" Then
                val_pasado = False
            Else

                ' A whitespace-only value such as "  " becomes SQL Null and counts as passed, but
                ' it does not by itself allow the insert.
                If val.Trim = "" Then
                    valor = "Null" & ", " & valor
                Else
                    ' Single quotes become backticks before literal_texto runs, so text values
                    ' reach the SQL with no apostrophes left to escape.
                    val = val.Replace("'", "`")


                    ' Numeric types must pass es_numero_sql or the whole insert is dropped. For
                    ' example, decimal "12,5" becomes "12.5" and passes, while "12a" sets
                    ' valores_validos to False. Text-like types are quoted, and date types go
                    ' through CDate, which throws on an unparsable value.
                    Select Case tipo_dato
                        Case "int"
                            If Not es_numero_sql(val) Then valores_validos = False
                        Case "bigint"
                            If Not es_numero_sql(val) Then valores_validos = False
                        Case "bit"
                            If Not es_numero_sql(val) Then valores_validos = False
                        Case "binary"
                            val = literal_texto(val)
                        Case "longblob"
                            val = literal_texto(val)
                        Case "decimal"
                            val = val.Replace(",", ".")
                            If Not es_numero_sql(val) Then valores_validos = False
                        Case "double"
                            val = val.Replace(",", ".")
                            If Not es_numero_sql(val) Then valores_validos = False
                        Case "enum"
                            val = literal_texto(val)
                        Case "float"
                            val = literal_texto(val.Replace(",", "."))
                        Case "varchar"
                            val = literal_texto(val)
                        Case "char"
                            val = literal_texto(val)
                        Case "longtext"
                            val = literal_texto(val)
                        Case "text"
                            val = literal_texto(val)
                        Case "blob"
                            val = literal_texto(val)
                        Case "timestamp"
                            val = "'" & CDate(val).ToString("yyyy-MM-dd HH:mm:ss") & "'"
                        Case "time"
                            val = "'" & CDate(val).ToString("HH:mm:ss") & "'"
                        Case "date"
                            val = "'" & CDate(val).ToString("yyyy-MM-dd") & "'"
                        Case "datetime"
                            val = "'" & CDate(val).ToString("yyyy-MM-dd HH:mm:ss") & "'"
                        Case Else
                            If Not es_numero_sql(val) Then val = literal_texto(val)
                    End Select


                    ' Values and columns are prepended, so for columns a then b the strings grow
                    ' "a, " then "b, a, ". Both lists end up in the same reversed order.
                    valor = val & ", " & valor

                    pasar_update = True


                End If
                val_pasado = True
            End If

            columnas = entry.Key & ", " & columnas
            If val_pasado = False Then
                valor = entry.Key & ", " & valor
            End If
        Next


        If pasar_update And valores_validos Then
            ' Prepending leaves one trailing ", " on each string, and cutting two characters gives
            ' "b, a".
            columnas = columnas.Substring(0, columnas.Length - 2)
            valor = valor.Substring(0, valor.Length - 2)

            'insert
            Try
                ' On an exception the message is shown to the user and registro keeps -1.
                registro = ejecutar_insert("INSERT INTO " & tabla_upload & " (" & columnas & ") VALUES (" & valor & ")")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

        Return registro
    End Function

    ''' <summary>
    ''' Marks queue row id_colaupload as managed and returns the update result.
    ''' </summary>
    Public Function tabla_coladoc_gestionado(id_colaupload As Integer) As Integer
        Dim registro As Integer = registro_gestionado_tabla_gestorDocumental_gestion_upload_cola(id_colaupload)

        Return registro
    End Function

    ''' <summary>
    ''' Moves the file named by "archivo" and "extension" from the pending-queue folder into
    ''' ruta_destino on the SFTP server. For example, archivo 42 with extension "pdf" moves
    ''' ".../cola_pendientes/42.pdf" to ruta_destino &amp; "/42.pdf".
    ''' </summary>
    Public Function cambiar_de_directorio_sftp(lect_hsh As Hashtable, ruta_destino As String) As Integer

        Dim archivo As String = ""
        Dim extension As String = ""

        For Each entry As DictionaryEntry In lect_hsh
            If entry.Key = "archivo" Then
                archivo = entry.Value
            ElseIf entry.Key = "extension" Then
                extension = entry.Value
            End If
        Next

        Dim ruta_actual As String = "/var/www/html/portalSolvirel/uploads/cola_pendientes/" & archivo & "." & extension

        Using sftp As New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)
            sftp.Connect()
            ' The rename happens on the server, so the file is neither downloaded nor uploaded
            ' again.
            sftp.RenameFile(ruta_actual, ruta_destino & "/" & archivo & "." & extension)
        End Using


        ' The string in "archivo" is converted to Integer on return, so callers get an upload id
        ' only when that entry holds one.
        Return archivo
    End Function
    Public Function registro_gestionado_tabla_gestorDocumental_gestion_upload_cola(id_colaupload As Integer) As Integer
        Dim registro As Integer

        ' Setting f_gestionar takes the row out of the pending state that other queries select
        ' with f_gestionar IS NULL.
        Dim sql As String = "UPDATE gestorDocumental_gestion_upload_cola SET f_gestionar = Now(), e_gestionar = " & _auth_id & " WHERE id_colaupload = " & id_colaupload
        registro = ejecutar_update(sql)
        Return registro
    End Function

    Public Function update_tabla_uploads_poner_tipo_fichero(id_upload As Integer, id_tipo_fichero As Integer) As Integer
        Dim sql As String = "UPDATE uploads SET id_tipo_fichero = " & id_tipo_fichero & " WHERE id_upload = " & id_upload
        ' The parameter is reused to hold the update result, so the function returns what
        ' ejecutar_update returns, not the upload id.
        id_upload = ejecutar_update(sql)

        Return id_upload
    End Function
    ''' <summary>
    ''' Rebuilds uploads.hash for the files in a server folder. Each file is downloaded to a local
    ''' folder and hashed with MD5. The hash is written to the row whose id_upload is the name
    ''' before the first dot, and then the local copy is deleted.
    ''' </summary>
    Public Sub recuperar_hash_servidor(carpeta As String)


        Dim ruta As String = "/var/www/html/portalSolvirel/uploads/" & carpeta & "/"

        Dim id_upload As Integer
        Dim hash As String

        Using sftp As New SftpClient(My.Settings.ServidorSftp, 222, "usuario_sftp", My.Settings.ClaveSftp)

            sftp.Connect()
            Dim listaArchivos = sftp.ListDirectory(ruta)
            For Each archivo In listaArchivos

                Dim nombre As String = "SELECT tam_bytes, hash FROM uploads WHERE tam_bytes IS NULL OR hash IS NULL "
                ' Names with nothing before the first dot, such as ".", ".." or ".htaccess", are
                ' skipped.
                If archivo.Name.Split(".")(0) <> "" Then
                    Dim carpeta_descarga As String = "C:\Gestor_Documental\Descargas\"
                    Crear_directorio(carpeta_descarga)

                    ' The stream closes at End Using before hashing, so the whole file is on disk
                    ' when CreateMD5Sum reads it and when it is deleted.
                    Using estwr As System.IO.FileStream = File.OpenWrite(Path.Combine(carpeta_descarga, archivo.Name))
                        sftp.DownloadFile(archivo.FullName, estwr)
                    End Using


                    ' CInt throws when the name before the first dot is not a number, as in
                    ' "abc.pdf", and that ends the whole loop.
                    id_upload = CInt(archivo.Name.Split(".")(0))
                    hash = CreateMD5Sum(carpeta_descarga & archivo.Name)


                    ' The hash is written for every downloaded file, whether or not the row
                    ' already had one.
                    ejecutar_update("UPDATE uploads SET hash = '" & hash & "' WHERE id_upload = " & id_upload)
                    System.IO.File.Delete(carpeta_descarga & archivo.Name)
                End If

            Next
        End Using
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for the column type, using the same mapping as
    ''' registro_tabla_upload_personalizada. The difference is that a value failing the numeric
    ''' check is quoted as text instead of rejected.
    ''' </summary>
    Public Function convertir_dato(valor As String, tipo_dato As String) As String
        Select Case tipo_dato
            Case "int"
                If Not es_numero_sql(valor) Then valor = literal_texto(valor)
            Case "bigint"
                If Not es_numero_sql(valor) Then valor = literal_texto(valor)
            Case "bit"
                If Not es_numero_sql(valor) Then valor = literal_texto(valor)
            Case "binary"
                valor = literal_texto(valor)
            Case "longblob"
                valor = literal_texto(valor)
            Case "decimal"
                valor = valor.Replace(",", ".")
                If Not es_numero_sql(valor) Then valor = literal_texto(valor)
            Case "double"
                valor = valor.Replace(",", ".")
                If Not es_numero_sql(valor) Then valor = literal_texto(valor)
            Case "enum"
                valor = literal_texto(valor)
            Case "float"
                valor = literal_texto(valor.Replace(",", "."))
            Case "varchar"
                valor = literal_texto(valor)
            Case "char"
                valor = literal_texto(valor)
            Case "longtext"
                valor = literal_texto(valor)
            Case "text"
                valor = literal_texto(valor)
            Case "blob"
                valor = literal_texto(valor)
            Case "timestamp"
                valor = "'" & CDate(valor).ToString("yyyy-MM-dd HH:mm:ss") & "'"
            Case "time"
                valor = "'" & CDate(valor).ToString("HH:mm:ss") & "'"
            Case "date"
                valor = "'" & CDate(valor).ToString("yyyy-MM-dd") & "'"
            Case "datetime"
                valor = "'" & CDate(valor).ToString("yyyy-MM-dd HH:mm:ss") & "'"
            Case Else
                If Not es_numero_sql(valor) Then valor = literal_texto(valor)

        End Select

        Return valor
    End Function

    ''' <summary>
    ''' Returns True for invariant-culture numbers such as "-3", "1.5" or "2e3" and for "True" or
    ''' "False". "1,5" fails, which is why callers replace commas first.
    ''' </summary>
    Private Shared Function es_numero_sql(texto As String) As Boolean
        Dim numero As Double
        Dim logico As Boolean
        Return Double.TryParse(texto, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, numero) OrElse Boolean.TryParse(texto, logico)
    End Function

    Private Shared Function literal_texto(texto As String) As String
        ' Doubles backslashes and single quotes, then wraps the result in quotes, so O'Neil
        ' becomes 'O''Neil' and C:\x becomes 'C:\\x'.
        Return "'" & texto.Replace("\", "\\").Replace("'", "''") & "'"
    End Function


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The hash rebuild runs only for one specific _auth_id, on the folder name typed in
        ' TextBox1.
        If _auth_id = "5647" Then
            recuperar_hash_servidor(TextBox1.Text)
        End If
    End Sub
End Class
End Namespace
