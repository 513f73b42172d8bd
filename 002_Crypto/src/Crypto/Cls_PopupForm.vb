Imports System.Drawing.Drawing2D

Namespace Crypto
''' <summary>
''' Formulario sin bordes del popup. Pinta la cabecera, los títulos, el contenido y las imágenes
''' de su Cls_Popup con los colores y fuentes de éste, y avisa de los clics en sus zonas: cerrar,
''' contenido (enlace), flag y acción.
''' </summary>
Public Class Cls_PopupForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised from OnMouseUp only when CloseButton is on and the left button is pressed and
    ''' released inside the close square; the form does not close itself, so whoever handles the
    ''' event decides what happens.
    ''' </summary>
    Public Event CloseClick()
    ''' <summary>
    ''' Raised for a left click on the content rectangle, which only counts as a zone while
    ''' ContentText is non-empty.
    ''' </summary>
    Public Event LinkClick()
    ''' <summary>
    ''' Raised for a left click inside the flag rectangle, only while FlagButton is on.
    ''' </summary>
    Public Event FlagClick()
    ''' <summary>
    ''' Raised for a left click inside the action rectangle, only while ActionButton is on.
    ''' </summary>
    Public Event ActionClick()

    ''' <summary>
    ''' El popup dueño; sus propiedades se leen en cada pintado.
    ''' </summary>
    Private Popup As Cls_Popup

    ''' <summary>
    ''' Where rectangles overlap, the zone is chosen in the order Fcn_Zona tests them: close, flag,
    ''' action, then content.
    ''' </summary>
    Private Enum Zona
        Ninguna = 0
        Cerrar = 1
        Enlace = 2
        Flag = 3
        Accion = 4
    End Enum

    ''' <summary>
    ''' Zona bajo el puntero, pintada con su color de resalte.
    ''' </summary>
    Private ZonaActiva As Zona = Zona.Ninguna

    ''' <summary>
    ''' Zona donde se pulsó el botón; el clic cuenta si se suelta en la misma.
    ''' </summary>
    Private ZonaPulsada As Zona = Zona.Ninguna

    ''' <summary>
    ''' Owner is stored without a check, and every zone and paint routine reads it, so Nothing would
    ''' fail at the first paint or mouse move; double buffering matters because each hover change
    ''' invalidates the whole form.
    ''' </summary>
    Public Sub New(ByVal Owner As Cls_Popup)
        Popup = Owner
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.DoubleBuffered = True
    End Sub

