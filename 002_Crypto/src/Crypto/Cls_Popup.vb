' Shows a borderless, topmost notification form near the lower right of the primary screen's
' working area, animates it through timed phases, and passes the form's link, close, flag and
' action clicks on as this component's events. The constructor applies a template of colors,
' fonts, image names, sizes, sound and timings, then Popup positions the form, loads images from
' resources or files, plays the sound and runs a message loop on the calling thread until
' ClosePopup ends it. Three System.Timers timers take turns and share iCounter, isOpening and
' isMouseOver. tmAnimation slides the form up to Top, tmWait holds and brightens it for TimerWait
' ms, the optional tmWaitEnd fades it for TimerWaitEnd ms, and tmAnimation then slides it down to
' TopFin and closes. A mouse entering the form interrupts the current phase.
Imports System.ComponentModel

Namespace Crypto
<DefaultEvent("Click")>
Public Class Cls_Popup
    Inherits Component

#Region "******* Declaracion de variables *********"
    ''' <summary>
    ''' Gets this component in its constructor; its CloseClick, LinkClick, FlagClick, ActionClick,
    ''' MouseEnter and MouseLeave events are handled further down.
    ''' </summary>
    WithEvents fPopup As New Cls_PopupForm(Me)
    ''' <summary>
    ''' Drives both slides. While isOpening is True it moves the form up toward Top, otherwise down
    ''' toward TopFin.
    ''' </summary>
    WithEvents tmAnimation As New Timers.Timer
    ''' <summary>
    ''' Runs the hold phase between the two slides and counts elapsed milliseconds in iCounter.
    ''' </summary>
    WithEvents tmWait As New Timers.Timer
    ''' <summary>
    ''' Runs the fade phase after the hold. It only starts when TimerWaitEnd is greater than 0.
    ''' </summary>
    WithEvents tmWaitEnd As New Timers.Timer
    ''' <summary>
    ''' Milliseconds accumulated by tmWait or tmWaitEnd. It is reset to 0 each time one of those
    ''' phases starts, so both phases reuse it.
    ''' </summary>
    Dim iCounter As Integer
    ''' <summary>
    ''' True while the next animation tick should move the form up. The tick handler sets it to
    ''' False when Top is reached, and it goes back to True when the popup closes.
    ''' </summary>
    Dim isOpening As Boolean = True
    Public bShouldRemainVisible As Boolean = False
    ''' <summary>
    ''' Position and opacity recorded when the opening slide stops. They are restored if the mouse
    ''' interrupts the closing slide, so the form jumps back to where it rested.
    ''' </summary>
    Dim iPrevTop As Integer
    Dim dPrevOpacity As Double

#End Region

#Region "******* Enumeraciones de los Popups *********"

    ''' <summary>
    ''' The integer passed to the constructor is compared with these values. 0 or less skips
    ''' Template entirely, and a value that no Case matches gets only the base Outlook settings.
    ''' </summary>
    Enum Popup_Templates
        NoDefinido = 0
        Outlook = 1
        Outlook_Slide = 2
        Xili_Slide = 3
    End Enum

#End Region

#Region "******* Eventos *********"
    Public Event Click()
    Public Event Close()
    Public Event Flag()
    Public Event Action()
#End Region

#Region "******* Propiedades ******" '"

