''' <summary>
''' ThemeMenuRenderer paints menu and tool strip surfaces itself from one ThemeManager.ThemeColors
''' set: item backgrounds, the strip background and border, separators and text colour. The same
''' colour set is handed to a ThemeColorTable through the base constructor, so whatever the
''' professional renderer still draws from its colour table (gradients, image margins, item borders)
''' matches the overrides. Neither class can swap its colour set after construction, so applying
''' another set means building a new renderer.
''' </summary>
Public Class ThemeMenuRenderer
    Inherits ToolStripProfessionalRenderer

    ''' <summary>
    ''' Read by every override below; the same set also backs the colour table given to the base
    ''' class.
    ''' </summary>
    Private ReadOnly _colors As ThemeManager.ThemeColors

    Public Sub New(colors As ThemeManager.ThemeColors)
        ' The base renderer accepts its colour table only through its constructor, so the table
        ' has to be built here, before the field is assigned.
        MyBase.New(New ThemeColorTable(colors))
        _colors = colors
    End Sub

    ''' <summary>
    ''' The base method is not called, so no default highlight or item border is drawn. Rectangles
    ''' start at Point.Empty because the graphics are in the item's own coordinates.
    ''' </summary>
    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        If e.Item.Selected OrElse e.Item.Pressed Then
            Using b As New Drawing.SolidBrush(_colors.MenuHover)
                e.Graphics.FillRectangle(b, New Drawing.Rectangle(Drawing.Point.Empty, e.Item.Size))
            End Using
        Else
            Using b As New Drawing.SolidBrush(_colors.MenuBackground)
                e.Graphics.FillRectangle(b, New Drawing.Rectangle(Drawing.Point.Empty, e.Item.Size))
            End Using
        End If
    End Sub

    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
        ' Use theme color instead of white
        Dim rect = New Drawing.Rectangle(Drawing.Point.Empty, e.Item.Size)
        Using pen As New Drawing.Pen(_colors.MenuSeparator)
            If e.Vertical Then
                e.Graphics.DrawLine(pen, rect.Width \ 2, 0, rect.Width \ 2, rect.Height)
            Else
                ' Integer division picks the middle row: for an item 100 wide and 7 high, the line
                ' runs from (0,3) to (100,3).
                e.Graphics.DrawLine(pen, 0, rect.Height \ 2, rect.Width, rect.Height \ 2)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Fills only AffectedBounds, the area the strip asked to have repainted.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
        Using b As New Drawing.SolidBrush(_colors.MenuBackground)
            e.Graphics.FillRectangle(b, e.AffectedBounds)
        End Using
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
        ' Draw a subtle border in theme color
        Using pen As New Drawing.Pen(_colors.Border)
            ' DrawRectangle covers width+1 by height+1 pixels, so subtracting one keeps the right
            ' and bottom edges of the outline inside the strip.
            e.Graphics.DrawRectangle(pen, 0, 0, e.ToolStrip.Width - 1, e.ToolStrip.Height - 1)
        End Using
    End Sub

    Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)
        ' Set text color based on enabled state
        If e.Item.Enabled Then
            e.TextColor = _colors.TextPrimary
        Else
            e.TextColor = _colors.TextDisabled
        End If
        ' The colour has to be set on the event args before the base call, because the base method
        ' draws the text using e.TextColor.
        MyBase.OnRenderItemText(e)
    End Sub

    ''' <summary>
    ''' Idle buttons get no fill, so the strip background painted earlier shows through.
    ''' </summary>
    Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
        If e.Item.Selected OrElse e.Item.Pressed Then
            Using b As New Drawing.SolidBrush(_colors.MenuHover)
                e.Graphics.FillRectangle(b, New Drawing.Rectangle(Drawing.Point.Empty, e.Item.Size))
            End Using
        End If
    End Sub

End Class

''' <summary>
''' Maps the professional colour slots to theme colours. Each gradient begin/middle/end returns the
''' same colour, so gradients come out flat.
''' </summary>
Public Class ThemeColorTable
    Inherits ProfessionalColorTable

    Private ReadOnly _colors As ThemeManager.ThemeColors

    Public Sub New(colors As ThemeManager.ThemeColors)
        _colors = colors
    End Sub

    Public Overrides ReadOnly Property MenuBorder As Drawing.Color
        Get
            Return _colors.Border
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder As Drawing.Color
        Get
            Return _colors.MenuHover
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelected As Drawing.Color
        Get
            Return _colors.MenuHover
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As Drawing.Color
        Get
            Return _colors.MenuHover
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As Drawing.Color
        Get
            Return _colors.MenuHover
        End Get
    End Property

    ''' <summary>
    ''' Pressed states use Hover instead of MenuHover, so wherever the base renderer still paints a
    ''' pressed item from this table, it can look different from a selected one.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemPressedGradientBegin As Drawing.Color
        Get
            Return _colors.Hover
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd As Drawing.Color
        Get
            Return _colors.Hover
        End Get
    End Property

    Public Overrides ReadOnly Property MenuStripGradientBegin As Drawing.Color
        Get
            Return _colors.MenuBackground
        End Get
    End Property

    Public Overrides ReadOnly Property MenuStripGradientEnd As Drawing.Color
        Get
            Return _colors.MenuBackground
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripDropDownBackground As Drawing.Color
        Get
            Return _colors.MenuBackground
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientBegin As Drawing.Color
        Get
            Return _colors.MenuBackground
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle As Drawing.Color
        Get
            Return _colors.MenuBackground
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd As Drawing.Color
        Get
            Return _colors.MenuBackground
        End Get
    End Property

    ''' <summary>
    ''' The base renderer draws separators from the dark and light pair; with the light one equal to
    ''' the background, only the dark line stays visible.
    ''' </summary>
    Public Overrides ReadOnly Property SeparatorDark As Drawing.Color
        Get
            ' Use theme separator color instead of white
            Return _colors.MenuSeparator
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorLight As Drawing.Color
        Get
            ' Use theme background color instead of white
            Return _colors.MenuBackground
        End Get
    End Property

End Class
