' The plain stand-in of the tile host program's start, which cannot be had: it loads Notes.dll
' from its own folder, shows the tile in a window with buttons for its flyout and options, and
' unloads the tile when that window closes.
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls

Module Host
    <STAThread()>
    Sub Main()
        Dim App As New Application With {.ShutdownMode = ShutdownMode.OnMainWindowClose}
        Dim Plugin As [Assembly] = [Assembly].LoadFrom(Path.Combine(Path.GetDirectoryName([Assembly].GetExecutingAssembly.Location), "Notes.dll"))
        ' The tile's class is Friend, so it is found and made by reflection.
        Dim Tile As BaseTile = Activator.CreateInstance(Plugin.GetTypes.First(Function(t) t.IsSubclassOf(GetType(BaseTile))), True)
        Dim Info() As Object = Plugin.GetTypes.First(Function(t) t.Name = "Main").GetMethod("GetInfo").Invoke(Nothing, Nothing)
        Dim FlyoutButton As New Button With {.Content = "Flyout"}
        Dim OptionsButton As New Button With {.Content = "Options"}
        AddHandler FlyoutButton.Click, Sub() Tile.ShowFlyout()
        AddHandler OptionsButton.Click, Sub() Tile.ShowOptions()
        Dim Buttons As New StackPanel With {.Orientation = Orientation.Horizontal}
        Buttons.Children.Add(FlyoutButton)
        Buttons.Children.Add(OptionsButton)
        Dim Panel As New DockPanel
        DockPanel.SetDock(Buttons, Dock.Top)
        Panel.Children.Add(Buttons)
        Panel.Children.Add(Tile.Load())
        Dim Window As New Window With {.Title = Info(0), .Icon = Info(1), .Content = Panel, .Width = 400, .Height = 300}
        AddHandler Window.Closed, Sub() Tile.Unload()
        App.Run(Window)
    End Sub
End Module