#Region "******* Propiedades de interfaz de usuario ******" '"

    <Category("Box")>
    Private iTop As System.Int32 = Screen.PrimaryScreen.WorkingArea.Bottom

    ''' <summary>
    ''' Target top edge of the opening slide. The form keeps rising while its Top minus TopDesp is
    ''' still greater than this value.
    ''' </summary>
    Public Property Top() As System.Int32
        Get
            Return iTop
        End Get
        Set(value As System.Int32)
            iTop = value
        End Set
    End Property

    ''' <summary>
    ''' Y coordinate the form starts at. Popup places it there before the first tick.
    ''' </summary>
    Public Property TopIni() As System.Int32 = Screen.PrimaryScreen.WorkingArea.Bottom

    ''' <summary>
    ''' The closing slide keeps moving down while Top plus TopDesp is still below this value.
    ''' </summary>
    Public Property TopFin() As System.Int32 = Screen.PrimaryScreen.WorkingArea.Bottom

    ''' <summary>
    ''' Extra gap from the right edge of the working area. The form's X is computed as Right - Width
    ''' - 5 - Left.
    ''' </summary>
    Public Property Left() As System.Int32 = 0


    ''' <summary>
    ''' Pixels moved per tmAnimation tick in either direction.
    ''' </summary>
    Public Property TopDesp() As System.Int32 = 2

    ''' <summary>
    ''' Starting opacity of the form, and the base value that CalcOpacity adds to on every slide
    ''' tick.
    ''' </summary>
    Public Property Opacity() As System.Double = 0.1

    Public Property OpacityMax() As System.Double = 0.99

    Public Property OpacityStep() As System.Double = 0.05

    ''' <summary>
    ''' Amount subtracted from the opacity on each tmWaitEnd tick, with a floor of 0.
    ''' </summary>
    Public Property OpacityEndStep() As System.Double = 0.05

    Public Property TimerAnimInterval() As System.Int32 = 10

    Public Property TimerWaitInterval() As System.Int32 = 10

    ''' <summary>
    ''' Total milliseconds of the hold phase. With TimerWaitInterval 10, a value of 3000 takes 300
    ''' ticks.
    ''' </summary>
    Public Property TimerWait() As System.Int32 = 3000

    ''' <summary>
    ''' Total milliseconds of the fade phase. 0 skips it, and the closing slide follows the hold
    ''' directly.
    ''' </summary>
    Public Property TimerWaitEnd() As System.Int32 = 0

    Public Property Size() As Drawing.Size = New Drawing.Size(400, 100)

    <Category("Header")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "ControlDark")>
    Public Property HeaderColor() As System.Drawing.Color = System.Drawing.SystemColors.ControlDark

    <Category("Appearance")>
    <DefaultValue(GetType(Color), "Control")>
    Public Property BodyColor() As System.Drawing.Color = System.Drawing.SystemColors.Control

    <Category("TitleTop")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "White")>
    Public Property TitleTopColor() As System.Drawing.Color = System.Drawing.Color.White

    <Category("Title")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Gray")>
    Public Property TitleColor() As System.Drawing.Color = System.Drawing.Color.Gray

    <Category("Content")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "ControlText")>
    Public Property ContentColor() As System.Drawing.Color = System.Drawing.SystemColors.ControlText

    <Category("Appearance")>
    <DefaultValue(GetType(Color), "WindowFrame")>
    Public Property BorderColor() As System.Drawing.Color = System.Drawing.SystemColors.WindowFrame

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "WindowFrame")>
    Public Property ButtonBorderColor() As System.Drawing.Color = System.Drawing.SystemColors.WindowFrame

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Highlight")>
    Public Property ButtonHoverColor() As System.Drawing.Color = System.Drawing.SystemColors.Highlight

    <Category("Appearance")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "HotTrack")>
    Public Property LinkHoverColor() As System.Drawing.Color = System.Drawing.SystemColors.HotTrack

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Highlight")>
    Public Property FlagHoverColor() As System.Drawing.Color = System.Drawing.SystemColors.Highlight

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Highlight")>
    Public Property ActionHoverColor() As System.Drawing.Color = System.Drawing.SystemColors.Highlight

    <Category("Appearance")>
    <System.ComponentModel.DefaultValue(50)>
    Public Property GradientPower() As System.Int32 = 50

    <Category("Content")>
    Public Property ContentFont() As System.Drawing.Font = System.Drawing.SystemFonts.DialogFont

    <Category("Title")>
    Public Property TitleTopFont() As System.Drawing.Font = System.Drawing.SystemFonts.CaptionFont

    <Category("Title")>
    Public Property TitleFont() As System.Drawing.Font = System.Drawing.SystemFonts.CaptionFont

    <Category("Image")>
    Public Property ImagePosition() As System.Drawing.Point = New System.Drawing.Point(12, 21)

    <Category("Image")>
    Public Property ImageTitleTopPosition() As System.Drawing.Point = New System.Drawing.Point(12, 21)

    <Category("Image")>
    Public Property ImageTitlePosition() As System.Drawing.Point = New System.Drawing.Point(12, 21)

    Private szImage As System.Drawing.Size = New System.Drawing.Size(0, 0)

    <Category("Image")>
    Public Property ImageSize() As System.Drawing.Size
        Get
            ' A width of 0 means no size was set, so the getter falls back to the image's own
            ' size, or to 32x32 when there is no image. The other image size properties below
            ' follow the same rule.
            If szImage.Width = 0 Then
                If Image Is Nothing Then
                    Return New Size(32, 32)
                Else
                    Return Image.Size
                End If
            Else
                Return szImage
            End If
        End Get
        Set(value As System.Drawing.Size)
            szImage = value
        End Set
    End Property

    <Category("Image")>
    Public Property Image() As System.Drawing.Image = Nothing

    Private szImageTitleTop As System.Drawing.Size = New System.Drawing.Size(0, 0)

    <Category("Image")>
    Public Property ImageTitleTopSize() As System.Drawing.Size
        Get
            ' The same fallback as ImageSize, based on ImageTitleTop.
            If szImageTitleTop.Width = 0 Then
                If ImageTitleTop Is Nothing Then
                    Return New Size(32, 32)
                Else
                    Return ImageTitleTop.Size
                End If
            Else
                Return szImageTitleTop
            End If
        End Get
        Set(value As System.Drawing.Size)
            szImageTitleTop = value
        End Set
    End Property

    Private szImageTitle As System.Drawing.Size = New System.Drawing.Size(0, 0)

    <Category("Image")>
    Public Property ImageTitleSize() As System.Drawing.Size
        Get
            ' The same fallback as ImageSize, based on ImageTitle.
            If szImageTitle.Width = 0 Then
                If ImageTitle Is Nothing Then
                    Return New Size(32, 32)
                Else
                    Return ImageTitle.Size
                End If
            Else
                Return szImageTitle
            End If
        End Get
        Set(value As System.Drawing.Size)
            szImageTitle = value
        End Set
    End Property

    <Category("Image")>
    Public Property ImageTitleTop() As System.Drawing.Image = Nothing

    <Category("Image")>
    Public Property ImageTitle() As System.Drawing.Image = Nothing

    <Category("Image")>
    Public Property ImageTitleTopName() As String = Nothing

    <Category("Image")>
    Public Property ImageTitleName() As String = Nothing

    <Category("Image")>
    Public Property ImageName() As String = Nothing

    <Category("Image")>
    Public Property ImageFlagRectangle() As System.Drawing.Rectangle = New System.Drawing.Rectangle(8, 41, 24, 60)

    <Category("Image")>
    Public Property ImageFlagPosition() As System.Drawing.Point = New System.Drawing.Point(12, 21)

    Private szImageFlag As System.Drawing.Size = New System.Drawing.Size(0, 0)

    <Category("Image")>
    Public Property ImageFlagSize() As System.Drawing.Size
        Get
            ' The same fallback as ImageSize, based on ImageFlag.
            If szImageFlag.Width = 0 Then
                If ImageFlag Is Nothing Then
                    Return New Size(32, 32)
                Else
                    Return ImageFlag.Size
                End If
            Else
                Return szImageFlag
            End If
        End Get
        Set(value As System.Drawing.Size)
            szImageFlag = value
        End Set
    End Property

    <Category("Image")>
    Public Property ImageFlag() As System.Drawing.Image = Nothing

    <Category("Image")>
    Public Property ImagePath() As String = Nothing

    <Category("Image")>
    Public Property ImageExt() As String = Nothing

    <Category("Image")>
    Public Property SoundExt() As String = Nothing

    <Category("Image")>
    Public Property ImageFlagName() As String = Nothing

    <Category("Image")>
    Public Property ImageActionRectangle() As System.Drawing.Rectangle = New System.Drawing.Rectangle(26, 41, 45, 60)

    <Category("Image")>
    Public Property ImageActionPosition() As System.Drawing.Point = New System.Drawing.Point(12, 21)

    Private szImageAction As System.Drawing.Size = New System.Drawing.Size(0, 0)

    <Category("Image")>
    Public Property ImageActionSize() As System.Drawing.Size
        Get
            ' The same fallback as ImageSize, based on ImageAction.
            If szImageAction.Width = 0 Then
                If ImageAction Is Nothing Then
                    Return New Size(32, 32)
                Else
                    Return ImageAction.Size
                End If
            Else
                Return szImageAction
            End If
        End Get
        Set(value As System.Drawing.Size)
            szImageAction = value
        End Set
    End Property

    <Category("Image")>
    Public Property ImageAction() As System.Drawing.Image = Nothing

    <Category("Image")>
    Public Property ImageActionName() As String = Nothing

    <Category("Sound")>
    Public Property Sound() As String = Nothing

    <Category("Header")>
    <System.ComponentModel.DefaultValue(True)>
    Public Property ShowTitulo() As System.Boolean = True

    <Category("Content")>
    Public Property ContentText() As String

    <Category("Title")>
    Public Property TitleTopText() As String

    <Category("Title")>
    Public Property TitleText() As String

    <Category("Appearance")>
    Public Property TextPadding() As System.Windows.Forms.Padding = New System.Windows.Forms.Padding(0)

    <Category("Header")>
    <System.ComponentModel.DefaultValue(9)>
    Public Property HeaderHeight() As Integer = 9

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(True)>
    Public Property CloseButton() As System.Boolean = True

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(True)>
    Public Property FlagButton() As System.Boolean = True

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(True)>
    Public Property ActionButton() As System.Boolean = True

    <Category("Buttons")>
    <System.ComponentModel.DefaultValue(False)>
    Public Property OptionsButton() As System.Boolean = False

    ''' <summary>
    ''' Declared WithEvents so that its Closed event is handled by tmClosePopup_DropDownClosed,
    ''' which restarts the animation.
    ''' </summary>
    WithEvents ctContextMenu As ContextMenuStrip = Nothing
    ''' <summary>
    ''' Set to True by the form's MouseEnter handler. All three timer handlers check it to interrupt
    ''' their phase.
    ''' </summary>
    Dim isMouseOver As Boolean = False

