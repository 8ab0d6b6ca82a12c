' Searches a word list loaded from a text file beside the executable: by anagram, by a pattern
' with "?" placeholders, or by a "*" prefix, suffix or substring. It also lets the user add or
' delete the typed word. Pressing Enter in TextParola trims and lowercases the input, refills
' ComboBox1 with lengths, and picks one search from where the wildcards sit. Each search disables
' the form, scans Vocabolario, writes the matches and a count line to RichTextBox1, then calls
' FineElaborazione to re-enable the form. Vocabolario is the shared state: every search reads it,
' and add and delete change it and rewrite the whole file.
Imports System.IO

Namespace Anagrammi
Public Class Form1

    ''' <summary>
    ''' One entry per line of the file. Every search reads it; ButAggiungi and ButElimina change it
    ''' and save it back.
    ''' </summary>
    Dim Vocabolario As List(Of String)

    Dim msgInterrogativi As String = "i ""?"" verranno sostituiti con le lettere mancanti"
    Dim msgAsterischi As String = "*FiniscePer, IniziaPer*, *contiene*"
    Dim msgAnagrammi As String = "Parola senza accenti, poi invio, usa anche ""?"" e ""*"""

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The window title's word count is set only here, so later additions or removals do not
        ' update it.
        Vocabolario = File.ReadAllLines(Application.StartupPath & "\VocabolarioItaliano.txt").ToList
        Text = "Anagrammi  ©XY2020    [" & Vocabolario.Count & " parole in linea]"
    End Sub

    Private Sub TextParola_KeyUp(sender As Object, e As KeyEventArgs) Handles TextParola.KeyUp
        If e.KeyValue = Keys.Enter Then
            ' Lowercased so the input compares equal to the lowercase entries that add and delete
            ' write.
            TextParola.Text = Trim(TextParola.Text.ToLower)
            If TextParola.Text.Length = 0 Then Exit Sub
            ' CByte requires the length to fit in a Byte. The combo's text becomes the full
            ' length, which is what the anagram search reads as the target word length.
            RiempiCombo(CByte(TextParola.Text.Length))
            If TextParola.Text.Contains("?") Then
                LabInfo.Text = msgInterrogativi
                SostituisciInterrogativi(TextParola.Text)
            ElseIf TextParola.Text(TextParola.Text.Length - 1) = "*" And TextParola.Text(0) = "*" Then
                Contiene(TextParola.Text)
            ElseIf TextParola.Text(0) = "*" Then
                FiniscePer(TextParola.Text)
                LabInfo.Text = msgAsterischi
            ElseIf TextParola.Text(TextParola.Text.Length - 1) = "*" Then
                IniziaPer(TextParola.Text)
                LabInfo.Text = msgAsterischi
            Else
                LabInfo.Text = msgAnagrammi
                Ricerca(TextParola.Text)
            End If
        End If
        ' Shift+Oem4 switches the hint to "?" mode and strips any "*", so the two wildcard kinds
        ' never mix. The caret is saved and restored because assigning Text resets it.
        If e.KeyValue = Keys.Oem4 And Control.ModifierKeys = Keys.Shift Then
            LabInfo.Text = msgInterrogativi
            If TextParola.Text.Contains("*") Then
                Dim cursore As Integer = TextParola.SelectionStart
                TextParola.Text = TextParola.Text.Replace("*", "")
                TextParola.SelectionStart = cursore
            End If
        End If
        If (e.KeyValue = Keys.Oemplus And Control.ModifierKeys = Keys.Shift) Or e.KeyValue = Keys.Multiply Then
            LabInfo.Text = msgAsterischi
            If TextParola.Text.Contains("?") Then
                Dim cursore As Integer = TextParola.SelectionStart
                TextParola.Text = TextParola.Text.Replace("?", "")
                TextParola.SelectionStart = cursore
            End If
        End If
    End Sub

    Private Sub TextParola_TextChanged(sender As Object, e As EventArgs) Handles TextParola.TextChanged
        ' Any edit disables add and delete; only a full-length anagram search in Ricerca
        ' re-enables one of them. Because ListBox2 sets Text before calling Ricerca, the buttons
        ' end up in the state Ricerca decides.
        ButElimina.Enabled = False
        ButAggiungi.Enabled = False
        If Not TextParola.Text.Contains("?") And Not TextParola.Text.Contains("*") Then
            LabInfo.Text = msgAnagrammi
        End If
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        ' Loads the picked word and runs an anagram search at its full length.
        TextParola.Text = ListBox2.SelectedItem.ToLower
        RiempiCombo(CByte(TextParola.Text.Length))
        Ricerca(TextParola.Text)
    End Sub

    Private Sub ButAggiungi_Click(sender As Object, e As EventArgs) Handles ButAggiungi.Click
        ButAggiungi.Enabled = False
        If TextParola.Text.Length > 0 Then
            Me.Enabled = False
            RichTextBox1.ResetText()
            RichTextBox1.AppendText(TextParola.Text.ToLower & Environment.NewLine)
            RichTextBox1.AppendText("aggiungo al vocabolario" & Environment.NewLine)
            RichTextBox1.Refresh()
            ' The new word is appended, then the list is re-sorted, then the whole file is
            ' rewritten. Refresh calls show each step, since the UI thread is busy until the save
            ' ends.
            Vocabolario.Add(TextParola.Text.ToLower)
            RichTextBox1.AppendText("riordino vocabolario" & Environment.NewLine)
            RichTextBox1.Refresh()
            Vocabolario.Sort()
            RichTextBox1.AppendText("salvo vocabolario")
            RichTextBox1.Refresh()
            File.WriteAllLines(Application.StartupPath & "\VocabolarioItaliano.txt", Vocabolario)
            Me.Enabled = True
        End If
    End Sub

    Private Sub ButElimina_Click(sender As Object, e As EventArgs) Handles ButElimina.Click
        ButElimina.Enabled = False
        If TextParola.Text.Length > 0 Then
            ' List.Remove deletes only the first matching entry, so any other copies of the word
            ' stay in the file.
            Vocabolario.Remove(TextParola.Text.ToLower)
            RichTextBox1.ResetText()
            RichTextBox1.AppendText(TextParola.Text.ToLower & Environment.NewLine)
            RichTextBox1.AppendText("rimosso/a dal vocabolario" & Environment.NewLine)
            RichTextBox1.Refresh()
            File.WriteAllLines(Application.StartupPath & "\VocabolarioItaliano.txt", Vocabolario)
            RichTextBox1.AppendText("vocabolario salvato" & Environment.NewLine)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' A length only applies to anagrams: "?" and "*" are not letters to rearrange.
        If TextParola.Text.Contains("?") Or TextParola.Text.Contains("*") Then Exit Sub
        Ricerca(TextParola.Text)
        LabInfo.Text = msgAnagrammi
    End Sub

    Private Sub RiempiCombo(NumCaratteri As Byte)
        ComboBox1.Items.Clear()
        ComboBox1.Text = NumCaratteri
        ' Offers every length from the word's own down to 2, e.g. "roma" gives 4, 3, 2. A
        ' one-letter word adds no items.
        For c = NumCaratteri To 2 Step -1
            ComboBox1.Items.Add(c)
        Next
    End Sub

    Private Sub Ricerca(ParolaCercata As String)

        'ANAGRAMMI
        Dim lista As New List(Of String)
        Dim NumeroCaratteri, NumeroCaratteriCombo As Byte
        NumeroCaratteri = Convert.ToByte(ParolaCercata.Length)
        NumeroCaratteriCombo = Convert.ToByte(ComboBox1.Text)

        Me.Enabled = False
        For Each p In Vocabolario 'percorro tutto il dizionario
            ' Only words of the length chosen in the combo are tested. A shorter length finds
            ' words made from a subset of the typed letters.
            If p.Length = NumeroCaratteriCombo Then 'seleziono solo le parole con caratteri richiesti
                Dim parola As String = p
                '1: le singole lettere di parolacercata vengono cancellate in parola
                For i = 0 To NumeroCaratteri - 1
                    ' Each typed letter deletes one matching letter from a copy of p. If the copy
                    ' ends empty, every letter of p was covered by the typed letters, counting
                    ' repeats. Example: "roma" against "ora" leaves "", but against "oro" leaves
                    ' "o".
                    Dim posizione As Int16 = parola.IndexOf(ParolaCercata(i), 0, parola.Length)
                    If posizione > -1 Then
                        parola = parola.Remove(posizione, 1)
                    End If
                Next
                '2.a rimanendo 0 lettere si ha un anagramma della parolacercata
                If parola = "" Then
                    '3: si eliminano le lettere mancanti e le lettere solitarie
                    If NumeroCaratteriCombo < NumeroCaratteri Then
                        ' When fewer letters are used, the reverse pass deletes p's letters from
                        ' the typed word to show what was left over, e.g. "roma" with "ora" gives
                        ' "ora   [-m]".
                        parola = ParolaCercata 'ripreparo la parola
                        For i = 0 To NumeroCaratteriCombo - 1
                            Dim posizione As Int16 = parola.IndexOf(p(i), 0, parola.Length)
                            If posizione > -1 Then
                                parola = parola.Remove(posizione, 1)
                            End If
                        Next
                        lista.Add(p & "   [-" & parola & "]")
                    Else
                        lista.Add(p)
                    End If
                End If
            End If
        Next
        lista.Add("- " & lista.Count & " corrispondenze -")
        RichTextBox1.Lines = lista.ToArray()
        ' Presence is checked only at full length, where entries carry no "[-...]" suffix and so
        ' can equal the typed word exactly.
        If NumeroCaratteriCombo = NumeroCaratteri Then
            If lista.Contains(ParolaCercata) Then
                ButAggiungi.Enabled = False
                ButElimina.Enabled = True
            Else
                ButAggiungi.Enabled = True
                ButElimina.Enabled = False
            End If
        End If

        'fine
        FineElaborazione()
    End Sub

    Private Sub SostituisciInterrogativi(ParolaCercata As String)
        Dim NumeroCaratteri, NumeroInterrogativi As Byte
        NumeroCaratteri = Convert.ToByte(ParolaCercata.Length)
        Dim contacars As Byte
        Dim caposaldo As Boolean = True
        Dim lista As New List(Of String)
        ' Row k holds one literal segment in column 0 and its start position in column 1.
        Dim _ricerca(NumeroCaratteri, 1) As String

        '1. catalogo le posizioni delle lettere, nella parolacercata,
        '   compresa, quella, anche di fine parola
        NumeroInterrogativi = 0
        ' Only row 0 is preset, for a leading "?": an empty segment at 0. Every other row is
        ' filled by a letter before its Length is read.
        _ricerca(0, 0) = ""
        For contacars = 0 To NumeroCaratteri - 1
            If ParolaCercata(contacars) = "?" Then
                '2. registrazione posizione
                If caposaldo Then
                    _ricerca(NumeroInterrogativi, 1) = contacars - _ricerca(NumeroInterrogativi, 0).Length
                    NumeroInterrogativi += 1
                End If
                caposaldo = False
            Else
                _ricerca(NumeroInterrogativi, 0) &= ParolaCercata(contacars)
                caposaldo = True
            End If
        Next

        'correggo per il punto fermo finale (EOL), End Of Line
        If ParolaCercata.Substring(ParolaCercata.Length - 1, 1) = "?" Then
            NumeroInterrogativi -= 1
        Else
            _ricerca(NumeroInterrogativi, 1) = contacars - _ricerca(NumeroInterrogativi, 0).Length
        End If

        '3. ricerca delle corrispondenze
        Me.Enabled = False
        For Each p In Vocabolario
            If p.Length = NumeroCaratteri Then
                Dim corrispondeInterrogativi As Boolean = True
                ' NumeroInterrogativi now holds the index of the last segment, hence the inclusive
                ' loop. "c?sa" checks "c" at 0 and "sa" at 2, so it matches "casa" and "cosa".
                For con1 = 0 To NumeroInterrogativi
                    If p.Substring(_ricerca(con1, 1), _ricerca(con1, 0).Length) <> _ricerca(con1, 0) Then
                        corrispondeInterrogativi = False
                        Exit For
                    End If
                Next
                If corrispondeInterrogativi Then lista.Add(p)
            End If
        Next
        lista.Add("- " & lista.Count & " corrispondenze -")
        RichTextBox1.Lines = lista.ToArray()

        'fine
        FineElaborazione()
    End Sub

    Private Sub Contiene(ParolaCercata As String)
        Dim lista As New List(Of String)
        ' Every "*" is removed, including inner ones, before the plain substring test.
        ParolaCercata = ParolaCercata.Replace("*", "")
        Me.Enabled = False
        For Each p In Vocabolario
            If p.Contains(ParolaCercata) Then
                lista.Add(p)
            End If
        Next
        lista.Add("- " & lista.Count & " corrispondenze -")
        RichTextBox1.Lines = lista.ToArray()
        FineElaborazione()
    End Sub

    Private Sub FiniscePer(ParolaCercata As String)
        Dim lista As New List(Of String)
        ParolaCercata = ParolaCercata.Replace("*", "")
        Me.Enabled = False
        For Each p In Vocabolario
            ' The length guard is needed because a miss returns -1: p "ab" and suffix "abc" give
            ' 2-3 = -1, which would otherwise count as a match.
            If p.Length >= ParolaCercata.Length AndAlso p.LastIndexOf(ParolaCercata) = p.Length - ParolaCercata.Length Then
                'p finisce con ParolaCercata
                lista.Add(p)
            End If
        Next
        lista.Add("- " & lista.Count & " corrispondenze -")
        RichTextBox1.Lines = lista.ToArray()
        FineElaborazione()
    End Sub

    Private Sub IniziaPer(ParolaCercata As String)
        Dim lista As New List(Of String)
        ParolaCercata = ParolaCercata.Replace("*", "")
        Me.Enabled = False
        For Each p In Vocabolario
            ' Index 0 means p starts with the text. Empty input cannot reach here, because a lone
            ' "*" goes to Contiene.
            If p.IndexOf(ParolaCercata, 0) = 0 Then
                'p inizia con ParolaCercata
                lista.Add(p)
            End If
        Next
        lista.Add("- " & lista.Count & " corrispondenze -")
        RichTextBox1.Lines = lista.ToArray()
        FineElaborazione()
    End Sub

    Private Sub FineElaborazione()
        Me.Enabled = True
        ' Puts the caret at the top of the results and returns focus to the input. The input text
        ' is left unselected so the next keystroke does not replace it.
        RichTextBox1.Select(0, 0)
        TextParola.Focus()
        TextParola.DeselectAll()
    End Sub

End Class
End Namespace
