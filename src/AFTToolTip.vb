' Adds ToolTip, ToolTipTitle, ToolTipImage and ToolTipOrientation properties to controls and
' ToolStripItems as an extender provider, and keeps each value in a hashtable keyed by the
' extended object. Setting text, title or image hooks or unhooks mouse handlers. Entering an
' object records _control and _item, then a show overload sizes the tip, either through the Popup
' event or through AFTToolTipRenderer, and builds a TooltipForm. That form draws its background
' and content into a bitmap, places itself and hands the bitmap to the window through the shared
' device-context helpers below. A timer fades it in and out in 10 % steps, and a second timer
' starts the close after AutoClose milliseconds. There is at most one tip window, because every
' show first closes the current one.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Runtime.InteropServices

<ProvideProperty("ToolTipTitle", GetType(Control)), _
 ProvideProperty("ToolTip", GetType(Control)), _
 ProvideProperty("ToolTipImage", GetType(Control)), _
 ProvideProperty("ToolTipOrientation", GetType(Control)) _
 >
Partial Public Class AFTToolTip
    Inherits Component
    Implements IExtenderProvider

    ''' <summary>
    ''' Has the layout of the Win32 blend structure, but the managed UpdateLayeredWindow reads only
    ''' SourceConstantAlpha, and only when it is below 255.
    ''' </summary>
    Private Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    ' The user32/gdi32 calls that put the tip's bitmap on screen, done here (Mono has no user32 and
    ' its gdi32 lacks these): a device context is a handle these functions keep with the object
    ' selected into it; UpdateLayeredWindow moves and sizes the window and shows the bitmap selected
    ' into hdcSrc as its background; DeleteObject frees a GetHbitmap handle, which under Mono is a
    ' GDI+ image (elsewhere gdi32 frees it).
    Private Shared ReadOnly DCObjects As New Dictionary(Of IntPtr, IntPtr)
    ''' <summary>
    ''' Source of pseudo device-context handles: each CreateCompatibleDC raises it by one, so
    ''' handles run 1, 2, 3… and are not reused while the program runs; DCObjects maps each live
    ''' handle to its selected bitmap handle, or IntPtr.Zero when none is selected.
    ''' </summary>
    Private Shared LastDC As Integer
    ''' <summary>
    ''' Fails, leaving the window untouched, when hWnd is not a Form or hdcSrc has no bitmap
    ''' selected; otherwise shows an Image built from the selected handle as the unscaled background
    ''' and sets the bounds; hdcDst, pptSrc, crKey and dwFlags are not read.
    ''' </summary>
    Private Shared Function UpdateLayeredWindow(ByVal hWnd As IntPtr, ByVal hdcDst As IntPtr, ByRef pptDst As Point, ByRef psize As Size, ByVal hdcSrc As IntPtr, ByRef pptSrc As Point, ByVal crKey As Integer, ByRef pBlend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
        Dim Window As System.Windows.Forms.Form = TryCast(System.Windows.Forms.Control.FromHandle(hWnd), System.Windows.Forms.Form)
        If Window Is Nothing OrElse Not DCObjects.ContainsKey(hdcSrc) OrElse DCObjects(hdcSrc) = IntPtr.Zero Then Return False
        ' The old background is kept and disposed only after the new one is assigned, so the form
        ' never holds a disposed image.
        Dim OldImage As System.Drawing.Image = Window.BackgroundImage
        Window.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Window.BackgroundImage = System.Drawing.Image.FromHbitmap(DCObjects(hdcSrc))
        Window.Bounds = New System.Drawing.Rectangle(pptDst, psize)
        ' Opacity only changes for a constant alpha below 255, for example 128 gives 128/255 ≈
        ' 0.50; setBitmap always passes 255.
        If pBlend.SourceConstantAlpha < 255 Then Window.Opacity = pBlend.SourceConstantAlpha / 255
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Return True
    End Function
    ''' <summary>
    ''' Ignores hWnd and makes a fresh pseudo DC exactly like CreateCompatibleDC, so setBitmap's
    ''' screen DC is also a DCObjects entry that ReleaseDC has to remove.
    ''' </summary>
    Private Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr
        Return CreateCompatibleDC(IntPtr.Zero)
    End Function
    ''' <summary>
    ''' Returns 1 when the handle was registered and removed, and 0 otherwise.
    ''' </summary>
    Private Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
        Return If(DCObjects.Remove(hDC), 1, 0)
    End Function
    ''' <summary>
    ''' The argument is ignored; the new handle starts with no object selected, so
    ''' UpdateLayeredWindow rejects it until SelectObject stores a bitmap.
    ''' </summary>
    Private Shared Function CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr
        LastDC += 1
        DCObjects(New IntPtr(LastDC)) = IntPtr.Zero
        Return New IntPtr(LastDC)
    End Function
    Private Shared Function DeleteDC(ByVal hDC As IntPtr) As Boolean
        Return DCObjects.Remove(hDC)
    End Function
    ''' <summary>
    ''' Returns the previously selected handle so the caller can restore it; an unregistered DC gets
    ''' IntPtr.Zero and nothing is stored.
    ''' </summary>
    Private Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
        If Not DCObjects.ContainsKey(hDC) Then Return IntPtr.Zero
        SelectObject = DCObjects(hDC)
        DCObjects(hDC) = hObject
    End Function
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        ' The Mono runtime is recognised by the presence of the Mono.Runtime type;
        ' GdipDisposeImage returns status 0 on success.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Return GdipDisposeImage(hObject) = 0
        Return Gdi32DeleteObject(hObject)
    End Function
    Private Declare Function Gdi32DeleteObject Lib "gdi32.dll" Alias "DeleteObject" (ByVal hObject As IntPtr) As Boolean
    <DllImport("gdiplus")> Private Shared Function GdipDisposeImage(ByVal image As IntPtr) As Integer
    End Function
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer

    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Sub ReleaseCapture Lib "user32.dll" ()

    ''' <summary>
    ''' WS_EX_LAYERED goes into CreateParams; ULW_ALPHA and the AC_ values only fill arguments that
    ''' the managed UpdateLayeredWindow does not read.
    ''' </summary>
    Const WS_EX_LAYERED As Integer = &H80000
    Const ULW_ALPHA As Integer = &H2
    Const AC_SRC_OVER As Integer = &H0
    Const AC_SRC_ALPHA As Integer = &H1
    Const WS_EX_TRANSPARENT As Long = &H20

    ''' <summary>
    ''' The one live tip window; every show closes it first, and invokeClose sets it back to
    ''' Nothing.
    ''' </summary>
    Private _form As TooltipForm

    ''' <summary>
    ''' Popup and Draw are raised when OwnerDraw or OwnerDrawBackground is set, with Popup's Size
    ''' becoming the window size; DrawBackground is raised only for OwnerDrawBackground.
    ''' </summary>
    Public Event Popup As PopupEventHandler
    Public Event Draw As DrawEventHandler
    Public Event DrawBackground As DrawBackgroundEventHandler

    ''' <summary>
    ''' When set, the form that contains it owns the tip window, and it is checked before _control's
    ''' form.
    ''' </summary>
    Private _parent As Control
    ''' <summary>
    ''' The hovered control, or for a ToolStripItem its current parent strip; used for
    ''' PointToScreen, for the cursor size and for finding the owner form, and cleared by
    ''' ctrlMouseLeave.
    ''' </summary>
    Private _control As Control
    ''' <summary>
    ''' The hovered ToolStripItem whose tip tsiMouseEnter shows, Nothing for a control's tip: the tip's
    ''' text, title, image and orientation, also when it paints, come from the item, not from its strip
    ''' in _control.
    ''' </summary>
    Private _item As Object

    ''' <summary>
    ''' Interval of the fade timer in milliseconds; 0 or less means no timer and no fading, so tips
    ''' open fully drawn and close at once.
    ''' </summary>
    Private _animationSpeed As Integer
    ''' <summary>
    ''' Counted in fade-timer ticks, not milliseconds: with Delay 100 and AnimationSpeed 20, about
    ''' 100 × 20 ms = 2 s pass invisibly before the first alpha step.
    ''' </summary>
    Private _delay As Integer
    ''' <summary>
    ''' Ticks waited so far; it lives on the provider, so it carries across tips and only DoClose
    ''' resets it.
    ''' </summary>
    Private _delayCounter As Integer
    ''' <summary>
    ''' Copied into TooltipForm's shared field on every show, while the drawing code reads this
    ''' instance field through mPopup.
    ''' </summary>
    Private _showShadow As Boolean

    ''' <summary>
    ''' Milliseconds from showing until the close begins; used only when _enableAutoClose is True
    ''' and the value is above 0.
    ''' </summary>
    Private _autoClose As Integer
    Private _enableAutoClose As Boolean
    ''' <summary>
    ''' Either flag sends sizing through Popup and content drawing through Draw; only
    ''' _ownerDrawBackground also replaces the built-in background.
    ''' </summary>
    Private _ownerDraw As Boolean
    Private _ownerDrawBackground As Boolean

    ''' <summary>
    ''' Picks the show overload and the rectangle or point that the mouse-enter handlers use.
    ''' </summary>
    Private _location As ToolTipLocation
    ''' <summary>
    ''' Treated as client coordinates of _control for both CustomClient and CustomScreen, since both
    ''' go through show(control, Point) and PointToScreen.
    ''' </summary>
    Private _customLocation As Point
    ''' <summary>
    ''' Bottom colour of the vertical background gradient, which starts white at the top.
    ''' </summary>
    Private _backgroundcolor As Color

    ''' <summary>
    ''' Keyed by the extended Control or ToolStripItem; a missing key reads as the default, which is
    ''' an empty string, Nothing, or MiddleRight for orientations.
    ''' </summary>
    Private _texts, _titles As Hashtable
    Private _images As Hashtable
    Private _orientations As Hashtable

    ''' <summary>
    ''' Creates the per-extendee tables and gives the properties the defaults their DefaultValue
    ''' attributes declare.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _texts = New Hashtable
        _titles = New Hashtable
        _images = New Hashtable
        _orientations = New Hashtable
        _animationSpeed = 20
        _delay = 100
        _showShadow = True
        _autoClose = 3000
        _enableAutoClose = True
    End Sub

    ''' <summary>
    ''' Places the tip at the mouse pointer: closes the current tip, measures the new one and
    ''' creates a TooltipForm that positions and shows itself in its constructor.
    ''' </summary>
    Overloads Sub show(ByVal control As Control)
        TooltipForm._showShadow = _showShadow

        _control = control

        If (_form IsNot Nothing) Then
            ' invokeClose closes at once without a fade, so the old and new windows never overlap.
            _form.invokeClose()
        End If

        Dim toolTipSize As Size

        ' In owner-draw mode the size is whatever the Popup handlers leave in args.Size; InitTip
        ' still makes the bitmaps at least 1×1 pixel.
        If _ownerDraw Or _ownerDrawBackground Then
            Dim args As PopupEventArgs
            args = New PopupEventArgs()

            RaiseEvent Popup(Me, args)
            toolTipSize = args.Size
        Else
            ' If(_item, _control) reads the hovered ToolStripItem's values when one is set, and
            ' otherwise the control's own.
            Dim title As String = GetToolTipTitle(If(_item, _control))
            Dim text As String = GetToolTip(If(_item, _control))
            Dim img As Image = GetToolTipImage(If(_item, _control))
            toolTipSize = AFTToolTipRenderer.measureSize(title, text, img)
        End If

        _form = New TooltipForm(Me, toolTipSize)
    End Sub

    ''' <summary>
    ''' Places the tip at a point given in _control's client coordinates; ReLocate(Point) converts
    ''' it to screen coordinates.
    ''' </summary>
    Overloads Sub show(ByVal control As Control, ByVal location As Point)
        TooltipForm._showShadow = _showShadow

        _control = control

        If (_form IsNot Nothing) Then
            _form.invokeClose()
        End If

        Dim toolTipSize As Size

        If (_ownerDraw Or _ownerDrawBackground) Then
            Dim args As PopupEventArgs
            args = New PopupEventArgs()

            RaiseEvent Popup(Me, args)
            toolTipSize = args.Size
        Else
            Dim title As String = GetToolTipTitle(If(_item, _control))
            Dim text As String = GetToolTip(If(_item, _control))
            Dim img As Image = GetToolTipImage(If(_item, _control))

            toolTipSize = AFTToolTipRenderer.measureSize(title, text, img)
        End If

        _form = New TooltipForm(Me, toolTipSize, location)
    End Sub

    ''' <summary>
    ''' Places the tip 5 pixels below the bottom of rect at rect.X, in _control's client
    ''' coordinates; the orientation may move rect first.
    ''' </summary>
    Overloads Sub show(ByVal control As Control, ByVal rect As Rectangle)
        TooltipForm._showShadow = _showShadow
        _control = control

        If (_form IsNot Nothing) Then
            _form.invokeClose()
        End If

        Dim toolTipSize As Size

        If (_ownerDraw Or _ownerDrawBackground) Then
            Dim args As PopupEventArgs
            args = New PopupEventArgs()

            RaiseEvent Popup(Me, args)
            toolTipSize = args.Size
        Else
            Dim title As String = GetToolTipTitle(If(_item, _control))
            Dim text As String = GetToolTip(If(_item, _control))
            Dim img As Image = GetToolTipImage(If(_item, _control))

            toolTipSize = AFTToolTipRenderer.measureSize(title, text, img)
            ' rect is passed ByRef, so the orientation shifts the rectangle handed to TooltipForm;
            ' in owner-draw mode this step is skipped and rect is used unchanged.
            SetAutoLocationFromToolTipOrientation(_control, rect, toolTipSize)
        End If

        _form = New TooltipForm(Me, toolTipSize, rect)
    End Sub

    ''' <summary>
    ''' Moves the rectangle's top-left corner while keeping its size, and ReLocate(Rectangle) then
    ''' puts the tip at (X, Y + Height + 5). Example for MiddleRight with a control 80 wide and 24
    ''' high and a tip 40 high: the location becomes (80, 0 − 20 − 15 = −35), the bottom becomes
    ''' −11, and the tip appears at client point (80, −6).
    ''' </summary>
    Private Sub SetAutoLocationFromToolTipOrientation(ByVal control As Control, ByRef tooltipBounds As Rectangle, ByVal tooltipSize As Size)
        Dim alignment As ContentAlignment = GetToolTipOrientation(If(_item, control))

        Try
            Select Case alignment
                Case ContentAlignment.BottomCenter
                    ' The / operator divides as Double and the result is converted to Integer with
                    ' banker's rounding, so a width of 81 gives 40.5, which becomes 40.
                    tooltipBounds.Location = New Point(0 + control.Width / 2, 0)
                Case ContentAlignment.BottomLeft
                    tooltipBounds.Location = New Point(-15, 0)
                Case ContentAlignment.BottomRight
                    tooltipBounds.Location = New Point(0 + control.Width, 0)
                Case ContentAlignment.MiddleCenter
                    tooltipBounds.Location = New Point(0 + control.Width / 2, 0 - tooltipSize.Height / 2 - 15)
                Case ContentAlignment.MiddleLeft
                    tooltipBounds.Location = New Point(-15, 0 - tooltipSize.Height / 2 - 15)
                Case ContentAlignment.MiddleRight
                    tooltipBounds.Location = New Point(0 + control.Width, 0 - tooltipSize.Height / 2 - 15)
                Case ContentAlignment.TopCenter
                    tooltipBounds.Location = New Point(0 + control.Width / 2, 0 - tooltipSize.Height - 15)
                Case ContentAlignment.TopLeft
                    tooltipBounds.Location = New Point(-15, 0 - tooltipSize.Height - 15)
                Case ContentAlignment.TopRight
                    tooltipBounds.Location = New Point(0 + control.Width, 0 - tooltipSize.Height - 15)
                ' Values outside the nine named alignments keep the rectangle at the control's
                ' origin.
                Case Else
                    tooltipBounds.Location = New Point(0, 0)
            End Select
        Catch ex As Exception
            tooltipBounds.Location = New Point(0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Starts closing the current tip, with a fade when AnimationSpeed is above 0; it does nothing
    ''' without a tip, and exceptions are swallowed.
    ''' </summary>
    Public Sub hide()

        Try
            If (_form Is Nothing) Then
                Return
            End If

            _form.DoClose()
        Catch ex As Exception
        End Try
    End Sub

    <DefaultValue("")> _
    <Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Function GetToolTip(ByVal obj As Object) As String
        Dim toolTip As String
        toolTip = _texts.Item(obj)

        If toolTip Is Nothing Then
            toolTip = String.Empty
        End If

        Return toolTip
    End Function

    <Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Sub SetToolTip(ByVal obj As Object, ByVal value As String)
        If value Is Nothing Then
            value = String.Empty
        End If

        If (value.Length = 0) Then
            _texts.Remove(obj)
        Else
            _texts.Item(obj) = value
        End If

        ' hasToolTipEntry looks at title, text and image together, so clearing the text keeps the
        ' handlers while a title or image remains.
        If (hasToolTipEntry(obj)) Then
            If (TypeOf obj Is Control) Then
                Dim ctl As Control

                ctl = obj
                RemoveHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
                RemoveHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
                RemoveHandler ctl.MouseDown, AddressOf ctrlMouseDown
                AddHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
                AddHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
                AddHandler ctl.MouseDown, AddressOf ctrlMouseDown
            ElseIf (TypeOf obj Is ToolStripItem) Then
                Dim tsi As ToolStripItem

                tsi = obj
                RemoveHandler tsi.MouseEnter, AddressOf tsiMouseEnter
                RemoveHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
                RemoveHandler tsi.MouseDown, AddressOf ctrlMouseDown
                AddHandler tsi.MouseEnter, AddressOf tsiMouseEnter
                AddHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
                AddHandler tsi.MouseDown, AddressOf ctrlMouseDown
            End If
        ElseIf (TypeOf obj Is Control) Then
            Dim ctl As Control

            ctl = obj
            RemoveHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
            RemoveHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
            RemoveHandler ctl.MouseDown, AddressOf ctrlMouseDown
        ElseIf (TypeOf obj Is ToolStripItem) Then
            Dim tsi As ToolStripItem

            tsi = obj
            RemoveHandler tsi.MouseEnter, AddressOf tsiMouseEnter
            RemoveHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
            RemoveHandler tsi.MouseDown, AddressOf ctrlMouseDown
        End If
    End Sub

    <DefaultValue("")> _
    Public Function GetToolTipTitle(ByVal ctrl As Object) As String
        Dim title As String
        title = _titles.Item(ctrl)

        If title Is Nothing Then
            title = String.Empty
        End If

        Return title
    End Function

    ''' <summary>
    ''' Keeps the same rules as SetToolTip: an empty title removes the entry, and the handlers
    ''' follow whether any of title, text or image remains.
    ''' </summary>
    Sub SetToolTipTitle(ByVal obj As Object, ByVal value As String)
        If value Is Nothing Then
            value = String.Empty
        End If

        If (value.Length = 0) Then
            _titles.Remove(obj)
        Else
            _titles.Item(obj) = value
        End If

        If (hasToolTipEntry(obj)) Then
            If (TypeOf obj Is Control) Then
                Dim ctl As Control

                ctl = obj
                RemoveHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
                RemoveHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
                RemoveHandler ctl.MouseDown, AddressOf ctrlMouseDown
                AddHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
                AddHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
                AddHandler ctl.MouseDown, AddressOf ctrlMouseDown
            ElseIf (TypeOf obj Is ToolStripItem) Then
                Dim tsi As ToolStripItem

                tsi = obj
                RemoveHandler tsi.MouseEnter, AddressOf tsiMouseEnter
                RemoveHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
                RemoveHandler tsi.MouseDown, AddressOf ctrlMouseDown
                AddHandler tsi.MouseEnter, AddressOf tsiMouseEnter
                AddHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
                AddHandler tsi.MouseDown, AddressOf ctrlMouseDown
            End If
        ElseIf (TypeOf obj Is Control) Then
            Dim ctl As Control

            ctl = obj
            RemoveHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
            RemoveHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
            RemoveHandler ctl.MouseDown, AddressOf ctrlMouseDown
        ElseIf (TypeOf obj Is ToolStripItem) Then
            Dim tsi As ToolStripItem

            tsi = obj
            RemoveHandler tsi.MouseEnter, AddressOf tsiMouseEnter
            RemoveHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
            RemoveHandler tsi.MouseDown, AddressOf ctrlMouseDown
        End If
    End Sub

    <DefaultValue(GetType(Image), "Nothing")> _
    <Editor(GetType(ImageEditor), GetType(UITypeEditor))> _
    Public Function GetToolTipImage(ByVal ctrl As Object) As Image
        Dim img As Image

        ' Returns Nothing when no image is stored.
        img = _images.Item(ctrl)
        Return img
    End Function

    <Editor(GetType(ImageEditor), GetType(UITypeEditor))> _
    Sub SetToolTipImage(ByVal obj As Object, ByVal value As Image)
        If (value Is Nothing) Then
            _images.Remove(obj)
        Else
            _images.Item(obj) = value
        End If

        If (hasToolTipEntry(obj)) Then
            If (TypeOf obj Is Control) Then
                Dim ctl As Control

                ctl = obj
                RemoveHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
                RemoveHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
                RemoveHandler ctl.MouseDown, AddressOf ctrlMouseDown
                AddHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
                AddHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
                AddHandler ctl.MouseDown, AddressOf ctrlMouseDown
            ElseIf (TypeOf obj Is ToolStripItem) Then
                Dim tsi As ToolStripItem

                tsi = obj
                RemoveHandler tsi.MouseEnter, AddressOf tsiMouseEnter
                RemoveHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
                RemoveHandler tsi.MouseDown, AddressOf ctrlMouseDown
                AddHandler tsi.MouseEnter, AddressOf tsiMouseEnter
                AddHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
                AddHandler tsi.MouseDown, AddressOf ctrlMouseDown
            End If
        ElseIf (TypeOf obj Is Control) Then
            Dim ctl As Control

            ctl = obj
            RemoveHandler ctl.MouseEnter, AddressOf ctrlMouseEnter
            RemoveHandler ctl.MouseLeave, AddressOf ctrlMouseLeave
            RemoveHandler ctl.MouseDown, AddressOf ctrlMouseDown
        ElseIf (TypeOf obj Is ToolStripItem) Then
            Dim tsi As ToolStripItem

            tsi = obj
            RemoveHandler tsi.MouseEnter, AddressOf tsiMouseEnter
            RemoveHandler tsi.MouseLeave, AddressOf ctrlMouseLeave
            RemoveHandler tsi.MouseDown, AddressOf ctrlMouseDown
        End If
    End Sub

    <DefaultValue(ContentAlignment.MiddleRight)> _
    <Editor(GetType(ContentAlignmentEditor), GetType(UITypeEditor))> _
    Public Function GetToolTipOrientation(ByVal obj As Object) As ContentAlignment
        Dim alignment As ContentAlignment

        If (_orientations.Item(obj) = 0) Then
            alignment = ContentAlignment.MiddleRight
        Else
            alignment = _orientations.Item(obj)
        End If

        Return alignment
    End Function

    <DefaultValue(ContentAlignment.MiddleRight)> _
    <Editor(GetType(ContentAlignmentEditor), GetType(UITypeEditor))> _
    Public Sub SetToolTipOrientation(ByVal obj As Object, ByVal orientation As ContentAlignment)
        If (orientation = 0) Then
            _orientations.Item(obj) = ContentAlignment.MiddleRight
        Else
            _orientations.Item(obj) = orientation
        End If
    End Sub

    ''' <summary>
    ''' Accepts every Control except Forms, including classes derived from Form, and every
    ''' ToolStripItem.
    ''' </summary>
    Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        If (TypeOf extendee Is Control) Then
            'extended: label -- textbox
            If TypeOf extendee Is Form Then
                Return False
            Else
                Return True
            End If
        ElseIf (TypeOf extendee Is ToolStripItem) Then
            'extend: menuitem - contextmenu
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Clears the text, title and image tables and starts closing the current tip through DoClose;
    ''' _orientations and the mouse handlers on the extended objects are left as they are.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
            _texts.Clear()
            _titles.Clear()
            _images.Clear()

            If (_form IsNot Nothing) Then
                _form.DoClose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Called by drawBitmap with the content rectangle: owner-draw mode raises Draw, and otherwise
    ''' the renderer paints the title, text and image of the hovered item or control.
    ''' </summary>
    Private Sub invokeDraw(ByVal g As System.Drawing.Graphics, ByVal rect As Rectangle)

        If _ownerDraw Or _ownerDrawBackground Then
            Dim args As DrawEventArgs
            args = New DrawEventArgs(g, rect)

            RaiseEvent Draw(Me, args)
        Else
            Dim title As String = GetToolTipTitle(If(_item, _control))
            Dim text As String = GetToolTip(If(_item, _control))
            Dim img As Image = GetToolTipImage(If(_item, _control))
            AFTToolTipRenderer.drawToolTip(title, text, img, g, rect)
        End If
    End Sub

    ''' <summary>
    ''' Only called by drawBackground when OwnerDrawBackground is set, and it always raises
    ''' DrawBackground.
    ''' </summary>
    Private Sub invokeDrawBackground(ByVal g As System.Drawing.Graphics, ByVal rect As Rectangle)
        Dim args As DrawEventArgs
        args = New DrawEventArgs(g, rect)

        RaiseEvent DrawBackground(Me, args)
    End Sub

    ''' <summary>
    ''' Asks the renderer whether the control's title, text and image together amount to a tip.
    ''' </summary>
    Private Function hasToolTip(ByVal ctrl As Control) As Boolean
        Dim title As String
        Dim text As String
        Dim img As Image

        text = GetToolTip(ctrl)
        title = GetToolTipTitle(ctrl)
        img = GetToolTipImage(ctrl)

        Return AFTToolTipRenderer.containsToolTip(title, text, img)
    End Function

    ''' <summary>
    ''' Reads the title table directly, replacing Nothing with an empty string, and gets the text
    ''' through GetToolTip; the image may be Nothing when passed to containsToolTip.
    ''' </summary>
    Private Function hasToolTipEntry(ByVal obj As Object) As Boolean
        Dim title As String = _titles.Item(obj)
        Dim img As Image = _images.Item(obj)

        If title Is Nothing Then
            title = String.Empty
        End If

        Return AFTToolTipRenderer.containsToolTip(title, GetToolTip(obj), img)
    End Function

    ''' <summary>
    ''' Clears _item so that the value lookups use the control itself; _location values other than
    ''' the four listed show nothing.
    ''' </summary>
    Private Sub ctrlMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        _control = sender
        _item = Nothing

        Select Case _location
            Case ToolTipLocation.Auto
                Dim rect As Rectangle
                ' With Auto the rectangle is the control's whole client area at (0, 0), and the
                ' orientation then moves it.
                rect = New Rectangle(0, 0, _control.Bounds.Width, _control.Bounds.Height)
                show(_control, rect)
            Case ToolTipLocation.MousePointer
                show(_control)
            Case ToolTipLocation.CustomClient
                show(_control, _customLocation)
            Case ToolTipLocation.CustomScreen
                Dim sloc As Point
                sloc = _customLocation
                show(_control, sloc)
        End Select
    End Sub

    Private Sub ctrlMouseLeave(ByVal sender As Object, ByVal e As EventArgs)

        ' Hides only when the sender is the same object as _control, so a late leave event from a
        ' control other than the current one does not close its tip.
        If sender Is _control Then
            _control = Nothing
            hide()
        End If
    End Sub

    ''' <summary>
    ''' Any mouse button pressed on a hooked control or item closes the tip.
    ''' </summary>
    Private Sub ctrlMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        hide()
    End Sub

    ''' <summary>
    ''' Shows the tip of a ToolStripItem: the parent strip becomes _control for positioning and
    ''' ownership, while _item supplies the tip's values.
    ''' </summary>
    Private Sub tsiMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsi As ToolStripItem

        tsi = sender
        _control = tsi.GetCurrentParent()
        _item = tsi

        Select Case _location
            Case ToolTipLocation.Auto
                Dim rect As Rectangle
                ' Spans the item's horizontal extent over the strip height minus 2: an item at X
                ' 50 and 60 wide on a strip 25 high gives (50, 0, 60, 23) before the orientation
                ' moves it.
                rect = New Rectangle(tsi.Bounds.X, 0, tsi.Bounds.Width, _control.Height - 2)
                show(_control, rect)
            Case ToolTipLocation.MousePointer
                show(_control)
            Case ToolTipLocation.CustomClient
                show(_control, _customLocation)
            Case ToolTipLocation.CustomScreen
                Dim sloc As Point
                sloc = _customLocation
                show(_control, sloc)
        End Select
    End Sub


    ''' <summary>
    ''' Read when a tip window is built and again when it closes, so a change affects the next show.
    ''' </summary>
    <DefaultValue(20)> _
    Public Property AnimationSpeed() As Integer
        Get
            Return _animationSpeed
        End Get
        Set(ByVal value As Integer)
            _animationSpeed = value
        End Set
    End Property

    ''' <summary>
    ''' Counted in fade-timer ticks; see _delay.
    ''' </summary>
    <DefaultValue(100)> _
    Public Property Delay() As Integer
        Get
            Return _delay
        End Get
        Set(ByVal value As Integer)
            _delay = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property ShowShadow() As Boolean
        Get
            Return _showShadow
        End Get
        Set(ByVal value As Boolean)
            _showShadow = value
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds; TooltipForm ignores the value when it is 0 or less.
    ''' </summary>
    <DefaultValue(3000)> _
    Public Property AutoClose() As Integer
        Get
            Return _autoClose
        End Get
        Set(ByVal value As Integer)
            _autoClose = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property EnableAutoClose() As Boolean
        Get
            Return _enableAutoClose
        End Get
        Set(ByVal value As Boolean)
            _enableAutoClose = value
        End Set
    End Property

    ''' <summary>
    ''' Makes Popup decide the size and Draw paint the content.
    ''' </summary>
    <DefaultValue(False)> _
    Public Property OwnerDraw() As Boolean
        Get
            Return _ownerDraw
        End Get
        Set(ByVal value As Boolean)
            _ownerDraw = value
        End Set
    End Property

    ''' <summary>
    ''' Also makes Popup decide the size and Draw paint the content, and in addition hands the whole
    ''' background to DrawBackground.
    ''' </summary>
    <DefaultValue(False)> _
    Public Property OwnerDrawBackground() As Boolean
        Get
            Return _ownerDrawBackground
        End Get
        Set(ByVal value As Boolean)
            _ownerDrawBackground = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses how the mouse-enter handlers place the tip.
    ''' </summary>
    <DefaultValue(GetType(ToolTipLocation), "Auto")> _
    Public Property Location() As ToolTipLocation
        Get
            Return _location
        End Get
        Set(ByVal value As ToolTipLocation)
            _location = value
        End Set
    End Property

    ''' <summary>
    ''' Read as client coordinates of the hovered control or parent strip.
    ''' </summary>
    <DefaultValue(GetType(Point), "0,0")> _
    Public Property CustomLocation() As Point
        Get
            Return _customLocation
        End Get
        Set(ByVal value As Point)
            _customLocation = value
        End Set
    End Property

    ''' <summary>
    ''' Has no DefaultValue, and InitTip does not assign it.
    ''' </summary>
    Public Property BackColor() As Color
        Get
            Return _backgroundcolor
        End Get
        Set(ByVal value As Color)
            _backgroundcolor = value
        End Set
    End Property

    Partial Private Class TooltipForm
        Inherits Form

        ''' <summary>
        ''' Shared by every tip window and set by each show; the drawing code reads
        ''' mPopup._showShadow.
        ''' </summary>
        Public Shared _showShadow As Boolean
        ''' <summary>
        ''' Set by DoClose, which turns the same fade timer from fading in to fading out.
        ''' </summary>
        Private _closing As Boolean
        Const BORDER_MARGIN As Integer = 1
        ''' <summary>
        ''' The placement rectangle given to the third constructor.
        ''' </summary>
        Private _rect As Rectangle
        Private _path As Drawing2D.GraphicsPath

        ''' <summary>
        ''' bgBitmap holds the fully drawn tip; tBitmap is the alpha-scaled copy shown during a
        ''' fade.
        ''' </summary>
        Private bgBitmap As Bitmap
        Private tBitmap As Bitmap
        ''' <summary>
        ''' _timer exists only when AnimationSpeed is above 0, and _tmrClose only when auto close is
        ''' enabled with a positive AutoClose.
        ''' </summary>
        Private _timer As Timer
        Private _tmrClose As Timer

        ''' <summary>
        ''' Screen position worked out by ReLocate and applied by ShowTip.
        ''' </summary>
        Private mNormalPos As Point
        Private mCurrentBounds As Rectangle
        Private mPopup As AFTToolTip
        Private mTimerStarted As Date
        Private mProgress As Double

        Const CS_DROPSHADOW As Integer = &H20000
        Const SW_NOACTIVATE As Integer = &H4
        Const WS_EX_TOOLWINDOW As Long = &H80L
        Const SWP_NOSIZE As Integer = &H1
        Const SWP_NOMOVE As Integer = &H2
        Const SWP_NOACTIVATE As Integer = &H10
        Const WS_POPUP As Integer = &H80000000
        Private HWND_TOPMOST As IntPtr

        Private mx, _my As Integer
        ''' <summary>
        ''' Fade level in percent, from 0 to 100 in steps of 10.
        ''' </summary>
        Private _alpha As Integer
        Private Shared mBackgroundImage As Image

        <DllImport("user32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal flags As Integer) As Integer
        End Function

        ''' <summary>
        ''' The three placements of AFTToolTip.show: at the pointer, at a point in the control's
        ''' client coordinates, or below a rectangle of the control. Each draws the tip into its
        ''' bitmaps, shows it at that place and fades it in when AnimationSpeed is above 0.
        ''' </summary>
        Public Sub New(ByVal popup As AFTToolTip, ByVal size As Size)
            ' InitTip has to come first, since it sets the Size that ReLocate reads, and ShowTip
            ' uses the mNormalPos that ReLocate computes.
            InitTip(popup, size)
            ReLocate()
            ShowTip()
        End Sub

        Public Sub New(ByVal popup As AFTToolTip, ByVal size As Size, ByVal location As Point)
            InitTip(popup, size)
            ReLocate(location)
            ShowTip()
        End Sub

        Public Sub New(ByVal popup As AFTToolTip, ByVal size As Size, ByVal rect As Rectangle)
            InitTip(popup, size)
            _rect = rect
            ReLocate(rect)
            ShowTip()
        End Sub

        ''' <summary>
        ''' Configures a borderless topmost window of the measured size, draws the tip once into
        ''' bgBitmap and creates the timers without starting them.
        ''' </summary>
        Private Sub InitTip(ByVal popup As AFTToolTip, ByVal size As Size)
            mPopup = popup
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            TopMost = True
            Me.Size = size
            ' Bitmap rejects a zero width or height, so a 0×0 measured size still gives a 1×1
            ' bitmap.
            bgBitmap = New Bitmap(Math.Max(size.Width, 1), Math.Max(size.Height, 1), Imaging.PixelFormat.Format32bppArgb)
            tBitmap = New Bitmap(bgBitmap.Width, bgBitmap.Height, Imaging.PixelFormat.Format32bppArgb)
            drawBitmap()
            If mPopup._animationSpeed > 0 Then
                _timer = New Timer With {.Interval = mPopup._animationSpeed}
                AddHandler _timer.Tick, AddressOf Me.Showing
            End If
            If mPopup._enableAutoClose AndAlso mPopup._autoClose > 0 Then
                _tmrClose = New Timer With {.Interval = mPopup._autoClose}
                AddHandler _tmrClose.Tick, AddressOf Me.AutoClosing
            End If
        End Sub

        ''' <summary>
        ''' Shows the window without taking the focus, owned by the control's form (invokeClose
        ''' detaches it again), fully drawn or at alpha 0 for the fade-in.
        ''' </summary>
        Private Sub ShowTip()
            ' The position is set before Show so the window first appears at its final place.
            Location = mNormalPos
            Dim frm As Form = Nothing
            If mPopup._parent IsNot Nothing Then frm = mPopup._parent.FindForm()
            If frm Is Nothing AndAlso mPopup._control IsNot Nothing Then frm = mPopup._control.FindForm()
            If frm IsNot Nothing Then frm.AddOwnedForm(Me)
            Show()
            ' For a fade-in the first frame is fully transparent, and Showing then raises the
            ' alpha.
            If _timer IsNot Nothing Then
                _alpha = 0
                drawTransparentBitmap()
                setBitmap(tBitmap)
                _timer.Start()
            Else
                _alpha = 100
                setBitmap(bgBitmap)
            End If
            ' The auto-close time counts from here, so it includes the Delay ticks spent before
            ' the fade-in.
            If _tmrClose IsNot Nothing Then _tmrClose.Start()
        End Sub

        ''' <summary>
        ''' Lets Show display the tip without taking the focus from the hovered control.
        ''' </summary>
        Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Copies bgBitmap into tBitmap with each pixel's alpha scaled by _alpha/100 and its colour
        ''' kept: an alpha of 255 at _alpha 30 gives CInt(76.5) = 76. The per-pixel loop grows with
        ''' the tip's area on every fade step.
        ''' </summary>
        Private Sub drawTransparentBitmap()
            Dim gsd As Drawing.Graphics = Drawing.Graphics.FromImage(tBitmap)
            gsd.Clear(Color.Transparent)
            gsd.Dispose()

            Dim px As Color
            For h As Integer = 0 To bgBitmap.Height - 1
                For w As Integer = 0 To bgBitmap.Width - 1
                    px = bgBitmap.GetPixel(w, h)
                    px = Color.FromArgb(CInt(_alpha * px.A / 100), px.R, px.G, px.B)
                    tBitmap.SetPixel(w, h, px)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Without owner drawing, paints a rounded white-to-BackColor gradient with a grey border,
        ''' and with a shadow when ShowShadow is set; otherwise clears the bitmap and lets
        ''' DrawBackground paint.
        ''' </summary>
        Private Sub drawBackground(ByVal g As System.Drawing.Graphics)
            If (mPopup._ownerDrawBackground = False) Then
                If (mPopup._showShadow) Then

                    Dim internalRect As Rectangle
                    Dim shadowRect As Rectangle

                    ' With a shadow the body shrinks by 4 pixels, and the shadow has the same size
                    ' offset by (4, 4), so it shows along the right and bottom edges.
                    internalRect = New Rectangle(0, 0, Width - 4, Height - 4)
                    shadowRect = New Rectangle(4, 4, Width - 4, Height - 4)

                    Dim shadowPath As Drawing2D.GraphicsPath
                    shadowPath = AFTDrawing.roundedRectangle(shadowRect, 4, 4, 4, 4)

                    Dim pthGrBrush As Drawing2D.PathGradientBrush
                    pthGrBrush = New System.Drawing.Drawing2D.PathGradientBrush(shadowPath)
                    ' A path gradient runs from position 0 at the path's boundary to 1 at its
                    ' centre point, so the shadow goes from transparent at the edge through alpha
                    ' 16 and 32 to 128 at the centre.
                    Dim InterpolationColors(3) As Color
                    Dim blendPts(3) As Single
                    Dim cBlend As New Drawing2D.ColorBlend()
                    InterpolationColors(0) = Color.FromArgb(0, 0, 0, 0)
                    InterpolationColors(1) = Color.FromArgb(16, 0, 0, 0)
                    InterpolationColors(2) = Color.FromArgb(32, 0, 0, 0)
                    InterpolationColors(3) = Color.FromArgb(128, 0, 0, 0)
                    ' The positions are divided by the longer side so the first two bands stay
                    ' about 4 pixels wide each: a 196×46 shadow gives 4/196 ≈ 0.02 and 8/196 ≈
                    ' 0.04.
                    If (shadowRect.Width > shadowRect.Height) Then
                        blendPts(0) = 0.0F
                        blendPts(1) = 4 / shadowRect.Width
                        blendPts(2) = 8 / shadowRect.Width
                        blendPts(3) = 1.0F
                    ElseIf (shadowRect.Width < shadowRect.Height) Then
                        blendPts(0) = 0.0F
                        blendPts(1) = 4 / shadowRect.Height
                        blendPts(2) = 8 / shadowRect.Height
                        blendPts(3) = 1.0F
                    Else
                        blendPts(0) = 0.0F
                        blendPts(1) = 4 / shadowRect.Width
                        blendPts(2) = 8 / shadowRect.Width
                        blendPts(3) = 1.0F
                    End If

                    cBlend.Colors = InterpolationColors
                    cBlend.Positions = blendPts

                    pthGrBrush.InterpolationColors = cBlend

                    ' Sets the centre point from the longer side: the middle of the width with Y
                    ' at Bottom − Width/2 for a wide shadow, the rectangle's centre for a square
                    ' one, and X at Right − Height/2 for a tall one.
                    If (shadowRect.Width > shadowRect.Height) Then
                        pthGrBrush.CenterPoint = New Point(CInt((shadowRect.X + shadowRect.Width / 2)), CInt((shadowRect.Bottom - shadowRect.Width / 2)))
                    ElseIf (shadowRect.Width = shadowRect.Height) Then
                        pthGrBrush.CenterPoint = New Point(CInt((shadowRect.X + shadowRect.Width / 2)), CInt((shadowRect.Y + shadowRect.Height / 2)))
                    Else
                        pthGrBrush.CenterPoint = New Point(CInt((shadowRect.Right - shadowRect.Height / 2)), CInt((shadowRect.Y + shadowRect.Height / 2)))
                    End If
                    Dim internalPath As Drawing2D.GraphicsPath
                    internalPath = AFTDrawing.roundedRectangle(internalRect, 2, 2, 2, 2)

                    Dim lGrBrush As Drawing2D.LinearGradientBrush
                    lGrBrush = New Drawing2D.LinearGradientBrush(internalRect, Color.FromArgb(255, 255, 255), mPopup._backgroundcolor, Drawing2D.LinearGradientMode.Vertical)

                    'draw background
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    ' Clearing to transparent keeps the corners outside the rounded path
                    ' see-through once the bitmap is shown with its alpha.
                    g.Clear(Color.Transparent)
                    g.FillPath(pthGrBrush, shadowPath)
                    g.FillPath(lGrBrush, internalPath)
                    Using borderPen As New Pen(Color.FromArgb(118, 118, 118))
                        g.DrawPath(borderPen, internalPath)
                    End Using

                    lGrBrush.Dispose()
                    internalPath.Dispose()
                    shadowPath.Dispose()
                    pthGrBrush.Dispose()
                Else

                    Dim internalRect As Rectangle
                    ' Without a shadow the body fills the whole window.
                    internalRect = New Rectangle(0, 0, Width, Height)
                    Dim internalPath As Drawing2D.GraphicsPath
                    internalPath = AFTDrawing.roundedRectangle(internalRect, 2, 2, 2, 2)
                    Dim rct As Rectangle = New Rectangle(0, 0, Width, Height)
                    Dim lGrBrush As Drawing2D.LinearGradientBrush
                    lGrBrush = New Drawing2D.LinearGradientBrush(rct, Color.FromArgb(255, 255, 255), mPopup._backgroundcolor, Drawing2D.LinearGradientMode.Vertical)
                    'draw background
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    g.Clear(Color.Transparent)
                    g.FillPath(lGrBrush, internalPath)
                    Using borderPen As New Pen(Color.FromArgb(118, 118, 118))
                        g.DrawPath(borderPen, internalPath)
                    End Using

                    lGrBrush.Dispose()
                    internalPath.Dispose()
                End If
            Else
                ' The handler gets a rectangle one pixel smaller than the window, so lines drawn
                ' on its right and bottom edges stay inside the bitmap.
                g.Clear(Color.Transparent)
                mPopup.invokeDrawBackground(g, New Rectangle(0, 0, Width - 1, Height - 1))
            End If
        End Sub

        ''' <summary>
        ''' Paints bgBitmap with the background first and then the content inside an inset
        ''' rectangle; a 200×100 tip gives (3, 3, 190, 90) with a shadow and (3, 3, 194, 94) without
        ''' one.
        ''' </summary>
        Private Sub drawBitmap()
            Dim g As System.Drawing.Graphics
            g = Drawing.Graphics.FromImage(bgBitmap)
            drawBackground(g)

            Dim rect As Rectangle
            If (mPopup.OwnerDrawBackground = False) Then
                If (mPopup._showShadow) Then
                    rect.X = 3
                    rect.Y = 3
                    rect.Width = Width - 10
                    rect.Height = Height - 10
                Else
                    rect.X = 3
                    rect.Y = 3
                    rect.Width = Width - 6
                    rect.Height = Height - 6
                End If
            Else
                ' With an owner-drawn background, Draw receives the whole window less one pixel,
                ' the same rectangle DrawBackground got.
                rect = New Rectangle(0, 0, Width - 1, Height - 1)
            End If

            mPopup.invokeDraw(g, rect)

            g.Dispose()
        End Sub

        ''' <summary>
        ''' Hands a bitmap to the window: it takes two pseudo DCs, selects an HBITMAP made from the
        ''' bitmap and calls UpdateLayeredWindow. The Finally part removes both DC entries and frees
        ''' the HBITMAP even after a failure, and a swallowed exception leaves the previous frame on
        ''' screen.
        ''' </summary>
        Private Sub setBitmap(ByVal aBmp As Bitmap)
            Dim screenDc As IntPtr = GetDC(IntPtr.Zero)
            Dim memDc As IntPtr = CreateCompatibleDC(screenDc)
            Dim hBitmap As IntPtr = IntPtr.Zero
            Dim oldBmp As IntPtr = IntPtr.Zero

            Try
                ' GetHbitmap fills transparent areas with the given background colour, here fully
                ' transparent black.
                hBitmap = aBmp.GetHbitmap(Color.FromArgb(0))
                oldBmp = SelectObject(memDc, hBitmap)

                Dim size As New Size(aBmp.Width, aBmp.Height)
                Dim pointSource As New Point(0, 0)
                ' The window's current position is passed, so only the image and the size change.
                Dim topPos As New Point(Me.Left, Me.Top)
                Dim blend As New BLENDFUNCTION With {
                    .BlendOp = AC_SRC_OVER,
                    .BlendFlags = 0,
                    .SourceConstantAlpha = 255,
                    .AlphaFormat = AC_SRC_ALPHA
                }
                ' The Boolean result is not checked; a False leaves the previous background in
                ' place.
                UpdateLayeredWindow(Me.Handle, screenDc, topPos, size, memDc, pointSource, 0, blend, ULW_ALPHA)
            Catch ex As Exception

            Finally
                ReleaseDC(IntPtr.Zero, screenDc)
                If (hBitmap <> IntPtr.Zero) Then
                    ' The previous selection is restored first because GDI does not delete a
                    ' bitmap that is still selected into a DC.
                    SelectObject(memDc, oldBmp)
                    DeleteObject(hBitmap)
                End If
                DeleteDC(memDc)
            End Try
        End Sub

        ''' <summary>
        ''' Adds the layered extended style to the window's creation parameters.
        ''' </summary>
        Protected Overrides ReadOnly Property CreateParams() As CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams

                cp.ExStyle = cp.ExStyle Or WS_EX_LAYERED

                Return cp
            End Get
        End Property

        ''' <summary>
        ''' Disposes the timers and both bitmaps that this form created.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If (disposing) Then
                If (_tmrClose IsNot Nothing) Then
                    _tmrClose.Dispose()
                End If

                If (_timer IsNot Nothing) Then
                    _timer.Dispose()
                End If

                If (bgBitmap IsNot Nothing) Then
                    bgBitmap.Dispose()
                End If

                If (tBitmap IsNot Nothing) Then
                    tBitmap.Dispose()
                End If
            End If

            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Places the tip below and to the right of the pointer, offset by the control's cursor
        ''' size, and moves it left or up when it would pass the primary screen's working-area width
        ''' or height. Example: pointer (1800, 500), cursor 32×32, tip 200 wide, working width 1920:
        ''' 1832 + 200 &gt; 1920, so X becomes 1632.
        ''' </summary>
        Private Sub ReLocate()
            Dim screenRect As Rectangle
            screenRect = Screen.PrimaryScreen.WorkingArea

            Dim ctlCursor As Cursor
            ctlCursor = mPopup._control.Cursor

            Dim ctlWidth, ctlHeight As Integer

            ctlWidth = Width
            ctlHeight = Height

            mNormalPos = MousePosition
            mNormalPos.X = mNormalPos.X + ctlCursor.Size.Width
            mNormalPos.Y = mNormalPos.Y + ctlCursor.Size.Height

            If (mNormalPos.X + ctlWidth) > screenRect.Width Then
                mNormalPos.X = mNormalPos.X - ctlWidth
            End If
            If (mNormalPos.Y + ctlHeight) > screenRect.Height Then
                ' Moving up by the tip height plus the cursor height puts the tip above the
                ' pointer instead of below it.
                mNormalPos.Y = mNormalPos.Y - (ctlHeight + ctlCursor.Size.Height)
            End If
        End Sub

        ''' <summary>
        ''' Converts a client point of _control to screen coordinates, with the same edge shifts as
        ''' the pointer placement but no cursor offset.
        ''' </summary>
        Private Sub ReLocate(ByVal location As Point)
            Dim screenRect As Rectangle
            screenRect = Screen.PrimaryScreen.WorkingArea

            Dim ctlWidth, ctlHeight As Integer

            ctlWidth = Width
            ctlHeight = Height

            'Get the screen position of the tip
            mNormalPos = mPopup._control.PointToScreen(location)
            If (mNormalPos.X + ctlWidth) > screenRect.Width Then
                mNormalPos.X = mNormalPos.X - ctlWidth
            End If
            If (mNormalPos.Y + ctlHeight) > screenRect.Height Then
                mNormalPos.Y = mNormalPos.Y - ctlHeight
            End If
        End Sub


        ''' <summary>
        ''' Places the tip at rect.X, 5 pixels below rect.Bottom, in screen coordinates; unlike the
        ''' other two placements, it makes no screen-edge shift.
        ''' </summary>
        Private Sub ReLocate(ByVal rect As Rectangle)
            Dim screenRect As Rectangle
            screenRect = Screen.PrimaryScreen.WorkingArea

            Dim ctlform As Point

            ctlform.X = rect.X
            ctlform.Y = rect.Bottom + 5

            Dim ctlWidth, ctlHeight As Integer

            ctlWidth = Width
            ctlHeight = Height

            'Get the screen position of the tip
            mNormalPos = mPopup._control.PointToScreen(ctlform)
        End Sub

        ''' <summary>
        ''' One tick handler serves both directions. Fading in, it waits until the shared counter
        ''' reaches Delay, then adds 10 per tick and stops at 100, which takes ten ticks, about 200
        ''' ms at a speed of 20. Fading out, it subtracts 10 per tick and closes at 0; since every
        ''' step is 10, a fade-out started during a fade-in still lands exactly on 0. An exception
        ''' stops the timer and leaves the current frame showing.
        ''' </summary>
        Private Sub Showing(ByVal sender As Object, ByVal e As EventArgs)
            If Not _closing Then
                If _alpha = 100 Then
                    _timer.Stop()
                Else
                    Try
                        If mPopup._delayCounter >= mPopup._delay Then
                            _alpha += 10
                            drawTransparentBitmap()
                            setBitmap(tBitmap)
                        Else
                            mPopup._delayCounter += 1
                        End If
                    Catch ex As Exception
                        _timer.Stop()
                    End Try
                End If
            Else
                If _alpha = 0 Then
                    _timer.Stop()
                    ' The handler is detached before invokeClose so no later tick can act on the
                    ' closed form.
                    RemoveHandler _timer.Tick, AddressOf Me.Showing
                    Me.invokeClose()
                Else
                    Try
                        _alpha -= 10
                        drawTransparentBitmap()
                        setBitmap(tBitmap)
                    Catch ex As Exception
                        _timer.Stop()
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' With animation it sets _closing and starts the fade timer, which also works if the
        ''' fade-in is still running; without animation it closes at once. It then resets the delay
        ''' counter so the next tip waits the full Delay again.
        ''' </summary>
        Friend Sub DoClose()
            If (mPopup._animationSpeed > 0) Then
                _closing = True
                _timer.Start()
            Else
                Me.invokeClose()
            End If

            mPopup._delayCounter = 0
        End Sub

        ''' <summary>
        ''' Closes the tip that mPopup._form currently refers to, clears that reference, takes this
        ''' form out of the owner form's owned list and closes this form; the steps sit in a Finally
        ''' block.
        ''' </summary>
        Friend Sub invokeClose()
            With mPopup
                Try

                Finally
                    ._form.Close()
                    ._form = Nothing

                    ' The same lookup order as ShowTip, _parent before _control, so the owner that
                    ' added this form is the one that removes it.
                    If (mPopup._parent IsNot Nothing) Then
                        Dim frm As Form = mPopup._parent.FindForm()
                        If (frm IsNot Nothing) Then
                            frm.RemoveOwnedForm(Me)
                        End If
                    ElseIf (mPopup._control IsNot Nothing) Then
                        Dim frm As Form = mPopup._control.FindForm()
                        If (frm IsNot Nothing) Then
                            frm.RemoveOwnedForm(Me)
                        End If
                    End If

                    Me.Close()
                End Try
            End With
        End Sub

        ''' <summary>
        ''' Runs on each auto-close tick and starts the same close as hide, with a fade when
        ''' AnimationSpeed is above 0.
        ''' </summary>
        Private Sub AutoClosing(ByVal sender As Object, ByVal e As EventArgs)
            DoClose()
        End Sub
    End Class

End Class