#End Region

#Region "******* Propiedades de comportamiento *******"

    ''' <summary>
    ''' Set or get the options menu of the popup.
    ''' </summary>
    <Category("Behavior")>
    Public Property OptionsMenu() As ContextMenuStrip
        Get
            Return ctContextMenu
        End Get
        Set(ByVal value As ContextMenuStrip)
            ctContextMenu = value
        End Set
    End Property

#End Region

#End Region

#Region "******* Constructor *******"

    Public Sub New(ByVal Template As Integer, ByVal ImagePath As String, ByVal Titulo_Superior As String, ByVal Titulo As String, ByVal Mensaje As String, ByVal Sonido As String)

        ' Manual start position lets the Location computed in Popup take effect instead of a
        ' position the system picks.
        With fPopup
            .TopMost = True
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            .StartPosition = FormStartPosition.Manual
        End With
        ' The timers tick on the thread that owns the form, which their handlers move and fade.
        tmAnimation.SynchronizingObject = fPopup
        tmWait.SynchronizingObject = fPopup
        tmWaitEnd.SynchronizingObject = fPopup

        ' Popup runs a message loop for the form, so the constructor does not return until
        ' ClosePopup calls Application.ExitThread.
        Fcn_Popup_Template(Template, ImagePath, Titulo_Superior, Titulo, Mensaje, Sonido)

    End Sub

#End Region

#Region "******* Metodos *******'"

#Region "******* Metodos Internos *******" '"

#Region "******* tmAnimation Tick *******"

    ''' <summary>
    ''' Each tick takes one step of the current slide. When the slide reaches its target, or the
    ''' mouse is over the form, the handler hands off to the next phase or ends it.
    ''' </summary>
    Private Sub tmShow_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmAnimation.Elapsed
        ' A tick already queued when the timer was stopped is dropped.
        If Not tmAnimation.Enabled Then Exit Sub
        If isOpening Then
            ' Hovering during the opening slide stops it at full opacity and records the state. No
            ' wait timer is started here, so only a close click or the options menu closing moves
            ' the popup on.
            If isMouseOver Then
                tmAnimation.Stop()
                fPopup.Opacity = Me.OpacityMax
                Me.iPrevTop = fPopup.Top
                Me.dPrevOpacity = fPopup.Opacity
            ElseIf fPopup.Top - Me.TopDesp > Me.Top Then
                ' Any exception from the opacity or position step is discarded, and the next tick
                ' tries again.
                Try
                    With fPopup
                        .Opacity = CalcOpacity(Me.Opacity, Me.OpacityStep)
                        .Top -= Me.TopDesp
                    End With
                Catch ex As Exception
                End Try
            Else
                ' Target reached, so the direction flips for the later closing slide, the rest
                ' state is recorded, and the hold phase starts from 0 ms.
                tmAnimation.Stop()
                isOpening = False
                Me.iPrevTop = fPopup.Top
                Me.dPrevOpacity = fPopup.Opacity
                iCounter = 0
                tmWait.Start()
            End If
        Else
            ' Hovering during the closing slide puts the form back at its rest state and restarts
            ' the hold phase from 0 ms.
            If isMouseOver Then
                fPopup.Top = Me.iPrevTop
                fPopup.Opacity = Me.dPrevOpacity
                tmAnimation.Stop()
                iCounter = 0
                tmWait.Start()
            ElseIf fPopup.Top + Me.TopDesp < Me.TopFin Then
                fPopup.Top += Me.TopDesp
                fPopup.Opacity = CalcOpacity(Me.Opacity, Me.OpacityStep)
            Else
                ' TopFin reached. With the Outlook template TopFin equals Top, so the first
                ' closing tick already lands here.
                tmAnimation.Stop()
                fPopup.Hide()
                isOpening = True
                ClosePopup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick adds the interval to iCounter and raises the opacity by OpacityStep, up to
    ''' OpacityMax. From 0 with a step of 0.01, the opacity reaches 0.99 after 99 ticks.
    ''' </summary>
    Private Sub tmWait_Elapsed(ByVal sender As Object, ByVal e As EventArgs) Handles tmWait.Elapsed
        Dim dOpacity As Double
        If Not tmWait.Enabled Then Exit Sub

        iCounter += tmWait.Interval
        dOpacity = fPopup.Opacity + Me.OpacityStep
        If dOpacity > Me.OpacityMax Then
            dOpacity = Me.OpacityMax
        End If
        fPopup.Opacity = dOpacity

        ' The hold is over. The fade phase follows if one is configured, otherwise the closing
        ' slide starts.
        If iCounter >= Me.TimerWait Then
            tmWait.Stop()
            If Me.TimerWaitEnd > 0 Then
                iCounter = 0
                tmWaitEnd.Start()
            Else
                tmAnimation.Start()
            End If
        End If

        ' This check runs after the end-of-hold check. If the hold has just ended, a timer started
        ' above keeps running, and its own handler deals with the hover.
        If isMouseOver Then
            tmWait.Stop()
            fPopup.Opacity = Me.OpacityMax
        End If
    End Sub

    ''' <summary>
    ''' Each tick adds the interval to iCounter and lowers the opacity by OpacityEndStep, with a
    ''' floor of 0. For the Outlook template, 5000 ms at 10 ms per tick is 500 ticks, and the
    ''' opacity already reaches 0 after 99 of them.
    ''' </summary>
    Private Sub tmWaitEnd_Elapsed(ByVal sender As Object, ByVal e As EventArgs) Handles tmWaitEnd.Elapsed
        Dim dOpacity As Double
        If Not tmWaitEnd.Enabled Then Exit Sub

        iCounter += tmWaitEnd.Interval
        dOpacity = fPopup.Opacity - Me.OpacityEndStep
        If dOpacity < 0 Then
            dOpacity = 0
        End If
        fPopup.Opacity = dOpacity

        ' The fade is over, so the closing slide takes over.
        If iCounter >= Me.TimerWaitEnd Then
            tmWaitEnd.Stop()
            tmAnimation.Start()
        End If

        ' Hovering stops the fade and restores full opacity.
        If isMouseOver Then
            tmWaitEnd.Stop()
            fPopup.Opacity = Me.OpacityMax
        End If
    End Sub