#Region "Zonas"

    ''' <summary>
    ''' Alto de la cabecera: HeaderHeight, o lo que pida el título superior cuando se muestra.
    ''' </summary>
    Private Function Fcn_AltoCabecera() As Integer
        ' Example: HeaderHeight 20 with a 24 px TitleTopFont gives Max(20, 26) = 26; with no top
        ' title the header stays at HeaderHeight.
        Dim Alto As Integer = Popup.HeaderHeight
        If Popup.ShowTitulo AndAlso Not String.IsNullOrEmpty(Popup.TitleTopText) Then
            Alto = Math.Max(Alto, Popup.TitleTopFont.Height + 2)
        End If
        Return Alto
    End Function

    ''' <summary>
    ''' Las posiciones de las imágenes cuentan desde una cabecera de HeaderHeight; si ésta crece,
    ''' bajan lo mismo.
    ''' </summary>
    Private Function Fcn_Desplaza(ByVal Posicion As Point) As Point
        ' The shift is the header's growth. Example: HeaderHeight 20 grown to 26 moves an image at
        ' (100, 30) to (100, 36). X never changes, and the shift is 0 when the header did not
        ' grow.
        Return New Point(Posicion.X, Posicion.Y + Fcn_AltoCabecera() - Popup.HeaderHeight)
    End Function

    Private Function Fcn_ZonaCerrar() As Rectangle
        ' Fixed 13x13 square, 3 px from the top and 4 px from the right edge (Width - 17 + 13). It
        ' is not moved by header growth, and Fcn_ZonaTexto keeps 20 px clear on the right for it.
        Return New Rectangle(Me.ClientSize.Width - 17, 3, 13, 13)
    End Function

    Private Function Fcn_ZonaFlag() As Rectangle
        ' The same rectangle is used for hit testing and for painting in Sub_PintaBoton, so the
        ' click area always matches the drawn flag.
        Return New Rectangle(Fcn_Desplaza(Popup.ImageFlagPosition), Popup.ImageFlagSize)
    End Function

    Private Function Fcn_ZonaAccion() As Rectangle
        Return New Rectangle(Fcn_Desplaza(Popup.ImageActionPosition), Popup.ImageActionSize)
    End Function

    ''' <summary>
    ''' Columna de texto: a la derecha de la imagen principal, hasta el botón de cerrar.
    ''' </summary>
    Private Function Fcn_ZonaTexto() As Rectangle
        ' Only X of ImagePosition is used here, and it is unshifted. Example: X 8, width 48 and
        ' left padding 5 put the column at 61.
        Dim Izq As Integer = Popup.ImagePosition.X + Popup.ImageSize.Width + Popup.TextPadding.Left
        Dim Arriba As Integer = Fcn_AltoCabecera() + Popup.TextPadding.Top
        Return Rectangle.FromLTRB(Izq, Arriba, Me.ClientSize.Width - 20 - Popup.TextPadding.Right, Me.ClientSize.Height - Popup.TextPadding.Bottom)
    End Function

    ''' <summary>
    ''' The height is measured with wrapping at the column width and rounded up. It is 0 without a
    ''' title, so the content then begins 2 px below the column top.
    ''' </summary>
    Private Function Fcn_ZonaTitulo(ByVal g As Graphics) As Rectangle
        Dim Texto As Rectangle = Fcn_ZonaTexto()
        Dim Alto As Integer = 0
        If Not String.IsNullOrEmpty(Popup.TitleText) Then
            Alto = CInt(Math.Ceiling(g.MeasureString(Popup.TitleText, Popup.TitleFont, Texto.Width).Height))
        End If
        Return New Rectangle(Texto.X, Texto.Y, Texto.Width, Alto)
    End Function

    ''' <summary>
    ''' Hit testing and painting both use this rectangle, so the underlined link area is exactly the
    ''' clickable area.
    ''' </summary>
    Private Function Fcn_ZonaContenido(ByVal g As Graphics) As Rectangle
        Dim Texto As Rectangle = Fcn_ZonaTexto()
        Dim Titulo As Rectangle = Fcn_ZonaTitulo(g)
        Return Rectangle.FromLTRB(Texto.Left, Titulo.Bottom + 2, Texto.Right, Texto.Bottom)
    End Function

    ''' <summary>
    ''' Zones are tested in priority order. The content test needs a Graphics to measure the title,
    ''' so one is created and disposed on every mouse move, press and release.
    ''' </summary>
    Private Function Fcn_Zona(ByVal p As Point) As Zona
        If Popup.CloseButton AndAlso Fcn_ZonaCerrar().Contains(p) Then Return Zona.Cerrar
        If Popup.FlagButton AndAlso Fcn_ZonaFlag().Contains(p) Then Return Zona.Flag
        If Popup.ActionButton AndAlso Fcn_ZonaAccion().Contains(p) Then Return Zona.Accion
        Using g As Graphics = Me.CreateGraphics()
            If Not String.IsNullOrEmpty(Popup.ContentText) AndAlso Fcn_ZonaContenido(g).Contains(p) Then Return Zona.Enlace
        End Using
        Return Zona.Ninguna
    End Function

#End Region

