' Draws a horizontal progress bar as a user control: a solid rectangle filled from the left edge
' in proportion to where Value sits between Minimum and Maximum, with an optional sunken or
' single-colour border. The property setters share the range fields min, max and val; whenever any
' of them changes, the setters keep val inside the range and request a repaint. OnPaint rebuilds
' the bar from the current fields on every paint, while the Value setter invalidates only the
' strip between the old and new bar ends.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Terrapene.mkccontrols.windows.forms.control
Partial Public Class evnora_ProgressBar
    Inherits System.Windows.Forms.UserControl

#Region "Private Variables"
    ''' <summary>
    ''' The range defaults to 0 to 10000, and the setters keep val between min and max.
    ''' </summary>
    Private min As Integer = 0
    Private max As Integer = 10000
    Private val As Integer = 0
    Private barColor As Color = Color.Blue

    ''' <summary>
    ''' Defaults to Fixed3D; BorderStyle.None draws no border, because OnPaint handles only the
    ''' other two styles.
    ''' </summary>
    Private m_BorderStyle As BorderStyle = BorderStyle.Fixed3D
    Private m_BorderColor As Color = Color.DarkGray

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Properties"

    <Category("Custom"), Description("Border style that is drawn around control.")> _
Public Property Border() As BorderStyle
        Get
            Return m_BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            m_BorderStyle = Value
            ' Triggers a full repaint, since the border runs along every edge.
            Invalidate()
        End Set
    End Property

    <Category("Custom"), Description("Border color used to draw fixed single border.")> _
Public Property BorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal Value As Color)
            m_BorderColor = Value
            Invalidate()
        End Set
    End Property

    <Category("Custom"), Description("The minimum value for progress.")> _
Public Property Minimum() As Integer
        Get
            Return min
        End Get
        Set(ByVal Value As Integer)
            ' Clamps the new minimum to 0..max; with max 10000, a value of 12000 becomes 10000 and
            ' -5 becomes 0. The setter then raises val if it now falls below min.
            If Value < 0 Then
                min = 0
            ElseIf Value > max Then
                min = max
            Else
                min = Value
            End If

            If val < min Then
                val = min
            End If

            Invalidate()
        End Set
    End Property

    <Category("Custom"), Description("The maximum value for progress.")> _
Public Property Maximum() As Integer
        Get
            Return max
        End Get
        Set(ByVal Value As Integer)
            ' A maximum below the current minimum pulls min down to it, so min never exceeds max;
            ' val is then lowered if needed.
            If Value < min Then
                min = Value
            End If

            max = Value

            If val > max Then
                val = max
            End If

            Invalidate()
        End Set
    End Property

    <Category("Custom"), Description("The value used to generate progress based on the maximum value.")> _
Public Property Value() As Integer
        Get
            Return val
        End Get
        Set(ByVal Value As Integer)
            ' The old value is kept so the setter can work out which strip of the bar changed.
            Dim oldValue As Integer = val

            ' Out-of-range values are clamped rather than rejected.
            If Value < min Then
                val = min
            ElseIf Value > max Then
                val = max
            Else
                val = Value
            End If

            Dim newValueRegion As Rectangle = ClientRectangle
            Dim oldValueRegion As Rectangle = ClientRectangle
            ' Bar width is proportional to the value's place in the range. With a width of 150 and
            ' a range of 0 to 10000, a value of 2500 gives 150 * 0.25 = 37.5, which
            ' Convert.ToInt32 rounds to the even 38.
            ' An empty range (max = min) draws no bar.
            newValueRegion.Width = If(max = min, 0, Convert.ToInt32(newValueRegion.Width * CDec((val - min) / (max - min))))
            oldValueRegion.Width = If(max = min, 0, Convert.ToInt32(oldValueRegion.Width * CDec((oldValue - min) / (max - min))))

            ' Only the strip between the two bar ends is redrawn. Continuing the example, going
            ' from 2500 (38 px) to 5000 (75 px) invalidates X = 38 with width 37, and going back
            ' invalidates the same strip.
            Dim invalidArea As New Rectangle
            If newValueRegion.Width > oldValueRegion.Width Then
                invalidArea.X = oldValueRegion.Size.Width
                invalidArea.Width = newValueRegion.Width - oldValueRegion.Width
            Else
                invalidArea.X = newValueRegion.Size.Width
                invalidArea.Width = oldValueRegion.Width - newValueRegion.Width
            End If

            ' The strip spans the full control height, and Y stays at 0.
            invalidArea.Height = Height
            Invalidate(invalidArea)
        End Set
    End Property


    <Category("Custom"), Description("Color of the progress bar.")> _
Public Property ProgressBarColor() As Color
        Get
            Return barColor
        End Get
        Set(ByVal Value As Color)
            barColor = Value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Custom Drawing and Resizing"

    ''' <summary>
    ''' The bar width depends on the client width, so any resize repaints the whole control.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim barBrush As New SolidBrush(barColor)
        ' Uses the same ratio as the Value setter, so the painted and invalidated widths agree; an
        ' empty range paints no bar.
        Dim ratio As Decimal = If(max = min, 0D, CDec((val - min) / (max - min)))

        Dim valueRectangle As Rectangle = ClientRectangle
        valueRectangle.Width = Convert.ToInt32(valueRectangle.Width * ratio)

        g.FillRectangle(barBrush, valueRectangle)

        ' The border is drawn after the fill so it stays visible over the bar.
        If m_BorderStyle = BorderStyle.Fixed3D Then
            Draw3DBorder(g)

        ElseIf m_BorderStyle = BorderStyle.FixedSingle Then
            DrawFixedBorder(g)
        End If

        barBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Darker lines on the top and left and lighter lines on the bottom and right give a sunken
    ''' look. The far lines sit at Width - 1 and Height - 1 so they stay inside the client area.
    ''' </summary>
    Private Sub Draw3DBorder(ByVal g As Graphics)

        Dim topColor As Pen = New Pen(Color.FromKnownColor(KnownColor.ControlDark))
        Dim bottomColor As Pen = New Pen(Color.FromKnownColor(KnownColor.ControlLight))
        Dim borderWidth As Integer = 1
        g.DrawLine(topColor, ClientRectangle.Left, ClientRectangle.Top, ClientRectangle.Width - borderWidth, ClientRectangle.Top)
        g.DrawLine(topColor, ClientRectangle.Left, ClientRectangle.Top, ClientRectangle.Left, ClientRectangle.Height - borderWidth)
        g.DrawLine(bottomColor, ClientRectangle.Left, ClientRectangle.Height - borderWidth, ClientRectangle.Width - borderWidth, ClientRectangle.Height - borderWidth)
        g.DrawLine(bottomColor, ClientRectangle.Width - borderWidth, ClientRectangle.Top, ClientRectangle.Width - borderWidth, ClientRectangle.Height - borderWidth)
        topColor.Dispose()
        bottomColor.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the same four one-pixel edges as the 3D border, all in BorderColor.
    ''' </summary>
    Private Sub DrawFixedBorder(ByVal g As Graphics)

        Dim borderPen As Pen = New Pen(m_BorderColor)
        Dim borderWidth As Integer = 1
        g.DrawLine(borderPen, ClientRectangle.Left, ClientRectangle.Top, ClientRectangle.Width - borderWidth, ClientRectangle.Top)
        g.DrawLine(borderPen, ClientRectangle.Left, ClientRectangle.Top, ClientRectangle.Left, ClientRectangle.Height - borderWidth)
        g.DrawLine(borderPen, ClientRectangle.Left, ClientRectangle.Height - borderWidth, ClientRectangle.Width - borderWidth, ClientRectangle.Height - borderWidth)
        g.DrawLine(borderPen, ClientRectangle.Width - borderWidth, ClientRectangle.Top, ClientRectangle.Width - borderWidth, ClientRectangle.Height - borderWidth)
        borderPen.Dispose()
    End Sub

#End Region

End Class
End Namespace