#End Region

#Region "******* Popup Template *******"

    ''' <summary>
    ''' Create Popup View and permite configuración.
    ''' </summary>
    ''' <param name="MyTemplate">Plantilla o estilio del popup, se pueden utilizar 3 valores estaticos para determinar cual escojer.
    ''' Popup_Templates.Outlook, Popup_Templates.Outlook_Slide, Popup_Templates.Xili_Slide
    ''' </param>
    ''' <remarks>2018-04-14</remarks>
    Public Function Fcn_Popup_Template(ByVal MyTemplate As Integer, ByVal ImagePath As String, ByVal Titulo_Superior As String, Titulo As String, Mensaje As String, Sonido As String) As Boolean

        ' The template runs first, so the texts, image path and sound assigned afterwards override
        ' what it set.
        If MyTemplate > 0 Then
            Me.Template(MyTemplate)
        End If
        Me.TitleTopText = Titulo_Superior
        Me.TitleText = Titulo
        Me.ContentText = Mensaje
        Me.ImagePath = ImagePath
        Me.Sound = Sonido

        ' Popup runs the message loop, so this function returns only after the popup has closed.
        Popup(Global.AppContext.AppConfig.PathSettings.MainForm, Global.AppContext.AppConfig.PathSettings.MainFormType)

    End Function

    ''' <summary>
    ''' Función principal que se debe llamar para desplegar el popup.
    ''' </summary>
    ''' <param name="MainForm">Formulario que llama al popup.</param>
    ''' <param name="MainFormType">Tipo del formulario que llama al popup.</param>
    Public Sub Popup(ByVal MainForm As Form, ByVal MainFormType As Type)

        Dim ImagePathName As String
        Dim MyResources As New ComponentModel.ComponentResourceManager(MainFormType)

