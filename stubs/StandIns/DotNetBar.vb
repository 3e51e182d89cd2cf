' Stand-in for the DevComponents DotNetBar control library, which can't be had here: only the
' members that this suite's forms use. PanelEx paints its style's two-colour gradient, border and
' centred text; Bar is a status strip whose items are found by name, and Bars finds bars by name.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace DevComponents.DotNetBar

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eColorSchemePart
        None
        PanelBorder
        PanelText
    End Enum

    ''' <summary>
    ''' A colour given either directly or as a part of the colour scheme.
    ''' </summary>
    Public Class ColorEx
        Public Property Color() As Color = Color.Empty
        Public Property ColorSchemePart() As eColorSchemePart = eColorSchemePart.None

        ''' <summary>
        ''' The colour set, else the scheme part's colour, else the fallback.
        ''' </summary>
        Friend Function Resolve(ByVal Fallback As Color) As Color
            If Not Color.IsEmpty Then Return Color
            If ColorSchemePart = eColorSchemePart.PanelBorder Then Return SystemColors.ControlDark
            If ColorSchemePart = eColorSchemePart.PanelText Then Return SystemColors.ControlText
            Return Fallback
        End Function
    End Class

    Public Class ItemStyle
        Public Property Alignment() As StringAlignment = StringAlignment.Near
        Public ReadOnly Property BackColor1() As New ColorEx
        Public ReadOnly Property BackColor2() As New ColorEx
        Public ReadOnly Property BorderColor() As New ColorEx
        Public ReadOnly Property ForeColor() As New ColorEx
        Public Property Border() As eBorderType = eBorderType.None
    End Class

    ''' <summary>
    ''' A panel painted with a vertical gradient from BackColor1 to BackColor2, an optional border and
    ''' its Text centred vertically and placed by Style.Alignment.
    ''' </summary>
    Public Class PanelEx
        Inherits Panel

        Public Property AntiAlias() As Boolean
        Public ReadOnly Property Style() As New ItemStyle

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rect As Rectangle = ClientRectangle
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
            Using objBrush As New LinearGradientBrush(rect, Style.BackColor1.Resolve(BackColor), Style.BackColor2.Resolve(BackColor), LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(objBrush, rect)
            End Using
            If Style.Border = eBorderType.SingleLine Then
                Using objPen As New Pen(Style.BorderColor.Resolve(SystemColors.ControlDark))
                    e.Graphics.DrawRectangle(objPen, 0, 0, rect.Width - 1, rect.Height - 1)
                End Using
            End If
            If Text <> "" Then
                If AntiAlias Then e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Using objFormat As New StringFormat With {.Alignment = Style.Alignment, .LineAlignment = StringAlignment.Center}, objText As New SolidBrush(Style.ForeColor.Resolve(ForeColor))
                    e.Graphics.DrawString(Text, Font, objText, rect, objFormat)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' A bar shown as a status strip; Items("name") finds an item by its Name.
    ''' </summary>
    Public Class Bar
        Inherits StatusStrip
    End Class

    ''' <summary>
    ''' A text item on a Bar.
    ''' </summary>
    Public Class LabelItem
        Inherits ToolStripStatusLabel
    End Class

    ''' <summary>
    ''' The bars of a form; Bars("name") finds a bar by its Name.
    ''' </summary>
    Public Class Bars
        Inherits KeyedCollection(Of String, Bar)

        Protected Overrides Function GetKeyForItem(ByVal item As Bar) As String
            Return item.Name
        End Function
    End Class

End Namespace
