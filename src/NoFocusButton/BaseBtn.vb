' Draws an owner-painted button whose face is rebuilt into a bitmap from a state string that the
' drawing code reads as MouseLeave, MouseEnter or MouseDown. Mouse and focus handlers move that
' state through MouseButtonState, which repaints only on a real change. makeFace then draws either
' the image assigned to that state or, when none is set, defaultFace's gradient, centred caption
' and border. Most appearance setters call repaintFace, while corner radius, corner selection and
' resizing go through changeShape, which rebuilds the rounded Region before repainting. The
' onlyFaceOfMouseLeave flag pins the state to MouseLeave.
Imports AIPGroup
Imports System.Windows.Forms
Imports DrawBorderOfControl.BorderOfControl
Imports 按钮背景图函数库.buttonGradientBackground
Imports System.Drawing
Imports RoundRectRegion

Public Class BaseBtn
    Inherits 有定时器的按钮
    ''' <summary>
    ''' Raised at the end of defaultFace, before its Graphics is disposed, so handlers can draw over
    ''' the built-in face; it is not raised when a state image is drawn instead.
    ''' </summary>
    Public Event editDefaultFaceBMP(ByRef g As System.Drawing.Graphics, ByRef faceBMP As System.Drawing.Bitmap)
    Public Event showWhichCornerChanged As EventHandler
    ''' <summary>
    ''' When True, MouseButtonState's setter stores MouseLeave whatever value it is given, so the
    ''' face never follows the mouse or focus.
    ''' </summary>
    Private onlyFaceOfMouseLeaveValue As Boolean = False
    Public Property onlyFaceOfMouseLeave() As Boolean
        Get
            Return onlyFaceOfMouseLeaveValue
        End Get
        Set(ByVal value As Boolean)
            onlyFaceOfMouseLeaveValue = value
        End Set
    End Property

    Private CornerRadiusValue As Integer = 0
    Private FaceOfMouseLeaveValue As System.Drawing.Image = Nothing
    Private FaceOfMouseEnterValue As System.Drawing.Image = Nothing
    Private FaceOfMouseDownValue As System.Drawing.Image = Nothing
    Private FaceTextValue As String = ""
    ''' <summary>
    ''' Current face state; the drawing code upper-cases it and acts only on MOUSELEAVE, MOUSEENTER
    ''' and MOUSEDOWN.
    ''' </summary>
    Private MouseButtonStateValue As String = "MouseLeave"
    ''' <summary>
    ''' Corner selection string passed both to the region builder in changeShape and to the edge
    ''' drawers in defaultFace, together with CornerRadius.
    ''' </summary>
    Private showWhichCornerValue As String = "ABCD"
    Public Property showWhichCorner() As String
        Get
            Return Me.showWhichCornerValue
        End Get
        Set(ByVal value As String)
            Me.showWhichCornerValue = value
            ' Which corners are rounded has changed, so the region is rebuilt, and changeShape
            ' also repaints.
            Me.changeShape()
            RaiseEvent showWhichCornerChanged(Me, New System.EventArgs)
        End Set
    End Property

    Public Event FaceOfMouseLeaveChanged As EventHandler
    Public Event FaceOfMouseEnterChanged As EventHandler
    Public Event FaceOfMouseDownChanged As EventHandler
    Public Event CornerRadiusChanged As EventHandler
    Public Event FaceTextChanged As EventHandler
    ''' <summary>
    ''' Shared repaint hook for every setter and handler here; Refresh invalidates the control and
    ''' paints it at once, and subclasses can override this to change how a face update is
    ''' triggered.
    ''' </summary>
    Overridable Sub repaintFace()
        Me.Refresh()

    End Sub


    Public Property CornerRadius() As Integer
        Get


            Return CornerRadiusValue
        End Get
        Set(ByVal value As Integer)
            CornerRadiusValue = value
            ' Rebuilds the clipping region for the new radius and repaints before listeners hear
            ' of the change.
            changeShape()
            RaiseEvent CornerRadiusChanged(Me, New System.EventArgs)

        End Set
    End Property


    Public Property FaceOfMouseLeave() As System.Drawing.Image
        Get
            Return FaceOfMouseLeaveValue
        End Get
        Set(ByVal value As Image)
            FaceOfMouseLeaveValue = value
            repaintFace()
            RaiseEvent FaceOfMouseLeaveChanged(Me, New System.EventArgs)
        End Set
    End Property


    Public Property FaceOfMouseEnter() As System.Drawing.Image
        Get
            Return FaceOfMouseEnterValue
        End Get
        Set(ByVal value As Image)
            FaceOfMouseEnterValue = value
            repaintFace()
            RaiseEvent FaceOfMouseEnterChanged(Me, New System.EventArgs)
        End Set
    End Property


    Public Property FaceOfMouseDown() As System.Drawing.Image
        Get
            Return FaceOfMouseDownValue
        End Get
        Set(ByVal value As Image)
            FaceOfMouseDownValue = value
            repaintFace()
            RaiseEvent FaceOfMouseDownChanged(Me, New System.EventArgs)
        End Set
    End Property

    Public Property FaceText() As String
        Get
            Return FaceTextValue
        End Get
        Set(ByVal value As String)
            FaceTextValue = value
            repaintFace()
            RaiseEvent FaceTextChanged(Me, New System.EventArgs)


        End Set
    End Property
    ''' <summary>
    ''' The setter compares case-sensitively and repaints only on a change: with
    ''' onlyFaceOfMouseLeave True, a MouseDown request becomes MouseLeave, matches the stored value,
    ''' and nothing is redrawn.
    ''' </summary>
    Public Property MouseButtonState() As String
        Get
            Return MouseButtonStateValue
        End Get
        Set(ByVal value As String)
            Dim tempStatus As String = ""
            If onlyFaceOfMouseLeaveValue = True Then
                tempStatus = "MouseLeave"
            Else
                tempStatus = value
            End If
            If tempStatus.Equals(MouseButtonStateValue) = False Then
                MouseButtonStateValue = tempStatus
                repaintFace()

            End If

        End Set
    End Property
    ''' <summary>
    ''' Draws str centred both horizontally and vertically within rct; the StringFormat is disposed
    ''' here, while the brush and font stay with the caller.
    ''' </summary>
    Public Shared Sub 居中写字(ByRef g As Graphics, ByVal str As String, ByVal font As Font, ByVal brush As Brush, ByVal rct As Rectangle)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(str, font, brush, rct, sf)
        sf.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the fallback face into returnBMP, creating a client-sized bitmap when Nothing is
    ''' passed. It draws a state-chosen vertical gradient, then the caption, then the border, and
    ''' then raises editDefaultFaceBMP. It opens its own Graphics on the bitmap, so it draws onto
    ''' the same image makeFace is drawing on.
    ''' </summary>
    Public Overridable Sub defaultFace(ByRef returnBMP As System.Drawing.Bitmap)

        Dim 画刷 As Bitmap
        Dim 前景色 As Color

        Dim g As Graphics
        Dim h As Integer
        Dim defaultR As Rectangle


        Dim ms As String
        Dim w As Integer
        With Me.ClientRectangle
            w = .Width
            h = .Height
            defaultR = New Rectangle(.Left, .Top, .Width, .Height)
        End With

        If returnBMP Is Nothing Then
            returnBMP = New Bitmap(w, h)


        End If

        g = Graphics.FromImage(returnBMP)
        ms = MouseButtonStateValue.ToUpper


        ' '------------------------画按钮的背景色，用png所画的渐变BMP-----------------------
        画刷 = Nothing

        ' The MouseLeave and MouseEnter gradients are tinted from BackColor, and the pressed
        ' gradient takes no colour.
        If ms = "MOUSELEAVE" Then
            画刷 = btnVertBg1(Me.BackColor)
        ElseIf ms = "MOUSEENTER" Then
            画刷 = btnVertBg2(Me.BackColor)
        ElseIf ms = "MOUSEDOWN" Then
            画刷 = btnVertBg3()
        End If
        drawBMPVert(g, defaultR, 画刷)

        ' '---------写字-前景色---
        前景色 = Me.ForeColor


        ' A pressed button draws its caption in the inverted fore colour.
        If ms = "MOUSEDOWN" Then
            前景色 = invertColor(前景色)

        End If
        ' When the button is disabled, an inverted copy is drawn first, one pixel right and down,
        ' so the normal caption drawn on top of it appears embossed.
        If Me.Enabled = False Then
            Using 反色刷 As New SolidBrush(invertColor(前景色))
                居中写字(g, FaceTextValue, Me.Font, 反色刷, New Rectangle(defaultR.Left + 1, defaultR.Top + 1, defaultR.Width, defaultR.Height))
            End Using
        End If
        Using 前景刷 As New SolidBrush(前景色)
            居中写字(g, FaceTextValue, Me.Font, 前景刷, defaultR)
        End Using

        If Me.Enabled = True Then
            ' With a shadow colour set, an inverted copy is drawn one pixel up and left over the
            ' caption; only whether 阴影颜色 is Empty matters, and its colour value is not used for
            ' drawing.
            If Me.阴影颜色 <> Color.Empty Then
                Dim r As Rectangle = Me.ClientRectangle
                Using 阴影刷 As New SolidBrush(invertColor(前景色))
                    居中写字(g, FaceTextValue, Me.Font, 阴影刷, New Rectangle(r.Left - 1, r.Top - 1, r.Width, r.Height))
                End Using

            End If
        End If
        '----------------
        defaultR.Width = defaultR.Width - 1
        ' Shrinking by one pixel keeps the right and bottom border lines inside the bitmap; for
        ' example, a 100 by 30 client area is outlined on a 99 by 29 rectangle.
        defaultR.Height = defaultR.Height - 1
        ' BorderStyle.None skips the border. A pressed button gets a single edge in FaceEdgeColor2
        ' on both sides whatever the style. Otherwise Fixed3D gets the four-colour double edge,
        ' and any other style gets a single edge in colours 1 and 2.
        If Me.FaceEdgeStyle <> BorderStyle.None Then
            If ms = "MOUSEDOWN" Then

                drawSingleEdge(g, Me.FaceEdgeColor2, Me.FaceEdgeColor2, defaultR, Me.CornerRadius, Me.showWhichCorner)

            ElseIf Me.FaceEdgeStyle = BorderStyle.Fixed3D Then
                drawDoubleEdge(g, Me.FaceEdgeColor1, Me.FaceEdgeColor2, Me.FaceEdgeColor3, Me.FaceEdgeColor4, defaultR, Me.CornerRadius, Me.showWhichCorner)

            Else
                drawSingleEdge(g, Me.FaceEdgeColor1, Me.FaceEdgeColor2, defaultR, Me.CornerRadius, Me.showWhichCorner)

            End If

        End If
        RaiseEvent editDefaultFaceBMP(g, returnBMP)
        g.Dispose()
        画刷.Dispose()


    End Sub

    ''' <summary>
    ''' Repaints so defaultFace can switch between the enabled shadow and the disabled embossed
    ''' caption.
    ''' </summary>
    Private Sub BaseBtn_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        repaintFace()

    End Sub
    ' ' ''------------------画出做脸的程式------------
    Overrides Sub makeFace(ByRef returnBMP As System.Drawing.Bitmap)
        ' The base drawing runs first, so whatever this method draws afterwards lands on top of
        ' it.
        MyBase.makeFace(returnBMP)
        ' ''------用传进来的returnBMP作画，画完后，returnBMP被更改了内容（即是画布）
        Dim g As Graphics
        Dim h As Integer
        Dim defaultR As Rectangle
        Dim ms As String
        Dim w As Integer
        With Me.ClientRectangle
            w = .Width
            h = .Height
            defaultR = New Rectangle(0, 0, w, h)

        End With

        If returnBMP Is Nothing Then
            ' An empty client area, such as a thumb when every row fits, has no face: the caller
            ' gets Nothing, as the Bitmap constructor rejects a zero width or height.
            If w = 0 OrElse h = 0 Then Exit Sub
            returnBMP = New Bitmap(w, h)


        End If
        g = Graphics.FromImage(returnBMP)
        ms = MouseButtonStateValue.ToUpper

        ' Each state draws its assigned image stretched to the client rectangle and falls back to
        ' defaultFace when none is set; any other state string adds nothing beyond the base
        ' output.
        If ms = "MOUSELEAVE" Then
            If FaceOfMouseLeaveValue IsNot Nothing Then
                g.DrawImage(FaceOfMouseLeaveValue, Me.ClientRectangle)
            Else
                defaultFace(returnBMP)
            End If


        ElseIf ms = "MOUSEENTER" Then
            If FaceOfMouseEnterValue IsNot Nothing Then
                g.DrawImage(FaceOfMouseEnterValue, Me.ClientRectangle)
            Else
                defaultFace(returnBMP)
            End If

        ElseIf ms = "MOUSEDOWN" Then
            If FaceOfMouseDownValue IsNot Nothing Then
                g.DrawImage(FaceOfMouseDownValue, Me.ClientRectangle)
            Else
                defaultFace(returnBMP)
            End If

        End If


        g.Dispose()

    End Sub
    Private Sub BaseBtn_makeCodesEvent(ByVal sender As Object, ByRef returnCodes As System.Collections.ArrayList, ByVal src As String, ByVal fileDir As String, ByRef fileList As System.Collections.ArrayList, ByVal codesType As String) Handles MyBase.makeCodesEvent

    End Sub
    ''' <summary>
    ''' Sets Region to a rounded rectangle one pixel wider and taller than the client area, so a 100
    ''' by 30 control gets a 101 by 31 source rectangle, shaped by CornerRadius and the corner
    ''' selection, and then repaints.
    ''' </summary>
    Public Sub changeShape()
        Dim r As Rectangle
        With Me.ClientRectangle
            r = New Rectangle(.Left, .Top, .Width + 1, .Height + 1)
        End With
        Me.Region = circleCornerShape.圆角矩形Region(r, CornerRadiusValue, showWhichCornerValue)
        Me.repaintFace()
    End Sub

    ''' <summary>
    ''' Resizing changes the region's bounds, so the shape is rebuilt on every resize.
    ''' </summary>
    Private Sub BaseBtn_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        changeShape()
    End Sub

    ''' <summary>
    ''' Gaining keyboard focus shows the hover face, and losing it returns to MouseLeave; a disabled
    ''' button ignores both.
    ''' </summary>
    Private Sub BaseBtn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If Me.Enabled = False Then
            Exit Sub
        End If
        MouseButtonState = "MouseEnter"
    End Sub

    Private Sub BaseBtn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If Me.Enabled = False Then
            Exit Sub
        End If
        MouseButtonState = "MouseLeave"
    End Sub

    Private Sub BaseBtn_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        repaintFace()


    End Sub


    Private Sub BaseBtn_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        repaintFace()
    End Sub

    Private Sub BaseBtn_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ForeColorChanged
        repaintFace()
    End Sub


    Private Sub BaseBtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Me.Enabled = False Then
            Exit Sub
        End If
        MouseButtonState = "MouseDown"
    End Sub

    Private Sub BaseBtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Me.Enabled = False Then
            Exit Sub
        End If
        ' On release, the pointer being inside the client area or the button still holding focus
        ' keeps the hover face; only a release outside an unfocused button restores MouseLeave.
        If Me.ClientRectangle.Contains(e.Location) = True Then
            MouseButtonState = "MouseEnter"
        Else
            If Me.Focused Then
                MouseButtonState = "MouseEnter"
            Else
                MouseButtonState = "MouseLeave"
            End If
        End If
    End Sub

    Private Sub BaseBtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        If Me.Enabled = False Then
            Exit Sub
        End If
        MouseButtonState = "MouseEnter"

    End Sub

    Private Sub BaseBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        If Me.Enabled = False Then
            Exit Sub
        End If
        MouseButtonState = "MouseLeave"

    End Sub

    Public Sub New()


        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        faceAutoPaintValue = True
    End Sub
    ''' <summary>
    ''' Colour 1 is converted from a VB RGB value read as a Win32 colour. FaceEdgeStyle defaults to
    ''' Fixed3D, so a new button draws the double edge.
    ''' </summary>
    Private FaceEdgeColor1Value As Color = ColorTranslator.FromWin32(RGB(255, 206, 231))
    Private FaceEdgeColor2Value As Color = Color.Black
    Private FaceEdgeColor3Value As Color = Color.White
    Private FaceEdgeColor4Value As Color = Color.Silver
    Private FaceEdgeStyleValue As BorderStyle = BorderStyle.Fixed3D

    Public Property FaceEdgeColor1() As Color
        Get
            Return FaceEdgeColor1Value
        End Get
        Set(ByVal value As Color)
            FaceEdgeColor1Value = value
            repaintFace()
        End Set
    End Property
    Public Property FaceEdgeColor2() As Color
        Get
            Return FaceEdgeColor2Value
        End Get
        Set(ByVal value As Color)
            FaceEdgeColor2Value = value
            repaintFace()
        End Set
    End Property

    Public Property FaceEdgeColor3() As Color
        Get
            Return FaceEdgeColor3Value
        End Get
        Set(ByVal value As Color)
            FaceEdgeColor3Value = value
            repaintFace()
        End Set
    End Property
    Public Property FaceEdgeColor4() As Color
        Get
            Return FaceEdgeColor4Value
        End Get
        Set(ByVal value As Color)
            FaceEdgeColor4Value = value
            repaintFace()
        End Set
    End Property


    Private 阴影颜色Value As Color = Color.Empty
    ''' <summary>
    ''' Unlike the other appearance properties, setting this does not repaint, so the change shows
    ''' only at the next repaint.
    ''' </summary>
    Public Property 阴影颜色() As Color
        Get
            Return 阴影颜色Value
        End Get
        Set(ByVal value As Color)
            阴影颜色Value = value
        End Set
    End Property
    Public Property FaceEdgeStyle() As BorderStyle
        Get
            Return FaceEdgeStyleValue
        End Get
        Set(ByVal value As BorderStyle)
            FaceEdgeStyleValue = value
            repaintFace()
        End Set


    End Property

    ''' <summary>
    ''' Reads and writes a size held in the gradient library itself rather than in this button, so a
    ''' new value affects every button drawn with that library, although only this one repaints now.
    ''' </summary>
    Public Property gradient深度() As Integer
        Get
            Return 按钮背景图函数库.buttonGradientBackground.渐变图尺寸

        End Get
        Set(ByVal value As Integer)

            按钮背景图函数库.buttonGradientBackground.渐变图尺寸 = value
            repaintFace()
        End Set
    End Property

End Class