#Region "******* Propiedades del formulario *******"

        ' The intervals are copied into the timers once here, so interval properties changed later
        ' have no effect on a popup already shown. tmWaitEnd reuses TimerWaitInterval.
        tmAnimation.Interval = Me.TimerAnimInterval
        tmWait.Interval = Me.TimerWaitInterval
        tmWaitEnd.Interval = Me.TimerWaitInterval

        fPopup.Size = Me.Size
        fPopup.Opacity = Me.Opacity
        ' Example: working area Right 1920 and width 280 with Left 50 gives X = 1920 - 280 - 5 -
        ' 50 = 1585, and Y is TopIni.
        fPopup.Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - fPopup.Size.Width - 5 - Me.Left, Me.TopIni)

#End Region

#Region "******* Cargar Imagenes *******"

#Region "******* Cargar Imagen de Titulo *******"
        ' Each image is looked up by name in the project resources first. Only when that returns
        ' Nothing is the file ImagePath & name & "." & ImageExt tried, and a missing file leaves
        ' the image as Nothing. For example, ImagePath "img/", name "x" and ImageExt "png" give
        ' "img/x.png".
        If Me.ImageTitleTopName IsNot Nothing Then
            Me.ImageTitleTop = CType(My.Resources.ResourceManager.GetObject(Me.ImageTitleTopName), Drawing.Image)
            If Me.ImageTitleTop Is Nothing Then
                ImagePathName = Me.ImagePath & Me.ImageTitleTopName & "." & Me.ImageExt
                If My.Computer.FileSystem.FileExists(ImagePathName) Then
                    Me.ImageTitleTop = Drawing.Image.FromFile(ImagePathName)
                End If
            End If
        End If
