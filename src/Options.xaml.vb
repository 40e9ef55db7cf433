' Options window that styles the main window's text through the Main reference kept in par. It
' fills the font list and builds a white-to-hue gradient for BrightBar. The gradient's second
' stop, scaled by BrightSlider, sets the colour of one glow effect that EnableGlow attaches to
' par.Txt or removes. Font family and size choices go to both par.Txt and par.Flyout.Txt, while
' the colour dialog changes only par.Txt.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Effects

Class Options
    ''' <summary>
    ''' Stop 0 stays white; stop 1 holds the hue picked on ColorSlider, and every glow-colour update
    ''' reads it.
    ''' </summary>
    Dim gr As New LinearGradientBrush

    Dim par As Main

    ''' <summary>
    ''' One instance is attached and detached by the EnableGlow handlers, and its GlowColor is
    ''' reassigned by the slider handlers.
    ''' </summary>
    Dim Effect As New OuterGlowBitmapEffect

    Sub New(ByRef Main As Main)
        Me.InitializeComponent()

        gr.GradientStops.Add(New GradientStop(Color.FromRgb(255, 255, 255), 0))
        gr.GradientStops.Add(New GradientStop(Color.FromRgb(255, 0, 0), 1))
        BrightBar.Fill = gr
        par = Main
        For Each ff As FontFamily In Fonts.SystemFontFamilies

            FontsBox.Items.Add(ff)

        Next

        ' Any exception from preselecting the default font name is swallowed, so the window still
        ' opens.
        Try
            FontsBox.Text = "Segoe UI"

        Catch ex As Exception

        End Try

        Effect.GlowColor = Color.Multiply(gr.GradientStops(1).Color, Math.Round(BrightSlider.Value) / 255)
        If EnableGlow.IsChecked Then
            par.Txt.BitmapEffect = Effect
            ColorSlider.IsEnabled = True
            BrightSlider.IsEnabled = True
        Else
            par.Txt.BitmapEffect = Nothing
            ColorSlider.IsEnabled = False
            BrightSlider.IsEnabled = False
        End If
        ' This runs after the glow colour was set, so if 255 differs from the current value,
        ' BrightSlider_ValueChanged recomputes the colour at full brightness.
        BrightSlider.Value = 255
    End Sub

    Private Sub ColorSlider_ValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedPropertyChangedEventArgs(Of System.Double)) Handles ColorSlider.ValueChanged
        ' Maps 0–1530 onto a hue wheel; the first matching Case wins at shared bounds such as 255.
        ' For example, 300 gives green round(150) and colour (255,150,0), and 600 gives red 255-90
        ' and colour (165,255,0).
        Select Case Math.Round(ColorSlider.Value)
            Case 0 To 255
                gr.GradientStops(1).Color = Color.FromRgb(255, Math.Round(ColorSlider.Value / 2), 0)

            Case 255 To 510
                gr.GradientStops(1).Color = Color.FromRgb(255, Math.Round(ColorSlider.Value / 2), 0)

            Case 510 To 765
                gr.GradientStops(1).Color = Color.FromRgb(255 - Math.Round(ColorSlider.Value - 510), 255, 0)


            Case 765 To 1020
                gr.GradientStops(1).Color = Color.FromRgb(0, 255, Math.Round(ColorSlider.Value - 765))


            Case 1020 To 1275
                gr.GradientStops(1).Color = Color.FromRgb(0, 255 - Math.Round(ColorSlider.Value - 1020), 255)


            Case 1275 To 1530
                gr.GradientStops(1).Color = Color.FromRgb(Math.Round(ColorSlider.Value - 1275), 0, 255)


        End Select
        ' The glow follows the new hue at the current brightness, e.g. 128 scales the colour by
        ' 128/255.
        Effect.GlowColor = Color.Multiply(gr.GradientStops(1).Color, Math.Round(BrightSlider.Value) / 255)
    End Sub

    Private Sub BrightSlider_ValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedPropertyChangedEventArgs(Of System.Double)) Handles BrightSlider.ValueChanged
        Effect.GlowColor = Color.Multiply(gr.GradientStops(1).Color, Math.Round(BrightSlider.Value) / 255)
    End Sub

    Private Sub EnableGlow_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles EnableGlow.Checked
        par.Txt.BitmapEffect = Effect
        ColorSlider.IsEnabled = True
        BrightSlider.IsEnabled = True

    End Sub

    Private Sub EnableGlow_Unchecked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles EnableGlow.Unchecked
        par.Txt.BitmapEffect = Nothing
        ColorSlider.IsEnabled = False
        BrightSlider.IsEnabled = False
    End Sub

    Private Sub FontsBox_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsBox.DropDownClosed
        ' With no font selected, closing the list without a pick leaves the font as it is.
        If FontsBox.SelectedValue Is Nothing Then Exit Sub
        ' SelectedValue is the FontFamily object added in the constructor.
        par.Txt.FontFamily = FontsBox.SelectedValue
        par.Flyout.Txt.FontFamily = FontsBox.SelectedValue
    End Sub

    Private Sub FontSizeBox_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontSizeBox.DropDownClosed
        ' With no size selected, closing the list without a pick leaves the size as it is.
        If FontSizeBox.SelectedItem Is Nothing Then Exit Sub
        ' The item's Content is converted implicitly to the numeric size.
        par.Txt.FontSize = CType(FontSizeBox.SelectedItem, ComboBoxItem).Content
        par.Flyout.Txt.FontSize = CType(FontSizeBox.SelectedItem, ComboBoxItem).Content
    End Sub

    Private Sub ChangeColorButton_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles ChangeColorButton.Click
        Dim cp As New Forms.ColorDialog
        ' The dialog opens on the current colour; this cast requires the foreground to be a
        ' SolidColorBrush.
        cp.Color = System.Drawing.Color.FromArgb(CType(par.Txt.Foreground, SolidColorBrush).Color.A, CType(par.Txt.Foreground, SolidColorBrush).Color.R, CType(par.Txt.Foreground, SolidColorBrush).Color.G, CType(par.Txt.Foreground, SolidColorBrush).Color.B)
        If cp.ShowDialog = Forms.DialogResult.OK Then
            ' ForeColorRect gets the same colour as a swatch; par.Flyout.Txt is left unchanged.
            par.Txt.Foreground = New SolidColorBrush(Color.FromArgb(cp.Color.A, cp.Color.R, cp.Color.G, cp.Color.B))
            ForeColorRect.Fill = New SolidColorBrush(Color.FromArgb(cp.Color.A, cp.Color.R, cp.Color.G, cp.Color.B))
        End If

    End Sub

    ''' <summary>
    ''' Fires while browsing the list too, so fonts change before the dropdown closes.
    ''' </summary>
    Private Sub FontsBox_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles FontsBox.SelectionChanged
        par.Txt.FontFamily = FontsBox.SelectedValue
        par.Flyout.Txt.FontFamily = FontsBox.SelectedValue


    End Sub

    Private Sub FontSizeBox_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles FontSizeBox.SelectionChanged
        ' With no selection the cast yields Nothing and reading Content throws; the Catch discards
        ' that and leaves sizes unchanged.
        Try
            par.Txt.FontSize = CType(FontSizeBox.SelectedItem, ComboBoxItem).Content
            par.Flyout.Txt.FontSize = CType(FontSizeBox.SelectedItem, ComboBoxItem).Content

        Catch ex As Exception

        End Try

    End Sub
End Class
