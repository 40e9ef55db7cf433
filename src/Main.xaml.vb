' Hosts a notes editor in which each .txt file under Notes.res\TextNotes beside the assembly
' becomes a Note in NotesPanel, and the single text box Txt edits whichever note is selected. Load
' must run first, because it builds the Options and Flyout objects that the settings parser,
' GetFlyout and the text-change handler use. Selection changes go only through SelectedNoteIndex,
' which saves the old note's text and loads the new note's text. UnLoad saves the open note and
' writes the font and glow settings to Settings.ini, which Load reads back.
Imports System.IO
Imports System.Reflection
Imports TileLib
Imports System.Windows.Media
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Partial Public Class Main
    Inherits UserControl
    ''' <summary>
    ''' Folder of the executing assembly; every note file and the settings file are stored beneath
    ''' it.
    ''' </summary>
    Public Shared Path As String = FileIO.FileSystem.GetFileInfo([Assembly].GetExecutingAssembly.[Location]).DirectoryName
    Public Flyout As Flyout
    Private Options As Options
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Index into NotesPanel.Children of the note shown in Txt, or -1 for none; notes sit at 0 to
    ''' Count-2 because each one is inserted before the panel's last child.
    ''' </summary>
    Private _SelectedNoteIndex As Integer = -1
    Public Property SelectedNoteIndex As Integer
        Get
            Return _SelectedNoteIndex
        End Get
        Set(ByVal value As Integer)
            ' The save happens before the switch so that edits go to the note they belong to;
            ' assigning the same index saves that note and then reloads it.
            If _SelectedNoteIndex > -1 Then
                CType(NotesPanel.Children(_SelectedNoteIndex), Note).Save(Txt.Text)
                CType(NotesPanel.Children(_SelectedNoteIndex), Note).IsSelected = False
            End If
            If value > -1 Then
                Txt.Text = CType(NotesPanel.Children(value), Note).Load()
                CType(NotesPanel.Children(value), Note).IsSelected = True
            End If
            _SelectedNoteIndex = value
        End Set
    End Property
    Private _SelectedInkIndex As Integer = -1
    ''' <summary>
    ''' Returns tile metadata as a fixed-order array: a name, large and small icons from the
    ''' assembly's resources, several text fields and two Boolean flags.
    ''' </summary>
    Public Shared Function GetInfo() As Object()
        Return New Object() {"Notes", New System.Windows.Media.Imaging.BitmapImage(New Uri("/Notes;component/Resources/Notes Icon.png", UriKind.Relative)), New System.Windows.Media.Imaging.BitmapImage(New Uri("/Notes;component/Resources/Notes Small Icon.png", UriKind.Relative)), "Alex Writer", "© 2009", "http://notes-author.example/", "Notes 1.0", "Позволяет легко и быстро сохранять и редактировать различные заметки.", True, True}
    End Function
    Public Function Load() As UserControl
        ' These are created first because the settings parser below writes straight into their
        ' controls.
        Options = New Options(Me)
        Flyout = New Flyout(Me)
        If Not Directory.Exists(Path & "\Notes.res\TextNotes") Then
            Directory.CreateDirectory(Path & "\Notes.res\TextNotes")
        End If
        If Directory.GetFiles(Path & "\Notes.res\TextNotes").Length > 0 Then
            For i As Integer = 0 To Directory.GetFiles(Path & "\Notes.res\TextNotes").Length - 1
                If FileIO.FileSystem.GetFileInfo(Directory.GetFiles(Path & "\Notes.res\TextNotes")(i)).Extension = ".txt" Then
                    Dim Note As New Note(FileIO.FileSystem.GetFileInfo(Directory.GetFiles(Path & "\Notes.res\TextNotes")(i)).FullName)
                    Note.Load()
                    NotesPanel.Children.Insert(NotesPanel.Children.Count - 1, Note)
                End If
            Next
        End If
        ' Fewer than two children means no note was loaded, so a note for Note0.txt is added to
        ' give the editor something to select.
        If NotesPanel.Children.Count < 2 Then
            NotesPanel.Children.Insert(NotesPanel.Children.Count - 1, New Note(Path & "\Notes.res\TextNotes\Note0.txt"))
        End If
        ' The previous index is still -1, so nothing is saved; Txt only receives the first note's
        ' text.
        SelectedNoteIndex = 0
        Dim i2 As Integer
        If File.Exists(Path & "\Notes.res\Settings.ini") Then
            Dim Lines() As String = System.IO.File.ReadAllLines(Path & "\Notes.res\Settings.ini")
            ' Sections run from a [Font] or [Effects] header to [End], or to the end of a file that
            ' lacks it. The key is the text before the first "=", and the value is the text after
            ' the last "=".
            For i2 = 0 To Lines.Length - 1
                If Lines(i2) = "[Font]" Then
                    i2 += 1
                    Do While i2 <= Lines.Length - 1 AndAlso Lines(i2) <> "[End]"
                        Try
                            ' For "Size=12", InStr gives 5, so the key is "Size", and Right takes
                            ' 7 - 5 = 2 characters, "12". With no "=", Left gets a length of -1
                            ' and throws, and the empty Catch skips the line.
                            If (Left(Lines(i2), InStr(Lines(i2), "=") - 1) = "Name") Then
                                Options.FontsBox.Text = Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "="))
                            End If
                        Catch : End Try
                        Try
                            If (Left(Lines(i2), InStr(Lines(i2), "=") - 1) = "Size") Then
                                Options.FontSizeBox.Text = Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "="))
                            End If
                        Catch : End Try
                        Try
                            If (Left(Lines(i2), InStr(Lines(i2), "=") - 1) = "Color") Then
                                ' A value that ColorConverter can't parse throws before any of the
                                ' text, the options swatch or the Flyout is changed.
                                Txt.Foreground = New Windows.Media.SolidColorBrush(ColorConverter.ConvertFromString(Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "="))))
                                Options.ForeColorRect.Fill = New Windows.Media.SolidColorBrush(ColorConverter.ConvertFromString(Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "="))))
                                Flyout.Foreground = Txt.Foreground
                            End If
                        Catch : End Try
                        i2 += 1
                    Loop
                End If
                ' After the Font loop, i2 is on [End] or past the last line, so the bounds check
                ' must come first.
                If i2 <= Lines.Length - 1 AndAlso Lines(i2) = "[Effects]" Then
                    i2 += 1
                    Do While i2 <= Lines.Length - 1 AndAlso Lines(i2) <> "[End]"
                        Try
                            If (Left(Lines(i2), InStr(Lines(i2), "=") - 1) = "Enabled") Then
                                ' UnLoad writes "1", which the VB string-to-Boolean conversion
                                ' reads as True.
                                Options.EnableGlow.IsChecked = CType(Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "=")), Boolean)
                            End If
                        Catch : End Try
                        Try
                            ' Here Color is a slider number, unlike the color string stored under
                            ' the same key in [Font].
                            If (Left(Lines(i2), InStr(Lines(i2), "=") - 1) = "Color") Then
                                Options.ColorSlider.Value = CType(Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "=")), Double)
                            End If
                        Catch : End Try
                        Try
                            If (Left(Lines(i2), InStr(Lines(i2), "=") - 1) = "Bright") Then
                                Options.BrightSlider.Value = CType(Right(Lines(i2), Lines(i2).Length - InStrRev(Lines(i2), "=")), Double)
                            End If
                        Catch : End Try
                        i2 += 1
                    Loop
                End If
            Next
        End If
        Return Me
    End Function
    Public Sub UnLoad()
        If Not Directory.Exists(Path & "\Notes.res\TextNotes") Then
            Directory.CreateDirectory(Path & "\Notes.res\TextNotes")
        End If
        If SelectedNoteIndex > -1 Then
            CType(NotesPanel.Children(SelectedNoteIndex), Note).Save(Txt.Text)
        End If
        Dim Settings As String
        Settings = "[Font]" & vbCrLf
        Settings &= "Name=" & Options.FontsBox.Text & vbCrLf
        Settings &= "Size=" & Options.FontSizeBox.Text & vbCrLf
        ' A solid brush prints as an #AARRGGBB string, which Load turns back into a color with
        ' ColorConverter.
        Settings &= "Color=" & Txt.Foreground.ToString() & vbCrLf
        Settings &= "[End]" & vbCrLf
        Settings &= "[Effects]" & vbCrLf
        ' When glow is off, [Effects] is written empty, so the next Load leaves the checkbox and
        ' sliders at their defaults. Slider values are rounded, so 12.6 is stored as 13.
        If Options.EnableGlow.IsChecked.GetValueOrDefault Then
            Settings &= "Enabled=1" & vbCrLf
            Settings &= "Color=" & CType(Math.Round(Options.ColorSlider.Value), String) & vbCrLf
            Settings &= "Bright=" & CType(Math.Round(Options.BrightSlider.Value), String) & vbCrLf
        End If
        Settings &= "[End]" & vbCrLf
        File.WriteAllText(Path & "\Notes.res\Settings.ini", Settings)
    End Sub
    ''' <summary>
    ''' The Flyout gets the current text here, and Txt_TextChanged keeps it in step afterwards.
    ''' </summary>
    Public Function GetFlyout() As UserControl
        Flyout.Width = 320
        Flyout.Height = 300
        Flyout.Txt.Text = Txt.Text
        Return Flyout
    End Function
    Public Function GetOptions() As Object
        Return Options
    End Function
    Private Sub Main_DragEnter(ByVal sender As Object, ByVal e As System.Windows.DragEventArgs) Handles Me.DragEnter
        e.Effects = Windows.DragDropEffects.All
    End Sub
    Private Sub AddNote_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles AddNote.MouseLeftButtonDown
        Dim Index As Integer = 0
        ' Finds the lowest unused file number: with Note0.txt and Note1.txt on disk, Index ends at
        ' 2. The new note sits at Count-2, and selecting it saves the note that was open.
        While (File.Exists(Path & String.Format("\Notes.res\TextNotes\Note{0}.txt", Index)))
            Index += 1
        End While
        NotesPanel.Children.Insert(NotesPanel.Children.Count - 1, New Note(Path & String.Format("\Notes.res\TextNotes\Note{0}.txt", Index)))
        SelectedNoteIndex = NotesPanel.Children.Count - 2
    End Sub
    Private Sub NotesPanel_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles NotesPanel.MouseLeftButtonDown
        ' A click on anything other than a Note or an AddNote clears the selection, which saves
        ' the open note; an AddNote click selects the newest note at Count-2.
        If Not Object.Equals(e.Source.GetType, GetType(Note)) Then
            If Not Object.Equals(e.Source.GetType, GetType(AddNote)) Then
                SelectedNoteIndex = -1
            Else
                SelectedNoteIndex = NotesPanel.Children.Count - 2
            End If
        ElseIf Object.Equals(e.Source.GetType, GetType(Note)) Then
            SelectedNoteIndex = NotesPanel.Children.IndexOf(e.Source)
            ' A double click deletes only while at least two notes exist. For a later note, the
            ' selection moves to the previous note first, saving the text into the note being
            ' deleted; double-clicking index 2 selects 1, then deletes 2.
            If e.ClickCount > 1 And NotesPanel.Children.Count > 2 Then
                If NotesPanel.Children.IndexOf(e.Source) > 0 Then
                    SelectedNoteIndex = NotesPanel.Children.IndexOf(e.Source) - 1
                    CType(NotesPanel.Children(NotesPanel.Children.IndexOf(e.Source)), Note).Delete()
                Else
                    Dim DeletedIndex As Integer = NotesPanel.Children.IndexOf(e.Source)
                    ' Clearing the selection first saves the text and unselects the note being
                    ' deleted, so the note that takes its index keeps its own text.
                    SelectedNoteIndex = -1
                    CType(NotesPanel.Children(NotesPanel.Children.IndexOf(e.Source)), Note).Delete()
                    SelectedNoteIndex = DeletedIndex
                End If
            End If
        End If
    End Sub
    Private Sub Txt_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles Txt.TextChanged
        Flyout.Txt.Text = Txt.Text
    End Sub
End Class