#End Region

#Region "******* Cargar Imagen de boton de Titulo *******"
        ' The same resource-then-file lookup, for the title image.
        If Me.ImageTitleName IsNot Nothing Then
            Me.ImageTitle = CType(My.Resources.ResourceManager.GetObject(Me.ImageTitleName), Drawing.Image)
            If Me.ImageTitle Is Nothing Then
                ImagePathName = Me.ImagePath & Me.ImageTitleName & "." & Me.ImageExt
                If My.Computer.FileSystem.FileExists(ImagePathName) Then
                    Me.ImageTitle = Drawing.Image.FromFile(ImagePathName)
                End If
            End If
        End If
#End Region

#Region "******* Cargar Imagen Principal *******"
        ' The same resource-then-file lookup, for the main content image.
        If Me.ImageName IsNot Nothing Then
            Me.Image = CType(My.Resources.ResourceManager.GetObject(Me.ImageName), Drawing.Image)
            If Me.Image Is Nothing Then
                ImagePathName = Me.ImagePath & Me.ImageName & "." & Me.ImageExt
                If My.Computer.FileSystem.FileExists(ImagePathName) Then
                    Me.Image = Drawing.Image.FromFile(ImagePathName)
                End If
            End If
        End If
#End Region

#Region "******* Cargar Imagen de boton de Flag *******"
        ' The same resource-then-file lookup, for the flag button image.
        If Me.ImageFlagName IsNot Nothing Then
            Me.ImageFlag = CType(My.Resources.ResourceManager.GetObject(Me.ImageFlagName), Drawing.Image)
            If Me.ImageFlag Is Nothing Then
                ImagePathName = Me.ImagePath & Me.ImageFlagName & "." & Me.ImageExt
                If My.Computer.FileSystem.FileExists(ImagePathName) Then
                    Me.ImageFlag = Drawing.Image.FromFile(ImagePathName)
                End If
            End If
        End If
#End Region

#Region "******* Cargar Imagen de boton de Accion *******"
        ' The same resource-then-file lookup, for the action button image.
        If Me.ImageActionName IsNot Nothing Then
            Me.ImageAction = CType(My.Resources.ResourceManager.GetObject(Me.ImageActionName), Drawing.Image)
            If Me.ImageAction Is Nothing Then
                ImagePathName = Me.ImagePath & Me.ImageActionName & "." & Me.ImageExt
                If My.Computer.FileSystem.FileExists(ImagePathName) Then
                    Me.ImageAction = Drawing.Image.FromFile(ImagePathName)
                End If
            End If
        End If
#End Region

#End Region

