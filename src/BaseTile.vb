' Adapts Main to the TileLib tile base: Load builds it, and the flyout and options content are
' fetched from it just before the base class shows them.
Imports TileLib
Imports System.Windows.Controls
Friend Class BaseTile
    Inherits TileLib.BaseTile
    Dim Content As Main
    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides Function Load() As System.Windows.Controls.UserControl
        ' Content is set only here, so Load must run before the other overrides.
        Content = New Main()
        Return Content.Load()
    End Function
    Public Overrides Sub Unload()
        MyBase.Unload()
        Content.UnLoad()
    End Sub
    Public Overrides Sub ShowFlyout()
        FlyoutContent = Content.GetFlyout
        MyBase.ShowFlyout()
    End Sub
    Public Overrides Sub ShowOptions()
        OptionsContent = CType(Content.GetOptions, Windows.Controls.UserControl)
        MyBase.ShowOptions()
    End Sub
End Class
