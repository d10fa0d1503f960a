' Paints a Windows Forms menu item by hand: an optional icon at the left, a background that
' becomes a horizontal gradient while selected, and the caption with its shortcut to the right.
' Both constructors that take an icon set OwnerDraw, which makes the menu call OnMeasureItem for
' the size and OnDrawItem for each paint; the parameterless constructor passes through one of
' them. The two overrides share the Arial 8 font and the caption built by GetRealText or
' GetRealTextDisable.
Option Strict On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms


Public Class IconMenuItem
    Inherits MenuItem

    Private m_Icon As Icon
    Private m_Font As Font
    ''' <summary>
    ''' The gradient end colours are used only while the item is selected. They default to the
    ''' highlight colour fading to the control colour unless the six-argument constructor sets them.
    ''' </summary>
    Private m_Gradient_Color1 As Color = SystemColors.Highlight
    Private m_Gradient_Color2 As Color = SystemColors.Control
    Public Sub New()
        Me.New("", Nothing, Nothing, Shortcut.None)
    End Sub

    Public Sub New(ByVal text As String, ByVal icon As Icon, ByVal onClick As EventHandler, ByVal shortcut As Shortcut)
        MyBase.New(text, onClick, shortcut)
        OwnerDraw = True
        m_Font = New Font("Arial", 8)
        m_Icon = icon

    End Sub

    Public Sub New(ByVal text As String, ByVal GradientColor1 As Color, ByVal GradientColor2 As Color, ByVal icon As Icon, ByVal onClick As EventHandler, ByVal shortcut As Shortcut)
        MyBase.New(text, onClick, shortcut)
        OwnerDraw = True
        m_Font = New Font("Arial", 8)
        m_Gradient_Color1 = GradientColor1
        m_Gradient_Color2 = GradientColor2
        m_Icon = icon
    End Sub

    Private Function GetRealText() As String
        Dim tempText As String = Text
        If ShowShortcut And Shortcut <> Shortcut.None Then
            '' length does not check for accelerator.
            Dim temp As Keys = CType(Shortcut, Keys)
            ' Shortcut values match Keys values, so the Keys converter yields text such as
            ' "Ctrl+S". The tab separates it from the caption.
            tempText += vbTab & TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(temp)
        End If
        Return tempText
    End Function

    Private Function GetRealTextDisable() As String
        Dim tempText As String = Text
        If ShowShortcut And Shortcut <> Shortcut.None Then
            '' length does not check for accelerator.
            Dim temp As Keys = CType(Shortcut, Keys)
            tempText += vbTab & TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(temp)
        End If
        ' The suffix comes after the shortcut text, so the disabled caption is always the longer
        ' one.
        Return tempText & " ** DISABLED"
    End Function

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        MyBase.OnDrawItem(e)


        If m_Icon IsNot Nothing Then
            e.Graphics.DrawIcon(m_Icon, e.Bounds.Left + 2, e.Bounds.Top + 2)
        End If

        Dim rb As Rectangle = e.Bounds
        ' The background starts 22 pixels to the right, so it does not paint over the icon drawn
        ' at left + 2.
        rb.X += 22

        Dim backBrush As Brush
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            ' Angle 0 runs the gradient left to right, from the first colour to the second.
            backBrush = New Drawing2D.LinearGradientBrush(rb, m_Gradient_Color1, m_Gradient_Color2, 0.0)
        Else
            backBrush = SystemBrushes.Control
        End If


        ' Equality means only a state of exactly these three flags counts as disabled. A disabled
        ' item that also carries other flags keeps the normal brush and text.
        If e.State = (DrawItemState.Disabled Or DrawItemState.Grayed Or DrawItemState.NoAccelerator) Then
            backBrush = System.Drawing.SystemBrushes.InactiveCaption
        End If

        e.Graphics.FillRectangle(backBrush, rb)
        ' Only the gradient is this item's own; the system brushes are shared.
        If TypeOf backBrush Is Drawing2D.LinearGradientBrush Then backBrush.Dispose()

        Dim drawFormat As New StringFormat
        drawFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        ' The variable is reused for a brush in the item's fore colour, which draws the caption
        ' and is disposed at the end.
        backBrush = New SolidBrush(e.ForeColor)


        If e.State = (DrawItemState.Disabled Or DrawItemState.Grayed Or DrawItemState.NoAccelerator) Then
            e.Graphics.DrawString(GetRealTextDisable(), m_Font, backBrush, e.Bounds.Left + 25, e.Bounds.Top + 2, drawFormat)
        Else
            e.Graphics.DrawString(GetRealText(), m_Font, backBrush, e.Bounds.Left + 25, e.Bounds.Top + 2, drawFormat)
        End If
        backBrush.Dispose()

    End Sub

    Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)
        Dim drawFormat As New StringFormat
        drawFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        MyBase.OnMeasureItem(e)

        e.ItemHeight = 22
        ' Width is measured on the disabled caption, the longest variant, so the item is wide
        ' enough whether or not it is enabled. Here 10000 is the layout width limit and 10 pixels
        ' is padding.
        e.ItemWidth = CInt(e.Graphics.MeasureString(GetRealTextDisable(), m_Font, 10000, drawFormat).Width) + 10
    End Sub

End Class
