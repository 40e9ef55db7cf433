Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
''' <summary>
''' One note, kept in its own NoteN.txt file under Notes.res\TextNotes. Its Content is plain text
''' and its Background is always set, so a click anywhere on it reports the Note itself as Source.
''' </summary>
Public Class Note
    Inherits UserControl
    Dim FilePath As String
    Public Sub New(ByVal FilePath As String)
        Me.FilePath = FilePath
        ' The file exists from the start, so AddNote does not pick the same free number twice.
        If Not File.Exists(FilePath) Then
            File.WriteAllText(FilePath, "")
        End If
        Content = Path.GetFileName(FilePath)
        IsSelected = False
    End Sub
    Public Function Load() As String
        Return File.ReadAllText(FilePath)
    End Function
    Public Sub Save(ByVal Text As String)
        File.WriteAllText(FilePath, Text)
    End Sub
    Public WriteOnly Property IsSelected As Boolean
        Set(ByVal value As Boolean)
            Background = If(value, SystemColors.HighlightBrush, Brushes.Transparent)
        End Set
    End Property
    ''' <summary>
    ''' Deletes the file and takes the note out of NotesPanel.
    ''' </summary>
    Public Sub Delete()
        File.Delete(FilePath)
        CType(Parent, Panel).Children.Remove(Me)
    End Sub
End Class