#Region "Ratón"

    ''' <summary>
    ''' Repaints and changes the cursor only when the zone changes, so moving inside one zone costs
    ''' no redraw.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        Dim Nueva As Zona = Fcn_Zona(e.Location)
        If Nueva <> ZonaActiva Then
            ZonaActiva = Nueva
            Me.Cursor = CType(IIf(Nueva = Zona.Ninguna, Cursors.Default, Cursors.Hand), Cursor)
            Me.Invalidate()
        End If
        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>
    ''' Clears the hover so no highlight remains after the pointer leaves the form.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        ZonaActiva = Zona.Ninguna
        Me.Cursor = Cursors.Default
        Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    ''' <summary>
    ''' Other buttons leave ZonaPulsada as it was. It is Ninguna after every release, so a right
    ''' press can never arm a click.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then ZonaPulsada = Fcn_Zona(e.Location)
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' A click needs the press and the release in the same non-empty zone, so dragging off a button
    ''' cancels it. ZonaPulsada is cleared and the base handler runs before any event is raised, so
    ''' a handler that closes the form runs last.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        Dim Zona_ As Zona = Zona.Ninguna
        If e.Button = MouseButtons.Left AndAlso Fcn_Zona(e.Location) = ZonaPulsada Then Zona_ = ZonaPulsada
        ZonaPulsada = Zona.Ninguna
        MyBase.OnMouseUp(e)

        Select Case Zona_
            Case Zona.Cerrar
                RaiseEvent CloseClick()
            Case Zona.Enlace
                RaiseEvent LinkClick()
            Case Zona.Flag
                RaiseEvent FlagClick()
            Case Zona.Accion
                RaiseEvent ActionClick()
        End Select
    End Sub

#End Region

#Region "Pintado"

    ''' <summary>
    ''' Layers are painted back to front: body gradient, header, title bar, images, buttons, texts,
    ''' close button, and the border last so that nothing covers it.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim Ancho As Integer = Me.ClientSize.Width
        Dim Alto As Integer = Me.ClientSize.Height
        Dim Cabecera As Integer = Fcn_AltoCabecera()
        ' Keeps the body at least 1 px tall, because LinearGradientBrush rejects a rectangle of
        ' zero height when the header fills the form.
        Dim Cuerpo As Rectangle = New Rectangle(0, Cabecera, Ancho, Math.Max(1, Alto - Cabecera))

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' Cuerpo en degradado: GradientPower (0-100) aclara el color hacia abajo.
        Using Pincel As New LinearGradientBrush(Cuerpo, Popup.BodyColor, ControlPaint.Light(Popup.BodyColor, CSng(Popup.GradientPower) / 100.0F), LinearGradientMode.Vertical)
            ' Example: GradientPower 50 fades from BodyColor at the top to
            ' ControlPaint.Light(BodyColor, 0.5) at the bottom.
            g.FillRectangle(Pincel, Cuerpo)
        End Using

        ' Cabecera con su imagen y el título superior.
        Using Pincel As New SolidBrush(Popup.HeaderColor)
            ' The header covers rows 0 to Cabecera, where the body rectangle begins.
            g.FillRectangle(Pincel, 0, 0, Ancho, Cabecera)
        End Using
        If Popup.ShowTitulo Then
            ' Text starts at the left padding, or 3 px past the title image when one exists.
            ' Example: image X 4, width 16 gives 23.
            Dim Izq As Integer = Popup.TextPadding.Left
            If Popup.ImageTitleTop IsNot Nothing Then
                ' The header image is drawn at its own position, with no Fcn_Desplaza shift.
                g.DrawImage(Popup.ImageTitleTop, New Rectangle(Popup.ImageTitleTopPosition, Popup.ImageTitleTopSize))
                Izq = Popup.ImageTitleTopPosition.X + Popup.ImageTitleTopSize.Width + 3
            End If
            If Not String.IsNullOrEmpty(Popup.TitleTopText) Then
                Using Pincel As New SolidBrush(Popup.TitleTopColor)
                    ' The text box starts at y 1, spans the header height, and stops 20 px short
                    ' of the right edge for the close button. Example: width 300 and Izq 23 give
                    ' 257.
                    g.DrawString(Popup.TitleTopText, Popup.TitleTopFont, Pincel, New RectangleF(Izq, 1, Ancho - Izq - 20, Cabecera))
                End Using
            End If
        End If

        ' Imágenes: principal, de título, flag y acción.
        If Popup.Image IsNot Nothing Then
            ' Images are drawn before the texts, so overlapping text stays visible.
            g.DrawImage(Popup.Image, New Rectangle(Fcn_Desplaza(Popup.ImagePosition), Popup.ImageSize))
        End If
        If Popup.ImageTitle IsNot Nothing Then
            g.DrawImage(Popup.ImageTitle, New Rectangle(Fcn_Desplaza(Popup.ImageTitlePosition), Popup.ImageTitleSize))
        End If
        If Popup.FlagButton Then
            ' The hover frame is drawn only while the pointer is over the flag zone.
            Sub_PintaBoton(g, Popup.ImageFlag, Fcn_ZonaFlag(), ZonaActiva = Zona.Flag, Popup.FlagHoverColor)
        End If
        If Popup.ActionButton Then
            Sub_PintaBoton(g, Popup.ImageAction, Fcn_ZonaAccion(), ZonaActiva = Zona.Accion, Popup.ActionHoverColor)
        End If

        ' Título y contenido; el contenido es el enlace y se resalta bajo el puntero.
        If Not String.IsNullOrEmpty(Popup.TitleText) Then
            Using Pincel As New SolidBrush(Popup.TitleColor)
                ' Drawn into the rectangle that was measured with this same Graphics and font, so
                ' the wrapping matches the reserved height.
                g.DrawString(Popup.TitleText, Popup.TitleFont, Pincel, Fcn_ZonaTitulo(g))
            End Using
        End If
        If Not String.IsNullOrEmpty(Popup.ContentText) Then
            Dim Fuente As Font = Popup.ContentFont
            Dim Color_ As Color = Popup.ContentColor
            If ZonaActiva = Zona.Enlace Then
                Fuente = New Font(Popup.ContentFont, Popup.ContentFont.Style Or FontStyle.Underline)
                Color_ = Popup.LinkHoverColor
            End If
            Using Pincel As New SolidBrush(Color_)
                g.DrawString(Popup.ContentText, Fuente, Pincel, Fcn_ZonaContenido(g))
            End Using
            ' Disposes only the temporary font. ContentFont belongs to the popup and must survive
            ' for later paints.
            If Fuente IsNot Popup.ContentFont Then Fuente.Dispose()
        End If

        ' Botón de cerrar: un aspa, con fondo de resalte bajo el puntero.
        If Popup.CloseButton Then
            ' The highlight fill goes first, so the frame and cross are drawn over it.
            Dim Zona_ As Rectangle = Fcn_ZonaCerrar()
            If ZonaActiva = Zona.Cerrar Then
                Using Pincel As New SolidBrush(Popup.ButtonHoverColor)
                    g.FillRectangle(Pincel, Zona_)
                End Using
            End If
            Using Lapiz As New Pen(Popup.ButtonBorderColor)
                g.DrawRectangle(Lapiz, Zona_)
                ' Both diagonals are inset 3 px from each corner of the square.
                g.DrawLine(Lapiz, Zona_.Left + 3, Zona_.Top + 3, Zona_.Right - 3, Zona_.Bottom - 3)
                g.DrawLine(Lapiz, Zona_.Left + 3, Zona_.Bottom - 3, Zona_.Right - 3, Zona_.Top + 3)
            End Using
        End If

        ' Borde.
        Using Lapiz As New Pen(Popup.BorderColor)
            ' Width and height are reduced by 1 because a 1 px pen draws one pixel past the
            ' rectangle size; without that, the right and bottom edges would fall outside the
            ' client area.
            g.DrawRectangle(Lapiz, 0, 0, Ancho - 1, Alto - 1)
        End Using

        ' Runs the Paint event after the custom drawing, so handlers can draw on top.
        MyBase.OnPaint(e)
    End Sub

    Private Sub Sub_PintaBoton(ByVal g As Graphics, ByVal Imagen As Image, ByVal Zona_ As Rectangle, ByVal Activo As Boolean, ByVal ColorActivo As Color)
        ' With no image, only the hover frame is drawn.
        If Imagen IsNot Nothing Then g.DrawImage(Imagen, Zona_)
        If Activo Then
            Using Lapiz As New Pen(ColorActivo)
                g.DrawRectangle(Lapiz, Zona_)
            End Using
        End If
    End Sub

#End Region

End Class
End Namespace
