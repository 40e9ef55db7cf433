Imports System.Windows.Controls
Imports System.Windows.Media
''' <summary>
''' The last child of NotesPanel; a click on it adds a note. Its Background is set, so a click on it
''' reports the AddNote itself as Source.
''' </summary>
Public Class AddNote
    Inherits UserControl
    Public Sub New()
        Content = "+"
        Background = Brushes.Transparent
    End Sub
End Class
