Imports System.Windows.Controls

Class Flyout
    Dim par As Main

    Sub New(ByRef Main As Main)
        Me.InitializeComponent()
        par = Main
    End Sub

    ''' <summary>
    ''' What is typed in the flyout goes back into the Main's Txt, which saves it with the note.
    ''' </summary>
    Private Sub Txt_TextChanged(ByVal sender As System.Object, ByVal e As TextChangedEventArgs) Handles Txt.TextChanged
        par.Txt.Text = Txt.Text
    End Sub
End Class
