' Declares the state of a Windows Forms document-management form: public context values that other
' code can set, private working values, and the control references it lays out. These include two
' tree views, a grid with three text columns, a PDF viewer ActiveX control, a background worker,
' and many buttons and text boxes arranged in split containers and table layout panels. The
' imports bring in both the MySQL and the SQL Server client namespaces.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient

Namespace GestorDocumental
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Gest_Docum
    Inherits System.Windows.Forms.Form

    Public _auth_id As String
    ''' <summary>
    ''' An untyped ArrayList holds elements as Object, so any code reading entries must cast or
    ''' compare them at run time. It stays Nothing until something assigns it.
    ''' </summary>
    Public _permisos As ArrayList
    ''' <summary>
    ''' These public Integer fields default to 0. Readers cannot tell whether 0 means "not set" or
    ''' is a real value unless the caller assigns them first.
    ''' </summary>
    Public asunto As Integer
    Public id_cliente As Integer
    Public extension As Integer
    Public delegacion As Integer
    Public departamento As Integer

    ''' <summary>
    ''' A field declared with Dim at class level is Private, so these values are visible only inside
    ''' this class.
    ''' </summary>
    Dim id_cabecera As Integer
    Dim modelo As String

    Dim existe_nodo As Integer
    Dim nombre_ultimo_nodo As String

    ''' <summary>
    ''' Both counters start at 0. Any ratio computed from them must guard against total_item being 0
    ''' to avoid division by zero.
    ''' </summary>
    Dim total_item As Integer
    Dim progressbar_item As Integer

    ''' <summary>
    ''' This is the designer's component container. Components added to it are disposed together
    ''' with the form, so do not dispose them separately.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach with Handles clauses. Assigning a new control to one of these
    ''' fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    ''' <summary>
    ''' An AxHost wrapper for a COM control. Creating it fails at run time unless the matching
    ''' ActiveX control is registered on the machine.
    ''' </summary>
    Friend WithEvents AxAcroPDF1 As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls directly. UI updates
    ''' belong in ProgressChanged or RunWorkerCompleted, which are raised on the UI thread when the
    ''' worker is started from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer14 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer16 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents Button69 As System.Windows.Forms.Button
    Friend WithEvents Button70 As System.Windows.Forms.Button
    ''' <summary>
    ''' The grid's three declared text columns set its initial layout. Each column holds cell values
    ''' as Object.
    ''' </summary>
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

End Class
End Namespace
