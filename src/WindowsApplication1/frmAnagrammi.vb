' Windows form that builds strings from numFinestre of the characters in txtCaratInChiaro and
' writes them to a file in the chosen folder. The character count, character text and window count
' boxes are kept consistent by TextChanged handlers that use the flag fields to block each other's
' reentry. Each change recomputes the total in lblNumOfComb, whose own handler enables the
' generate button. Every generator shares one walk: finestra steps through ascending sets of
' character indices, and for each set a clsCombinazioni object supplies the slot order used to
' pick characters from cifre. butGeneraFile_Click fills objOrd and has it write the file, with
' progress reported through its Salto event; the other generators write with file-number I/O, and
' all of them poll flagInterrompi.
Namespace WindowsApplication1
Public Class frmAnagrammi
    ''' <summary>
    ''' Upper bound for the character count; it keeps NumOfCombin within ULong, since 20! is about
    ''' 2.43e18 and ULong tops out near 1.8e19, and it keeps the generated default characters within
    ''' '0'-'9' followed by 'A'-'J'.
    ''' </summary>
    Const maxCarat As Integer = 20

    ''' <summary>
    ''' Modal dialog shown once at load; its CodiceDiUscita result decides whether this form stays
    ''' open.
    ''' </summary>
    Dim prot As New frmProtezione

    ''' <summary>
    ''' While one of these three flags is False, the matching TextChanged handler ignores the event,
    ''' so the handlers can rewrite each other's boxes without looping or undoing what the user
    ''' typed.
    ''' </summary>
    Dim flagNumCarat As Boolean = True
    Dim flagCaratInChiaro As Boolean = True
    Dim flagNumFinestre As Boolean = True
    ''' <summary>
    ''' Folder picker mirrored into lblDir; every output path is built as lblDir.Text &amp; "\"
    ''' &amp; txtFileName.Text, so the label, not the dialog, is the source of the path.
    ''' </summary>
    Dim dir As New FolderBrowserDialog
    ''' <summary>
    ''' Last accepted character count and window count; the handlers keep numFinestre no greater
    ''' than numCarat, and 0 stands for an empty box.
    ''' </summary>
    Dim numCarat As Integer
    Dim numFinestre As Integer

    ''' <summary>
    ''' Defaults the folder to the current user's Documents under C:\Users, then shows prot modally;
    ''' the form closes itself unless CodiceDiUscita comes back True.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dir.RootFolder = Environment.SpecialFolder.MyComputer
        dir.SelectedPath = "C:\Users\" & Environment.UserName & "\Documents"
        lblDir.Text = dir.SelectedPath
        prot.ShowDialog()
        If prot.CodiceDiUscita Then
            prot.Dispose()
        Else
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Preview labels addressed by 1-based Collection index 1 to 17 (k - 5 for k = 6 to 22); the
    ''' file readers fill them and the reset paths blank them.
    ''' </summary>
    Dim coLblVisFile As New Collection
    ''' <summary>
    ''' Set True after GeneraFileRandom finishes or is stopped, and False by the other generators
    ''' and by valid file-name or option changes.
    ''' </summary>
    Dim flagUltimoFileScrittoRandom As Boolean
    ''' <summary>
    ''' Running count of strings produced by the current generation, used to pace DoEvents every
    ''' 100000 items.
    ''' </summary>
    Dim NumCombScritte As Long

    ''' <summary>
    ''' Set by Button1_Click; a generator checks it after each string and, when set, clears it,
    ''' closes its file and returns early. It can only change while DoEvents runs, so a stop takes
    ''' effect at most every 100000 strings.
    ''' </summary>
    Dim flagInterrompi As Boolean


    ''' <summary>
    ''' Receives the generated strings in butGeneraFile_Click; its Salto event drives ProgressBar1
    ''' while it writes the file.
    ''' </summary>
    Private WithEvents objOrd As New clsOrdList

    ''' <summary>
    ''' Turns a typed count into the default character set: counts above maxCarat restore the
    ''' previous text and put the caret at the end, counts of zero or less clear both boxes, and
    ''' valid counts rebuild txtCaratInChiaro and copy the count into the window box.
    ''' </summary>
    Private Sub txtNumCarat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumCarat.TextChanged

        If flagNumCarat Then
            numCarat = Val(txtNumCarat.Text)
            If numCarat > maxCarat Then
                txtNumCarat.Text = TestoNumCarat
                txtNumCarat.SelectionStart = Len(txtNumCarat.Text)
                Exit Sub
            ElseIf numCarat <= 0 Then
                txtNumCarat.Text = ""
                ' flagCaratInChiaro is off while clearing so txtCaratInChiaro_TextChanged does not
                ' also clear this box and reset the counts.
                flagCaratInChiaro = False
                txtCaratInChiaro.Text = ""
                flagCaratInChiaro = True
                lblNumOfComb.Text = Format(NumOfCombin(numCarat, numFinestre), "#,0.")
                Exit Sub
            Else
                flagCaratInChiaro = False
                txtCaratInChiaro.Text = ""

                ' Characters are ASCII 48-57 ('0'-'9') for the first ten and 65 onward ('A'...)
                ' after that; for numCarat = 12 the text becomes 0123456789AB.
                If numCarat <= 10 Then
                    For indiceCarat = 1 To numCarat
                        txtCaratInChiaro.Text = txtCaratInChiaro.Text & Chr(indiceCarat + 47)
                    Next
                ElseIf numCarat > 10 And numCarat <= maxCarat Then
                    For indiceCarat = 1 To 10
                        txtCaratInChiaro.Text = txtCaratInChiaro.Text & Chr(indiceCarat + 47)
                    Next
                    For indiceCarat = 11 To numCarat
                        txtCaratInChiaro.Text = txtCaratInChiaro.Text & Chr(indiceCarat + 54)
                    Next
                Else
                    Stop
                End If

                flagCaratInChiaro = True
                ' The window count defaults to the full character count, so the shown total is
                ' numCarat factorial; 4 gives 24.
                flagNumFinestre = False
                txtNumFinestre.Text = numCarat
                numFinestre = numCarat
                flagNumFinestre = True
                ' Only accepted values are saved here, so the revert branch above always returns
                ' to a count within range.
                TestoNumCarat = txtNumCarat.Text
                TestoCaratInChiaro = txtCaratInChiaro.Text
                If numCarat > 0 And numFinestre > 0 Then
                    lblNumOfComb.Text = Format(NumOfCombin(numCarat, numFinestre), "#,0.")
                End If
            End If
        End If
    End Sub
    Dim indiceCarat As Integer
    Dim TestoNumCarat As String 'risultato di protezioni
    Dim TestoCaratInChiaro As String 'risultato di protezioni
    ''' <summary>
    ''' Derives the counts from the typed characters: empty text zeroes both counts, text longer
    ''' than maxCarat is reverted to the last accepted text, and otherwise numCarat and numFinestre
    ''' both become the trimmed length.
    ''' </summary>
    Private Sub txtCaratInChiaro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCaratInChiaro.TextChanged

        If flagCaratInChiaro Then
            If txtCaratInChiaro.Text = "" Then
                flagNumCarat = False
                txtNumCarat.Text = ""
                flagNumCarat = True
                numCarat = 0
                flagNumFinestre = False
                txtNumFinestre.Text = ""
                flagNumFinestre = True
                numFinestre = 0
            ElseIf Len(txtCaratInChiaro.Text) > maxCarat Then
                txtCaratInChiaro.Text = TestoCaratInChiaro
                txtCaratInChiaro.SelectionStart = Len(txtCaratInChiaro.Text)
            Else
                TestoCaratInChiaro = txtCaratInChiaro.Text
                flagNumCarat = False
                ' Leading and trailing spaces are not counted; " AB " gives 2.
                numCarat = Len(Trim(txtCaratInChiaro.Text))
                txtNumCarat.Text = numCarat
                flagNumCarat = True
                flagNumFinestre = False
                numFinestre = numCarat
                txtNumFinestre.Text = numCarat
                flagNumFinestre = True
                lblNumOfComb.Text = Format(NumOfCombin(numCarat, numFinestre), "#,0.")
            End If
        End If
    End Sub

    Private Sub FolderBrowserDialog1_HelpRequest(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderBrowserDialog1.HelpRequest

    End Sub
    Private Sub butDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDir.Click
        ' The label takes whatever SelectedPath holds after the dialog closes, including when it
        ' was cancelled.
        dir.ShowDialog()
        lblDir.Text = dir.SelectedPath
    End Sub
    ''' <summary>
    ''' Writes the strings to a Random-mode file: the first record is the total text from
    ''' lblNumOfComb, then one record per string, optionally prefixed by its 1-based number and
    ''' three spaces; afterwards the first records are read back into the preview labels.
    ''' </summary>
    Private Sub GeneraFileRandom()

        Dim ValoreUltimo As String
        Dim pos As clsCombinazioni
        pos = New clsCombinazioni


        ' One character per slot, taken by position from txtCaratInChiaro, so cifre(0) is its
        ' first character.
        Dim cifre() As String
        ReDim cifre(numCarat - 1)
        For i = 1 To numCarat
            cifre(i - 1) = Mid(txtCaratInChiaro.Text, i, 1)
        Next

        ' finestra holds the current ascending set of character indices; starting from
        ' 0..numFinestre-1 with the last slot lowered by one makes the first increment in the loop
        ' yield 0..numFinestre-1 itself. This needs numFinestre of at least 1.
        Dim finestra() As Integer
        ReDim finestra(numFinestre - 1)
        For k = 0 To numFinestre - 1
            finestra(k) = k
        Next
        Dim Posizione As Integer = numFinestre - 1
        finestra(Posizione) = finestra(Posizione) - 1
        Dim s As Integer
        Dim ValoreUltimoSenzaSeparatore As String
        Dim ff As Integer

        ' An existing file is deleted only after the user confirms; Cancel returns before any
        ' button or label is changed.
        If System.IO.File.Exists(lblDir.Text & "\" & txtFileName.Text) = True Then
            s = MsgBox("File già esistente. Sostituirlo?", MsgBoxStyle.OkCancel, "File già esistente.")
            If s = MsgBoxResult.Cancel Then Exit Sub
            Kill(lblDir.Text & "\" & txtFileName.Text)
        End If
        ff = FreeFile()
        butGeneraFile.Enabled = False
        lblMsgScritt.Text = "Scrittura file in corso..."
        lblMsgScritt.Refresh()
        FileOpen(ff, lblDir.Text & "\" & txtFileName.Text, OpenMode.Random)
        Dim var As String


        Dim varString As String

        ' Record 1 is the formatted total, so the readers below skip it before reading strings.
        FilePut(ff, lblNumOfComb.Text)

        NumCombScritte = 0
        Timer1.Enabled = True
        Dim numCombo As Long = 1

        Do
            ' Advances the rightmost slot that can still grow: the slot at Posizione may reach
            ' numCarat - numFinestre + Posizione, and when it overflows control moves one slot
            ' left; slots to its right are refilled consecutively. For numCarat = 4 and
            ' numFinestre = 2 the sets are {0,1},{0,2},{0,3},{1,2},{1,3},{2,3}, ending when slot 0
            ' passes 2 and Posizione becomes -1.
            Do Until Posizione < 0
                finestra(Posizione) += 1
                If finestra(Posizione) > numCarat - numFinestre + Posizione Then
                    Posizione -= 1
                    Exit Do
                End If
                For s = Posizione + 1 To numFinestre - 1
                    finestra(s) = finestra(s - 1) + 1
                Next
                ValoreUltimoSenzaSeparatore = ""
                For s = 0 To numFinestre - 1
                    ValoreUltimoSenzaSeparatore = ValoreUltimoSenzaSeparatore & finestra(s)
                Next
                Debug.Print(ValoreUltimoSenzaSeparatore)

                ' Prima starts a sequence of values and Successiva continues it; an empty string
                ' ends it. For each value, DammiValore(ij) gives which slot of finestra supplies
                ' the ij-th character.
                ValoreUltimo = pos.Prima(numFinestre)


                Do Until ValoreUltimo = ""
                    var = ""
                    For ij = 1 To numFinestre
                        var = var & cifre(finestra(pos.DammiValore(ij)))
                    Next ij
                    If chkNumera.Checked Then
                        ' With numbering a record reads like "7   ABC"; numCombo counts across all
                        ' index sets, not per set.
                        FilePut(ff, numCombo & Space(3) & var)
                    Else
                        FilePut(ff, var)
                    End If
                    NumCombScritte += 1

                    ' DoEvents lets the stop click and repaints through without yielding on every
                    ' string.
                    If NumCombScritte Mod 100000 = 0 Then System.Windows.Forms.Application.DoEvents()

                    If flagInterrompi Then
                        flagInterrompi = False
                        FileClose(ff)
                        lblMsgScritt.Text = ""
                        FileClose(ff)

                        'Leggere file scritto fino a questo punto che non è interrotto e far vedere
                        ff = FreeFile()
                        ' Reopens the file to show what was written before the stop: record 1
                        ' holds the total text, and the next 17 records fill the preview labels.
                        FileOpen(ff, lblDir.Text & "\" & txtFileName.Text, OpenMode.Random)
                        Dim varNumComb As String
                        FileGet(ff, varNumComb)
                        varNumComb = NumCombScritte
                        For k = 6 To 22
                            FileGet(ff, varString)
                            coLblVisFile(k - 5).Text = varString
                        Next
                        FileClose(ff)
                        flagUltimoFileScrittoRandom = True
                        butGeneraFile.Enabled = True
                        Exit Sub

                    End If
                    numCombo += 1
                    ValoreUltimo = pos.Successiva
                Loop
                ' After a set has been used, the next step starts again from the rightmost slot.
                If Posizione < numFinestre - 1 Then Posizione = numFinestre - 1
            Loop
            ' The inner loop also exits with Posizione at 0 or more when a slot overflowed, and
            ' the outer loop then tries the slot to its left; only Posizione below zero ends the
            ' walk.
            If Posizione < 0 Then Exit Do
        Loop

        FileClose(ff)
        lblMsgScritt.Text = ""


        Timer1.Enabled = False

        ' Same read-back as the stopped path: skip the total record, then load records 2 to 18
        ' into labels 1 to 17.
        ff = FreeFile()
        FileOpen(ff, lblDir.Text & "\" & txtFileName.Text, OpenMode.Random)
        FileGet(ff, varString)
        For k = 6 To 22
            FileGet(ff, varString)
            coLblVisFile(k - 5).Text = varString
        Next
        FileClose(ff)
        flagUltimoFileScrittoRandom = True

        butGeneraFile.Enabled = True
    End Sub
    ''' <summary>
    ''' Same index walk as GeneraFileRandom, but writes a plain text file with one PrintLine per
    ''' string and no total header; replacing a file also blanks the preview labels.
    ''' </summary>
    Private Sub GeneraFileSequenziale()
        Dim ValoreUltimo As String
        Dim pos As New clsCombinazioni


        Dim cifre() As String
        ReDim cifre(numCarat - 1)
        For i = 1 To numCarat
            cifre(i - 1) = Mid(txtCaratInChiaro.Text, i, 1)
        Next


        Dim finestra() As Integer
        ReDim finestra(numFinestre - 1)
        For k = 0 To numFinestre - 1
            finestra(k) = k
        Next
        Dim Posizione As Integer = numFinestre - 1
        finestra(Posizione) = finestra(Posizione) - 1

        If System.IO.File.Exists(lblDir.Text & "\" & txtFileName.Text) = True Then
            Dim s As Integer
            s = MsgBox("File già esistente. Sostituirlo?", MsgBoxStyle.OkCancel, "File già esistente.")
            If s = MsgBoxResult.Cancel Then Exit Sub
            Kill(lblDir.Text & "\" & txtFileName.Text)
            For k = 6 To 22
                coLblVisFile(k - 5).Text = ""
            Next
        End If
        Dim ff As Integer = FreeFile()
        butGeneraFile.Enabled = False

        lblMsgScritt.Text = "Scrittura file in corso..."
        lblMsgScritt.Refresh()
        FileOpen(ff, lblDir.Text & "\" & txtFileName.Text, OpenMode.Output)

        NumCombScritte = 0
        Timer1.Enabled = True
        Dim numCombo As Long = 1

        Do
            Do Until Posizione < 0
                finestra(Posizione) += 1
                If finestra(Posizione) > numCarat - numFinestre + Posizione Then
                    Posizione -= 1
                    Exit Do
                End If
                For s = Posizione + 1 To numFinestre - 1
                    finestra(s) = finestra(s - 1) + 1
                Next


                ValoreUltimo = pos.Prima(numFinestre)


                Do Until ValoreUltimo = ""
                    Dim var As String = ""
                    For ij = 1 To numFinestre
                        var = var & cifre(finestra(pos.DammiValore(ij)))
                    Next ij
                    If chkNumera.Checked Then
                        PrintLine(ff, numCombo & Space(3) & var)
                    Else
                        PrintLine(ff, var)
                    End If
                    NumCombScritte += 1
                    If NumCombScritte Mod 100000 = 0 Then System.Windows.Forms.Application.DoEvents()

                    If flagInterrompi Then
                        flagInterrompi = False
                        lblMsgScritt.Text = ""

                        FileClose(ff)
                        butGeneraFile.Enabled = True
                        Exit Sub

                    End If
                    numCombo += 1
                    ValoreUltimo = pos.Successiva
                Loop
                If Posizione < numFinestre - 1 Then Posizione = numFinestre - 1
            Loop
            If Posizione < 0 Then Exit Do
        Loop

        FileClose(ff)
        lblMsgScritt.Text = ""
        flagUltimoFileScrittoRandom = False

        Timer1.Enabled = False

        butGeneraFile.Enabled = True

    End Sub

    ''' <summary>
    ''' Same walk again, but stores each string in objOrd at 1-based position numCombo instead of
    ''' writing a file; NumOfItems receives the total before any item is stored, and the total also
    ''' sets the progress range. CInt needs the total within Integer range, which 26908184 is.
    ''' </summary>
    Private Sub GeneraArrayAnagrammi()


        Dim ValoreUltimo As String
        Dim pos As New clsCombinazioni

        Dim cifre() As String
        ReDim cifre(numCarat - 1)
        Dim numTotComb As Integer = CInt(NumOfCombin(numCarat, numFinestre))
        objOrd.NumOfItems(numTotComb)
        ProgressBar1.Maximum = numTotComb
        For i = 1 To numCarat
            cifre(i - 1) = Mid(txtCaratInChiaro.Text, i, 1)
        Next

        Dim finestra() As Integer
        ReDim finestra(numFinestre - 1)
        For k = 0 To numFinestre - 1
            finestra(k) = k
        Next
        Dim Posizione As Integer = numFinestre - 1
        finestra(Posizione) = finestra(Posizione) - 1
        Dim ff As Integer = FreeFile()

        NumCombScritte = 0
        Timer1.Enabled = True
        Dim numCombo As Long = 1
        Do
            Do Until Posizione < 0
                finestra(Posizione) += 1
                If finestra(Posizione) > numCarat - numFinestre + Posizione Then
                    Posizione -= 1
                    Exit Do
                End If
                For s = Posizione + 1 To numFinestre - 1
                    finestra(s) = finestra(s - 1) + 1
                Next


                ValoreUltimo = pos.Prima(numFinestre)


                Do Until ValoreUltimo = ""
                    Dim var As String = ""
                    For ij = 1 To numFinestre
                        var = var & cifre(finestra(pos.DammiValore(ij)))
                    Next ij


                    objOrd(numCombo) = var
                    ' numTotComb / 20 is a Double division, so the bar moves in twentieths; for 60
                    ' strings it updates at 3, 6, and so on up to 60.
                    If numCombo Mod (numTotComb / 20) = 0 Then ProgressBar1.Value = numCombo


                    NumCombScritte += 1

                    If NumCombScritte Mod 100000 = 0 Then System.Windows.Forms.Application.DoEvents()

                    If flagInterrompi Then
                        flagInterrompi = False
                        lblMsgScritt.Text = ""
                        FileClose(ff)
                        butGeneraFile.Enabled = True
                        Exit Sub
                    End If
                    numCombo += 1
                    ValoreUltimo = pos.Successiva
                Loop
                If Posizione < numFinestre - 1 Then Posizione = numFinestre - 1
            Loop
            If Posizione < 0 Then Exit Do
        Loop

        flagUltimoFileScrittoRandom = False

        Timer1.Enabled = False


    End Sub

    ''' <summary>
    ''' Clamps the typed window count to 1..numCarat: larger values are replaced by numCarat in the
    ''' box, zero or less clears it, and a valid pair then refreshes the total.
    ''' </summary>
    Private Sub txtNumFinestre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumFinestre.TextChanged

        If flagNumFinestre Then
            numFinestre = Val(txtNumFinestre.Text)
            If numFinestre > numCarat Then
                numFinestre = numCarat
                ' Rewriting the box re-enters this handler with flagNumFinestre still True; the
                ' second pass finds the clamped value in range and only refreshes the total.
                txtNumFinestre.Text = numCarat
                txtNumFinestre.SelectionStart = Len(txtNumFinestre.Text)
            ElseIf numFinestre <= 0 Then
                txtNumFinestre.Text = ""
                lblNumOfComb.Text = Format(NumOfCombin(numCarat, numFinestre), "#,0.")
            End If
            If numCarat > 0 And numFinestre > 0 Then
                lblNumOfComb.Text = Format(NumOfCombin(numCarat, numFinestre), "#,0.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Number of ordered picks of numDiFinest items from numDiCaratt, n·(n−1)·…·(n−k+1): for 5 and
    ''' 3 it multiplies 5·4·3 = 60. Either argument 0 gives 0, and a window count above the
    ''' character count reaches the factor 0, so it also gives 0.
    ''' </summary>
    Private Function NumOfCombin(ByVal numDiCaratt As Integer, ByVal numDiFinest As Integer) As ULong
        Dim res As ULong
        res = 1
        If numDiCaratt = 0 Or numDiFinest = 0 Then
            Return 0
        End If
        For fattore As Integer = numDiCaratt To numDiCaratt - numDiFinest + 1 Step -1
            res *= fattore
        Next
        Return res
    End Function

    Private Sub lblNumOfComb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNumOfComb.TextChanged
        ' The button is disabled when the count is above 26908184 or zero, or the file name is
        ' empty. The same rule is repeated in txtFileName_TextChanged and
        ' RadioButton2_CheckedChanged, so all three must be kept equal.
        If NumOfCombin(numCarat, numFinestre) > 26908184 Or NumOfCombin(numCarat, numFinestre) = 0 Then
            butGeneraFile.Enabled = False
            lblNumOfComb.ForeColor = Color.Red
        Else
            butGeneraFile.Enabled = txtFileName.Text <> ""
            lblNumOfComb.ForeColor = Control.DefaultForeColor
        End If
    End Sub


    ''' <summary>
    ''' Besides the enable rule, a valid name clears flagUltimoFileScrittoRandom.
    ''' </summary>
    Private Sub txtFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        If NumOfCombin(numCarat, numFinestre) > 26908184 Or NumOfCombin(numCarat, numFinestre) = 0 Or txtFileName.Text = "" Then
            butGeneraFile.Enabled = False
        Else
            flagUltimoFileScrittoRandom = False
            butGeneraFile.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Full run: confirm and delete any existing file, fill objOrd, then call
    ''' objOrd.OrdinaAndToglieDoppioniAndGeneraFile with the output path while Salto events move the
    ''' bar, and finally open the result. The bar's Maximum must be switched to NumeroDiSalti before
    ''' that call so Salto values stay within range.
    ''' </summary>
    Private Sub butGeneraFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGeneraFile.Click
        If System.IO.File.Exists(lblDir.Text & "\" & txtFileName.Text) = True Then
            Dim s As Integer
            s = MsgBox("File già esistente. Sostituirlo?", MsgBoxStyle.OkCancel, "File già esistente.")
            If s = MsgBoxResult.Cancel Then Exit Sub
            Kill(lblDir.Text & "\" & txtFileName.Text)
        End If
        butGeneraFile.Enabled = False
        lblMsgScritt.Text = "Scrittura file in corso..."
        lblMsgScritt.Refresh()
        GeneraArrayAnagrammi()
        ProgressBar1.Maximum = objOrd.NumeroDiSalti
        objOrd.OrdinaAndToglieDoppioniAndGeneraFile(lblDir.Text & "\" & txtFileName.Text)
        lblMsgScritt.Text = ""
        butGeneraFile.Enabled = True
        ' Process.Start on a file path opens it with the program associated with its extension.
        Process.Start(lblDir.Text & "\" & txtFileName.Text)
        Beep()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    Private Sub lblPercEseguito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only sets the flag; the running generator notices it at its next check after DoEvents.
        flagInterrompi = True
    End Sub

    ''' <summary>
    ''' On a valid state this also blanks the 17 preview labels besides enabling the button.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If NumOfCombin(numCarat, numFinestre) > 26908184 Or NumOfCombin(numCarat, numFinestre) = 0 Or txtFileName.Text = "" Then
            butGeneraFile.Enabled = False
        Else
            flagUltimoFileScrittoRandom = False
            For k = 6 To 22
                coLblVisFile(k - 5).Text = ""
            Next
            butGeneraFile.Enabled = True
        End If
    End Sub

    Private Function StimaGigaOccupati() As Double

    End Function

    Private Sub chkNumera_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNumera.CheckedChanged
    End Sub

    ''' <summary>
    ''' Cuts a number to two significant digits, treating the last ',' of the formatted text as the
    ''' decimal mark and padding with zeros to keep the magnitude. Traced: 0,00345 gives 0,0034;
    ''' 3,14 gives 3,1; 45,6 gives 45; 345,67 gives 340. If no digit other than 0 appears, nothing
    ''' is assigned and the result is Nothing.
    ''' </summary>
    Private Function DueCifreSignificative(ByVal NewValue As Double) As String
        Dim strInit As String
        Dim VirgolaIndex As Integer
        Dim ZeroIndex As Integer
        strInit = Format(NewValue, "#,0.################")
        For j = 1 To Len(strInit)
            If Mid(strInit, j, 1) = "," Then
                VirgolaIndex = j
            End If
        Next
        For j = 1 To Len(strInit)
            If Mid(strInit, j, 1) <> "0" And Mid(strInit, j, 1) <> " " Then
                ZeroIndex = j

                ' A comma found before any significant digit is passed over, so for values below
                ' one the search moves on to the first nonzero decimal digit.
                If Mid(strInit, j, 1) = "," Then Continue For
                If ZeroIndex > VirgolaIndex Then
                    DueCifreSignificative = Mid(strInit, 1, ZeroIndex + 1)
                ElseIf ZeroIndex < VirgolaIndex Then
                    Select Case VirgolaIndex - ZeroIndex
                        Case 1
                            DueCifreSignificative = Mid(strInit, 1, 3)
                        Case 2
                            DueCifreSignificative = Mid(strInit, 1, 2)
                        Case Is > 2
                            DueCifreSignificative = Mid(strInit, 1, 2) & StrDup(VirgolaIndex - ZeroIndex - 2, "0")
                    End Select
                End If
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' True when any character appears again later in the string, found by searching from the next
    ''' position; ABCA returns True at i = 1. Strings of length 0 or 1 skip the loop and return
    ''' False.
    ''' </summary>
    Private Function CiSonoDoppioni(ByVal NewStringa As String) As Boolean
        For i = 1 To Len(NewStringa) - 1
            Dim Carattere As String
            Carattere = Mid(NewStringa, i, 1)
            If InStr(i + 1, NewStringa, Carattere) > 0 Then Return True
        Next
        Return False
    End Function


    ''' <summary>
    ''' Forwards objOrd's progress to the bar, whose Maximum butGeneraFile_Click sets to
    ''' NumeroDiSalti before the run.
    ''' </summary>
    Private Sub objOrd_Salto(ByVal i As Integer) Handles objOrd.Salto
        ProgressBar1.Value = i
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressBar1.Click

    End Sub

    Private Sub lblNumOfComb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNumOfComb.Click

    End Sub
End Class
End Namespace
