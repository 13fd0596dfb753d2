Imports GestorDocumental

Namespace GestorDocumental
''' <summary>
''' Tile for one page. Each button keeps its on/off state in its Tag, 0 for off and 1 for on, and
''' the click handlers read those Tags, not the colours.
''' </summary>
Public Class panel_miniaturas
    Public img As Bitmap
    Public img_1 As Bitmap
    Public n_pag As Integer

    ''' <summary>
    '''     Inicializa una nueva instancia de la clase <see cref="panel_miniaturas"/>.
    ''' </summary>
    ''' <param name="img">Imagen de la miniatura a representar.</param>
    ''' <param name="n_pag">Número de página asociado a la miniatura.</param>
    Public Sub New(img, n_pag)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Asignar la imagen y el número de página a la miniatura
        Me.img_1 = CType(img, Bitmap)
        ' The tile's own Tag holds the page number, separate from the 0/1 Tags of its buttons.
        Me.Tag = n_pag
    End Sub

    ''' <summary>
    '''     Se ejecuta al cargar el UserControl de la miniatura.
    '''     Asigna la imagen al <c>PictureBox</c> y registra los manejadores de eventos del formulario DividirPdf.
    ''' </summary>
    Private Sub panel_miniaturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Establecer la imagen de la miniatura en el PictureBox
        Me.pb_pagina_pdf.Image = Me.img_1

        ' Obtener el formulario DividirPdf que contiene la miniatura y asignar el controlador de eventos
        Dim formulario As DividirPdf = Me.FindForm()

        ' Registrar el controlador de evento en el formulario DividirPdf
        AddHandler Me.bt_ok.Click, AddressOf formulario.miniaturas
        AddHandler Me.bt_reptir_inicio.Click, AddressOf formulario.miniaturas
        AddHandler Me.bt_reptir_final.Click, AddressOf formulario.miniaturas

    End Sub


    ''' <summary>
    '''     Gestiona el comportamiento del botón "OK" en la miniatura.
    '''     Al activarse, desactiva los botones de repetir inicio y repetir final; al desactivarse, los rehabilita.
    ''' </summary>
    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click

        Dim bt As Button = CType(sender, Button)

        ' The designer sets Tag to the string "0", while clicks store the integer 0 or 1; the
        ' loose comparison treats both forms of zero as off.
        If bt.Tag = 0 Then
            bt.Tag = 1
            bt.BackColor = Color.Red
            For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
                ' Buttons are matched by Name, so renaming one in the designer quietly takes it
                ' out of these rules.
                If it.Name = "bt_reptir_inicio" Or it.Name = "bt_reptir_final" Then
                    it.Enabled = False
                    it.BackColor = SystemColors.Control
                    ' Clearing the repeat Tags here means that accepting a page always drops any
                    ' repeat mark, so a page is never both accepted and repeated.
                    it.Tag = 0
                End If
            Next
        Else
            bt.Tag = 0
            bt.BackColor = SystemColors.Control
            For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
                If it.Name = "bt_reptir_inicio" Or it.Name = "bt_reptir_final" Then
                    it.Enabled = True
                    it.BackColor = SystemColors.Control
                End If
            Next
        End If

    End Sub

    ''' <summary>
    '''     Gestiona el comportamiento del botón "Repetir inicio".
    '''     Al activarse, desactiva el botón OK; al desactivarse, rehabilita el botón OK si el repetir final no está activo.
    ''' </summary>
    Private Sub bt_reptir_inicio_Click(sender As Object, e As EventArgs) Handles bt_reptir_inicio.Click

        Dim bt As Button = CType(sender, Button)

        If bt.Tag = 0 Then
            bt.Tag = 1
            bt.BackColor = Color.PaleGreen
            For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
                If it.Name = "bt_ok" Then
                    it.Enabled = False
                    it.BackColor = SystemColors.Control
                    it.Tag = 0
                End If
            Next
        Else
            bt.Tag = 0
            bt.BackColor = SystemColors.Control
            ' Both repeat marks can be on at the same time, so OK is re-enabled only when neither
            ' is on.
            If Me.bt_reptir_final.Tag = 0 Then
                For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
                    If it.Name = "bt_ok" Then
                        it.Enabled = True
                        it.BackColor = SystemColors.Control
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    '''     Gestiona el comportamiento del botón "Repetir final".
    '''     Al activarse, desactiva el botón OK; al desactivarse, rehabilita el botón OK si el repetir inicio no está activo.
    ''' </summary>
    Private Sub bt_reptir_final_Click(sender As Object, e As EventArgs) Handles bt_reptir_final.Click

        Dim bt As Button = CType(sender, Button)

        If bt.Tag = 0 Then
            bt.Tag = 1
            bt.BackColor = Color.PaleGreen
            For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
                If it.Name = "bt_ok" Then
                    it.Enabled = False
                    it.BackColor = SystemColors.Control
                    it.Tag = 0
                End If
            Next
        Else
            bt.Tag = 0
            bt.BackColor = SystemColors.Control
            If Me.bt_reptir_inicio.Tag = 0 Then
                For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
                    If it.Name = "bt_ok" Then
                        it.Enabled = True
                        it.BackColor = SystemColors.Control
                    End If
                Next

            End If
        End If
    End Sub

    ''' <summary>
    '''     Gestiona el comportamiento del botón "Desbloquear".
    '''     Al pulsarse, rehabilita y reinicia el resto de botones de la miniatura.
    ''' </summary>
    Private Sub bt_desbloquear_Click(sender As Object, e As EventArgs) Handles bt_desbloquear.Click

        Dim bt As Button = CType(sender, Button)
        For Each it As Control In ObtenerControles(Of Button)(bt.Parent)
            ' Every other button is re-enabled and reset to off, including OK, which returns the
            ' tile to its starting state.
            If it.Name <> "bt_desbloquear" Then
                it.Enabled = True
                it.BackColor = SystemColors.Control
                it.Tag = 0
            End If
        Next

    End Sub

    ''' <summary>
    '''     Obtiene recursivamente todos los controles de tipo <typeparamref name="T"/> contenidos en el <paramref name="contenedor"/> indicado.
    ''' </summary>
    ''' <typeparam name="T">Tipo de los controles que se desean obtener.</typeparam>
    ''' <param name="contenedor">Control contenedor sobre el que buscar.</param>
    ''' <returns>Lista con los controles encontrados que son compatibles con el tipo <typeparamref name="T"/>.</returns>
    Public Function ObtenerControles(Of T As Control)(ByVal contenedor As Control) As List(Of T)
        Dim controles As New List(Of T)()
        ' Depth-first walk: a matching control is listed before anything nested inside it. An
        ' empty container gives an empty list.
        For Each control As Control In contenedor.Controls
            If TypeOf control Is T Then
                controles.Add(CType(control, T))
            End If
            controles.AddRange(ObtenerControles(Of T)(control))
        Next
        Return controles
    End Function


End Class
End Namespace
