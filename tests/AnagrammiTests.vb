Imports System.IO
Imports System.Reflection

Public Class AnagrammiTests
    Implements IDisposable

    ' Form1 reads the list beside the running program, which here is the test host: the list that
    ' the build copies beside the tests is put there for the test and taken away after it.
    Private ReadOnly listFile As String = Path.Combine(Application.StartupPath, "VocabolarioItaliano.txt")
    ''' <summary>
    ''' True only when no list sat beside the test host before this instance existed. Dispose then
    ''' deletes just the file this fixture copied and leaves one that was already there. It relies
    ''' on listFile, declared above, being initialised first.
    ''' </summary>
    Private ReadOnly placed As Boolean = Not File.Exists(listFile)
    ''' <summary>
    ''' The form is only built here. It is shown in New after the list has been copied, so its load
    ''' finds the file.
    ''' </summary>
    Private ReadOnly form As New Anagrammi.Form1
    ''' <summary>
    ''' The list's lines as they were before any test acted. Expected filters these, and the
    ''' add/remove test compares the saved file against them.
    ''' </summary>
    Private ReadOnly words As String()

    Public Sub New()
        ' The build puts the list in the test assembly's folder, which need not be
        ' Application.StartupPath, so it is copied across.
        If placed Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VocabolarioItaliano.txt"), listFile)
        words = File.ReadAllLines(listFile)
        form.Show()
    End Sub

    ''' <summary>
    ''' xUnit builds and disposes a fresh instance for each test, so every test starts with a new
    ''' form and the original list.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        If placed Then File.Delete(listFile)
    End Sub

    Private Sub Press(ByVal key As Keys)
        ' OnKeyUp is protected on Control, so reflection calls it on TextParola. The form's KeyUp
        ' handlers then run as if the key had been released, with no real keyboard input.
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.TextParola, {New KeyEventArgs(key)})
    End Sub

    Private Function Search(ByVal text As String) As String()
        form.TextParola.Text = text
        Press(Keys.Enter)
        Return form.RichTextBox1.Lines
    End Function

    ''' <summary>
    ''' Builds the lines the form should show: the matching words in list order, then the count
    ''' line. For example, four matches end with "- 4 corrispondenze -".
    ''' </summary>
    Private Function Expected(ByVal match As Func(Of String, Boolean)) As String()
        Dim found = words.Where(match).ToList()
        found.Add("- " & found.Count & " corrispondenze -")
        Return found.ToArray()
    End Function

    <Fact>
    Public Sub LoadShowsTheWordCountAndEnterListsFullAnagrams()
        Assert.Contains("[" & words.Length & " parole in linea]", form.Text)
        ' The test expects the capital letter and the trailing space not to matter, and the four
        ' anagrams to come in list order.
        Assert.Equal({"canori", "carino", "cranio", "rancio", "- 4 corrispondenze -"}, Search("Carino "))
        Assert.True(form.ButElimina.Enabled)
        Assert.False(form.ButAggiungi.Enabled)
        ' Once the text no longer names a listed word, Elimina goes off.
        form.TextParola.Text = "carin"
        Assert.False(form.ButElimina.Enabled)
    End Sub

    <Fact>
    Public Sub ShorterLengthListsWordsWithTheUnusedLetters()
        Search("carino")
        form.ComboBox1.SelectedIndex = 2 ' 6, 5, 4
        Dim lines = form.RichTextBox1.Lines
        Assert.Contains("arco   [-in]", lines)
        ' Every line except the final count line must be a 4-letter word followed by the two
        ' letters of "carino" it leaves out, as "arco" leaves "in".
        Assert.All(lines.Take(lines.Length - 1), Sub(l) Assert.Matches("^[a-z]{4}   \[-[a-z]{2}\]$", l))
    End Sub

    <Fact>
    Public Sub QuestionMarksMatchFixedLettersAnywhere()
        ' VB's Like, where each "?" stands for exactly one character, gives the reference set for
        ' each fixed-letter pattern.
        Assert.Equal(Expected(Function(w) w Like "ca?in?"), Search("ca?in?"))
        Assert.Equal(Expected(Function(w) w Like "?arino"), Search("?arino"))
        Assert.Equal(Expected(Function(w) w Like "carin?"), Search("carin?"))
        Assert.Contains("carino", Search("?arino"))
        ' Picking the full length after a pattern search keeps the pattern's list and offers no add.
        Dim listed = Search("ca?in?")
        form.ComboBox1.SelectedIndex = 0
        Assert.Equal(listed, form.RichTextBox1.Lines)
        Assert.False(form.ButAggiungi.Enabled)
    End Sub

    <Fact>
    Public Sub AsteriskPatternsEndStartAndContain()
        Assert.Equal(Expected(Function(w) w.EndsWith("ino")), Search("*ino"))
        Assert.Equal(Expected(Function(w) w.StartsWith("car")), Search("car*"))
        Assert.Equal(Expected(Function(w) w.Contains("ar")), Search("*ar*"))
    End Sub

    <Fact>
    Public Sub ClickingASampleWordSearchesIt()
        ' Setting SelectedItem raises the selection change. The test expects the word to be
        ' lowered into TextParola and searched.
        form.ListBox2.SelectedItem = "Carino"
        Assert.Equal("carino", form.TextParola.Text)
        Assert.Equal("- 4 corrispondenze -", form.RichTextBox1.Lines.Last())
    End Sub

    <Fact>
    Public Sub AsteriskKeyStripsQuestionMarksAndShowsTheHint()
        form.TextParola.Text = "ca?r*"
        ' Keys.Multiply is the keypad "*". The test expects it to drop every "?" and to show the
        ' asterisk hint.
        Press(Keys.Multiply)
        Assert.Equal("car*", form.TextParola.Text)
        Assert.Equal("*FiniscePer, IniziaPer*, *contiene*", form.LabInfo.Text)
    End Sub

    <Fact>
    Public Sub AddingThenRemovingAWordSavesTheList()
        ' The file's exact bytes are kept so that Finally restores them even when an assertion
        ' fails midway.
        Dim original = File.ReadAllBytes(listFile)
        Try
            Search("acarino")
            Assert.True(form.ButAggiungi.Enabled)
            form.ButAggiungi.PerformClick()
            Dim added = File.ReadAllLines(listFile)
            ' The new word must land in its ordinal sort position, so the file stays sorted after
            ' saving.
            Assert.Equal(words.Concat({"acarino"}).OrderBy(Function(w) w, StringComparer.Ordinal), added)
            Search("acarino")
            Assert.True(form.ButElimina.Enabled)
            form.ButElimina.PerformClick()
            Assert.Equal(words, File.ReadAllLines(listFile))
        Finally
            File.WriteAllBytes(listFile, original)
        End Try
    End Sub
End Class
