Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class myMenuItem
    Inherits MenuItem

#Region "Member Variables"

    ''' <summary>
    ''' The font the item's text is measured and drawn with.
    ''' </summary>
    Private font As Font
    Private icon As Icon
    Private br, brs As Brush
    Private sf As StringFormat
    Private borderWidth As Integer = 1
    Private borderColor As Color = Color.DarkBlue

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <param name="menuText">menu item text</param>
    ''' <param name="handler">menu item event handler</param>
    ''' <param name="shortcut">menu item shortcut key</param>
    ''' <param name="ico">menu item associated icon</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal menuText As String, ByVal handler As EventHandler, ByVal shortcut As Shortcut, ByVal ico As Icon)
        MyBase.New(menuText, handler, shortcut)
        Me.icon = ico
        Me.font = New Font("Arial", 8)
        MyBase.OwnerDraw = True
    End Sub

    ''' <summary>
    ''' Disposes the icon passed to the constructor, so that icon must not be shared with items
    ''' still in use.
    ''' </summary>
    Public Sub Dispose()
        font.Dispose()
        font = Nothing
        icon.Dispose()
        icon = Nothing
        MyBase.Dispose()
    End Sub

#End Region

#Region "Overriden Methods"


    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)

        MyBase.OnMeasureItem(e)

        ' Must match the StringFormat used in OnDrawItem, so the measured width fits the drawn
        ' text and shortcut.
        Dim sf As New StringFormat
        sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show

        With sf
            ' tab stop position is 50 pixels from zero origin
            .SetTabStops(50, New Single() {0})
        End With

        ' Item height is icon height plus 6, so a 16 px icon gives a 22 px row. The icon must not
        ' be Nothing here, because its size is read without a check.
        e.ItemHeight = icon.Height + 6
        ' Width is the measured text with its shortcut, plus the icon width and 5 px.
        e.ItemWidth = CInt(e.Graphics.MeasureString(AppendShortcut, font, 1000, sf).Width) + icon.Width + 5
        sf.Dispose()
        sf = Nothing

    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)

        MyBase.OnDrawItem(e)

        'Get the appropriate solid brush according to 
        'its selection state
        If CBool(e.State And DrawItemState.Selected) Then
            ' A selected item gets the highlight fill and a 1 px dark blue border on all four
            ' sides.
            e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            ControlPaint.DrawBorder(e.Graphics, e.Bounds, borderColor, borderWidth, ButtonBorderStyle.Solid, borderColor, borderWidth, ButtonBorderStyle.Solid, borderColor, borderWidth, ButtonBorderStyle.Solid, borderColor, borderWidth, ButtonBorderStyle.Solid)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Menu, e.Bounds)
        End If

        'draw the associated icon
        If icon IsNot Nothing Then
            e.Graphics.DrawIcon(icon, e.Bounds.Left + 3, e.Bounds.Top + 3)
        End If


        'Create a string format object which controls the tabbing
        sf = New StringFormat()
        sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show
        With sf
            ' tab stop position is 50 pixels from zero origin
            .SetTabStops(50, New Single() {0})
        End With

        br = New SolidBrush(SystemColors.WindowText)
        brs = New SolidBrush(SystemColors.HighlightText)
        'Get the appropriate solid brush according to 
        'its selection state
        If CBool(e.State And DrawItemState.Selected) Then
            ' The icon is drawn at Left + 3, and the text starts icon width + 10 from the left
            ' edge.
            e.Graphics.DrawString(AppendShortcut(), font, brs, e.Bounds.Left + icon.Width + 10, e.Bounds.Top + 2, sf)
        Else
            e.Graphics.DrawString(AppendShortcut(), font, br, e.Bounds.Left + icon.Width + 10, e.Bounds.Top + 2, sf)
        End If


        'dispose of the used resources
        brs.Dispose()
        brs = Nothing
        br.Dispose()
        br = Nothing
        sf.Dispose()
        sf = Nothing
    End Sub

#End Region

#Region "Private Methods"

    'appends the associated  shortcut to the menu item
    Private Function AppendShortcut() As String

        Dim s1 As String = MyBase.Text

        If MyBase.ShowShortcut And (MyBase.Shortcut <> Shortcut.None) Then
            Dim k As Keys = MyBase.Shortcut
            ' The tab character pushes the shortcut name to the tab stop set in the StringFormat.
            s1 &= ControlChars.Tab & TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(k)

        End If


        Return s1
    End Function

#End Region

End Class