#Region "******* Cargar Sonido *******"

        ' Len of Nothing is 0, so an unset Sound skips playback.
        If Len(Me.Sound) > 0 Then
            Try
                ' If playing the resource throws, the file ImagePath & Sound & "." & SoundExt is
                ' played instead, and a missing file is silently skipped.
                My.Computer.Audio.Play(My.Resources.ResourceManager.GetObject(Me.Sound), AudioPlayMode.Background)
            Catch ex As Exception
                ImagePathName = Me.ImagePath & Me.Sound & "." & Me.SoundExt

                If My.Computer.FileSystem.FileExists(ImagePathName) Then
                    My.Computer.Audio.Play(ImagePathName)
                End If
            End Try
        End If
#End Region

#Region "******* Mostrar Popup *******"

        ' The timer starts before the form is shown. Application.Run then pumps messages on this
        ' thread until Application.ExitThread.
        tmAnimation.Start()
        fPopup.Show()
        Application.Run(fPopup)

#End Region

    End Sub

    ''' <summary>
    ''' Función que permite seleccionar una plantilla o tipo de despliegue del componente.
    ''' </summary>
    ''' <param name="MyTemplate">Se debe ingresar de 0 a 3 para seleccionar la plantilla deseada.</param>
    ''' <remarks>Esta función determina entre otras cosas la posición del formulario en la pantalla, la posición de los objetos que la conforman, los colores, tamaños y textos.</remarks>
    Public Sub Template(ByVal MyTemplate As Integer)

        'Colors
        Me.BorderColor = System.Drawing.Color.DarkGray
        ' Every assignment before the Select runs for each template and makes up the base Outlook
        ' look. The Select then overrides only what the slide variants change.
        Me.ButtonHoverColor = System.Drawing.Color.SeaGreen
        Me.HeaderColor = System.Drawing.Color.DarkGray
        Me.TitleTopColor = System.Drawing.Color.White
        Me.TitleColor = System.Drawing.Color.SteelBlue
        Me.BodyColor = System.Drawing.Color.Gainsboro
        Me.ContentColor = System.Drawing.Color.SteelBlue
        Me.LinkHoverColor = System.Drawing.Color.SeaGreen

        'Fonts
        Me.TitleTopFont = New System.Drawing.Font(ChrW(97), 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleFont = New System.Drawing.Font(ChrW(97), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentFont = New System.Drawing.Font(ChrW(97), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        'Images
        Me.ImagePath = ""
        Me.ImageExt = "png"
        Me.SoundExt = ""
        Me.TextPadding = New Padding(5)

        'Behavior
        Me.Opacity = 0
        Me.OpacityMax = 0.99
        Me.OpacityStep = 0.01
        Me.OpacityEndStep = 0.01

        'Images/Title
        Me.ImageTitleTopName = ""
        ' Explicit sizes stop the image size getters from falling back to the images' own sizes.
        Me.ImageTitleTopSize = New Drawing.Size(12, 12)
        Me.ImageTitleTopPosition = New Point(5, 2)
        Me.ImageTitleName = ""
        Me.ImageTitleSize = New Drawing.Size(26, 26)
        Me.ImageTitlePosition = New Point(12, 13)

        'Images/Content/Icon
        Me.ImageName = "t7envelope"
        Me.ImageSize = New Drawing.Size(26, 26)
        Me.ImagePosition = New Point(12, 13)

        'Images/Buttons/Flag
        Me.ImageFlagName = "outlook_pin_up"
        Me.ImageFlagSize = New Drawing.Size(16, 16)
        Me.ImageFlagPosition = New Point(10, 42)
        Me.ImageFlagRectangle = New Rectangle(8, 41, 24, 60)

        'Image/Buttons/Action
        Me.ImageActionName = "outlook_options"
        Me.ImageActionSize = New Drawing.Size(16, 16)
        Me.ImageActionPosition = New Point(26, 42)
        Me.ImageActionRectangle = New Rectangle(26, 41, 45, 60)

        'Behavior
        Me.Sound = "Archivos_QuavevanSounds_DesktopAlert_ogg"
        Me.TimerAnimInterval = 10
        Me.TopDesp = 2
        Me.TimerWait = 3000
        Me.TimerWaitInterval = 10
        ' Only the base Outlook template keeps a fade phase. Both slide variants below set it back
        ' to 0.
        Me.TimerWaitEnd = 5000

        'Dimensiones
        Me.Size = New Drawing.Size(280, 70)
        ' With a working area bottom of 1040, Top becomes 910. Because TopIni and TopFin are also
        ' 910, the Outlook template does not slide: the first opening tick sees 908 > 910 fail,
        ' and the first closing tick sees 912 < 910 fail.
        Me.Top = Screen.PrimaryScreen.WorkingArea.Bottom - 130
        Me.Left = 50
        Me.TopIni = Me.Top
        Me.TopFin = Me.Top

        Select Case MyTemplate
            ' Start and end at the bottom of the working area, so the form slides up to Top and
            ' later back down. There is no fade phase.
            Case Popup_Templates.Outlook_Slide

                'Dimensiones
                Me.TopIni = Screen.PrimaryScreen.WorkingArea.Bottom
                Me.TopFin = Screen.PrimaryScreen.WorkingArea.Bottom

                'Behavior
                Me.TimerWaitEnd = 0
                Me.OpacityEndStep = 0

            ' Uses the same slide and timing as Outlook_Slide, plus its own colors, a taller
            ' header and empty image names.
            Case Popup_Templates.Xili_Slide

                'Colors
                Me.TitleTopColor = System.Drawing.Color.White
                Me.TitleColor = System.Drawing.Color.DimGray
                Me.BodyColor = System.Drawing.Color.White
                Me.ContentColor = System.Drawing.Color.SlateGray

                'Header
                Me.HeaderHeight = 16

                'Contents/Texts
                Me.ImageTitleTopName = ""
                Me.ImageTitleName = ""
                Me.ImageName = ""
                Me.ImageFlagName = ""
                Me.ImageActionName = ""

                'Dimensiones
                Me.TopIni = Screen.PrimaryScreen.WorkingArea.Bottom
                Me.TopFin = Screen.PrimaryScreen.WorkingArea.Bottom

                'Behavior
                Me.TimerWaitEnd = 0
                Me.OpacityEndStep = 0

        End Select

    End Sub

#End Region

    Private Function CalcOpacity(ByVal dOpacity As Double, ByVal dStep As Double) As Double

        ' The returned opacity grows as the form rises. Example: height 70, working area height
        ' 1040 and form Top 1000 give full 40 and total 28, so the result is dOpacity + 0.28 -
        ' dStep. At Top 910, full is 130, total is 91, and the result is dOpacity + 0.91 - dStep.
        ' Both callers pass Me.Opacity, so the value depends only on position and does not build
        ' up from tick to tick.
        Dim anim As Integer = Me.fPopup.Height
        Dim full As Integer = Screen.PrimaryScreen.WorkingArea.Height - Me.fPopup.Top
        Dim total As Double = anim / 100 * full

        Return dOpacity + (total) / 100 - dStep

    End Function

#Region "******* Accione Click, Close, Flag y Action *******"

    ''' <summary>
    ''' Close is raised before the teardown, so its handlers run while the form and the message loop
    ''' still exist.
    ''' </summary>
    Private Sub fPopup_CloseClick() Handles fPopup.CloseClick
        RaiseEvent Close()
        ClosePopup()
    End Sub

    ''' <summary>
    ''' Stopping all three timers makes any tick already queued exit at its Enabled check. Resetting
    ''' isOpening lets a later animation start with the opening slide again.
    ''' </summary>
    Private Sub ClosePopup()
        tmAnimation.Stop()
        tmWait.Stop()
        tmWaitEnd.Stop()
        fPopup.Hide()
        isOpening = True
        ' Ends only this thread's message loop, the one started in Popup, and closes its form.
        Application.ExitThread()
    End Sub

    Private Sub fPopup_LinkClick() Handles fPopup.LinkClick
        RaiseEvent Click()
    End Sub

    Private Sub fPopup_FlagClick() Handles fPopup.FlagClick
        RaiseEvent Flag()
    End Sub

    Private Sub fPopup_ActionClick() Handles fPopup.ActionClick
        RaiseEvent Action()
    End Sub

    ''' <summary>
    ''' Only sets the flag. Each running timer handler acts on it at its next tick.
    ''' </summary>
    Private Sub ContentPopup_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles fPopup.MouseEnter

        Me.isMouseOver = True

    End Sub

    Private Sub fPopup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fPopup.MouseLeave

    End Sub

    ''' <summary>
    ''' Restarts tmAnimation in whichever direction isOpening currently holds.
    ''' </summary>
    Private Sub tmClosePopup_DropDownClosed(ByVal Sender As Object,
                                            ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ctContextMenu.Closed
        Me.bShouldRemainVisible = False
        tmAnimation.Start()
    End Sub

    Private Sub fPopup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fPopup.Paint

    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
