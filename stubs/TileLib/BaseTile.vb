' The plain stand-in of the tile host's TileLib.BaseTile, which cannot be had: a tile overrides
' what it needs and sets FlyoutContent or OptionsContent before the base ShowFlyout or ShowOptions.
Imports System.Windows
Imports System.Windows.Controls

Public Class BaseTile
    Public FlyoutContent As UserControl
    Public OptionsContent As UserControl

    Public Overridable Function Load() As UserControl
        Return Nothing
    End Function

    Public Overridable Sub Unload()
    End Sub

    Public Overridable Sub ShowFlyout()
        Show(FlyoutContent)
    End Sub

    Public Overridable Sub ShowOptions()
        Show(OptionsContent)
    End Sub

    ''' <summary>
    ''' Shows the content in a window of its own. The closed window gives the content up, so it can
    ''' be shown again.
    ''' </summary>
    Private Sub Show(ByVal Content As UserControl)
        ' Content that is shown already keeps its window, which is brought to the front.
        If TypeOf Content.Parent Is Window Then
            CType(Content.Parent, Window).Activate()
            Exit Sub
        End If
        Dim Window As New Window With {.Content = Content, .SizeToContent = SizeToContent.WidthAndHeight}
        AddHandler Window.Closed, Sub() Window.Content = Nothing
        Window.Show()
    End Sub
End Class
