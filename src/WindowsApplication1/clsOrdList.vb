' Sorts a list of strings with a bottom-up merge sort, either in memory or over fixed-length
' record files, and writes the result as numbered or duplicate-free text files. The caller sizes
' the list with NumOfItems, fills it through Item or RandomItems, then calls Sort or one of the
' Ordina methods. Item and the writers read the row named by gbMatrice, so once sorting ends they
' see the sorted order. Each pass merges runs twice as long as the last from one row or file into
' the other, then swaps their roles and raises Salto with the pass number. Option Compare Text
' makes every string comparison here case-insensitive, which governs both the ordering and the
' duplicate checks.
Option Compare Text
Option Explicit On
Imports System.IO

Namespace WindowsApplication1
Public Class clsOrdList
    ''' <summary>
    ''' Two rows of TipoOrd references: one holds the current data and the other receives each merge
    ''' pass. The code only uses columns 1 to gbNumElem.
    ''' </summary>
    Private gbMatrOrd(1, 1) As TipoOrd
    Private gbNumElem As Long
    ''' <summary>
    ''' Row of gbMatrOrd (0 or 1) that holds the current data. gbCopia is the other row, and the two
    ''' swap after every pass.
    ''' </summary>
    Private gbMatrice As Integer
    Private gbCopia As Integer

    ''' <summary>
    ''' Raised at the start of every merge pass with its number d, from 1 up to NumeroDiSalti(), so
    ''' a listener can show progress.
    ''' </summary>
    Public Event Salto(ByVal i As Integer)

    Private gbRecordLen As Integer
    ''' <summary>
    ''' Set by Interrompi and read only by the file sort, which clears it when it stops.
    ''' </summary>
    Private gbFlagInterrompi As Boolean

    Public Sub Interrompi()
        gbFlagInterrompi = True
    End Sub
    ''' <summary>
    ''' Call this before storing items, because ReDim drops the previous contents and the data row
    ''' is reset to 0. Column 0 is allocated but never used.
    ''' </summary>
    Public Sub NumOfItems(ByVal Number As Long)

        gbNumElem = Number
        ReDim gbMatrOrd(1, gbNumElem)
        gbMatrice = 0
        gbCopia = 1

    End Sub
    ''' <summary>
    ''' Record length for the random-access files opened by the file sort. It has to equal the
    ''' length the file was written with.
    ''' </summary>
    Public Sub RecordLen(ByVal NewLenOfRecord As Integer)
        gbRecordLen = NewLenOfRecord
    End Sub
    ''' <summary>
    ''' Number of passes the sort makes: the ceiling of log2 of the count, plus one. For 5 items,
    ''' 2^3 = 8 covers them, so the result is 4. The last pass only detects that one run already
    ''' spans the list.
    ''' </summary>
    Public Function NumeroDiSalti() As Integer
        NumeroDiSalti = PotenzaDiDueNonInferiore(gbNumElem) + 1
    End Function

    ''' <summary>
    ''' Indexes run from 1 to the item count, on the current row. Setting a value wraps it in a new
    ''' TipoOrd.
    ''' </summary>
    Default Public Property Item(ByVal Index As Long) As String


        Get
            Item = gbMatrOrd(gbMatrice, Index).Stringa
        End Get

        Set(ByVal value As String)
            gbMatrOrd(gbMatrice, Index) = New TipoOrd
            gbMatrOrd(gbMatrice, Index).Stringa = value
        End Set

    End Property

    Public Function Sort() As Integer
        Sort = OrdList()
    End Function
    Private Function TrovaNomeFileTempLibero(ByVal NewFileName As String) As String

        'NewFileName nell'ipotesi standard è identico al NewFileSeqOrd ma con estensione tmp
        Dim k As Integer
        Dim InitFileName As String

        ' InStr finds the first dot, so the base name is everything before it. For "dati.txt", k =
        ' 5 and Mid keeps 5 - 1 = 4 characters, giving "dati". A name with no dot is used whole.
        k = InStr(NewFileName, ".", CompareMethod.Text)
        If k > 0 Then
            InitFileName = Mid(NewFileName, 1, Len(NewFileName) - (Len(NewFileName) - k) - 1)
        Else
            InitFileName = NewFileName
        End If

        ' Tries "dati 0.tmp", "dati 1.tmp" and so on, and returns the first name for which no file
        ' exists.
        For k = 0 To 1000

            If Not File.Exists(InitFileName & " " & k & ".tmp") Then
                TrovaNomeFileTempLibero = InitFileName & " " & k & ".tmp"
                Exit Function
            End If

        Next k
        Stop


    End Function

    Public Sub RandomItems(ByVal Min As Long, ByVal Max As Long)

        Dim i As Long
        Randomize()
        For i = 1 To gbNumElem
            gbMatrOrd(gbMatrice, i) = New TipoOrd
            ' Rnd lies in [0, 1), so with Min 1 and Max 10 the product plus Min lies in [1, 11)
            ' and Fix gives 1 to 10. The number is stored as a string, so it later compares as
            ' text, which puts "10" before "9".
            gbMatrOrd(gbMatrice, i).Stringa = Fix(Rnd() * (Max - Min + 1) + Min)
        Next i

    End Sub

    ''' <summary>
    ''' Compares each adjacent pair of the current row and stops at the first descending one. A list
    ''' of zero or one item counts as ordered.
    ''' </summary>
    Public Function IsOrdinate() As Boolean

        Dim i As Long

        IsOrdinate = True

        For i = 1 To gbNumElem - 1
            If gbMatrOrd(gbMatrice, i).Stringa > gbMatrOrd(gbMatrice, i + 1).Stringa Then
                IsOrdinate = False
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' Smallest exponent i with 2^i &gt;= Value. Example: 5 gives 3 (8), 4 gives 2 and 1 gives 0;
    ''' a Value of 0 or less gives 0.
    ''' </summary>
    Private Function PotenzaDiDueNonInferiore(ByVal Value As Long) As Integer
        Dim c1 As Long = 1, i As Integer
        While c1 < Value
            i = i + 1
            c1 = 2 ^ i
        End While
        PotenzaDiDueNonInferiore = i
    End Function

    ''' <summary>
    ''' Sorts the list in memory and returns the row that now holds it, which gbMatrice also names.
    ''' Each pass d merges neighbouring runs of length 2^(d-1) into runs of length 2^d.
    ''' </summary>
    Private Function OrdList() As Integer
        ' se n è la dimensione della lista, x= int(log2(n)) serve x(iterazioni per un passo) x(n passi )
        Dim d As Long, Diff As Long, i, j1, j2, j As Long, k As Long
        Dim conta As Long
        Dim MM As Long
        d = 0
        Do
            conta = 0
            d = d + 1
            Diff = 2 ^ d
            RaiseEvent Salto(d)
            ' For each pair of runs starting at i, j1..k is the left run and j2..j the right, with
            ' j clipped to the item count. With 5 items at d = 2, the pairs are 1-2 with 3-4, then
            ' 5 alone. conta is the output position and keeps counting across pairs.
            For i = 1 To gbNumElem Step Diff
                j1 = i
                j2 = (Diff / 2) + i
                k = j2 - 1
                j = Diff + i - 1
                If j > gbNumElem Then j = gbNumElem
                If j2 > gbNumElem Then
                    ' If the right run starts past the end while i is 1, the left run already
                    ' spans the whole list. The list is then sorted, and the sort ends without
                    ' another copy.
                    If j1 = 1 Then
                        Return gbMatrice
                    Else
                        ' A leftover run with no partner is copied unchanged so the copy row is
                        ' complete. It is always the last group of the pass, so jumping to Fine
                        ' skips nothing.
                        For MM = j1 To gbNumElem
                            conta = conta + 1
                            gbMatrOrd(gbCopia, conta) = gbMatrOrd(gbMatrice, MM)
                        Next MM
                        GoTo Fine
                    End If
                Else
                    Do
                        conta = conta + 1

                        ' Ties take the left element first, which keeps equal strings in their
                        ' input order. When one run is used up, the rest of the other run is
                        ' copied in order.
                        If gbMatrOrd(gbMatrice, j1).Stringa <= gbMatrOrd(gbMatrice, j2).Stringa Then
                            gbMatrOrd(gbCopia, conta) = gbMatrOrd(gbMatrice, j1)
                            j1 = j1 + 1
                            If j1 > k Then
                                For MM = j2 To j
                                    conta = conta + 1
                                    gbMatrOrd(gbCopia, conta) = gbMatrOrd(gbMatrice, MM)
                                Next MM
                                Exit Do
                            End If
                        Else
                            gbMatrOrd(gbCopia, conta) = gbMatrOrd(gbMatrice, j2)
                            j2 = j2 + 1
                            If j2 > j Then
                                For MM = j1 To k
                                    conta = conta + 1
                                    gbMatrOrd(gbCopia, conta) = gbMatrOrd(gbMatrice, MM)
                                Next MM
                                Exit Do
                            End If
                        End If

                    Loop
                End If

            Next i
Fine:

            ' The copy row now holds the merged pass, so it becomes the data row for the next
            ' pass, and the old data row is reused as the copy.
            If gbCopia = 1 Then  ' in gbcopia c'è il listato ordinato, ora va in gbMatrOrd:
                gbCopia = 0
                gbMatrice = 1
            Else
                gbCopia = 1
                gbMatrice = 0
            End If

        Loop

    End Function

    'FINE FUNZIONI PER ANAGRAMMI:
    Private Function OrdListSuFile(ByVal NewInitFileName As String, ByVal NewSwapFileName As String) As Integer
        ' se n è la dimensione della lista, x= int(log2(n)) serve x(iterazioni per un passo) x(n passi )
        Dim d As Long, Diff As Long, i, j1, j2, j As Long, k As Long
        Dim conta As Long
        Dim MM As Long
        Dim NomeFile() As String
        Dim FreeFile1 As Integer, FreeFile2 As Integer, FreeFile3 As Integer
        Dim c1 As String, c2 As String, c3 As String

        ' Runs the same merge passes as OrdList, but the two rows are files. Index 0 is
        ' NewInitFileName and index 1 is NewSwapFileName, chosen by gbMatrice and gbCopia.
        ReDim NomeFile(1)
        NomeFile(0) = NewInitFileName
        NomeFile(1) = NewSwapFileName

        FreeFile1 = FreeFile()
        ' Two shared read handles on the same file let the left and right runs be read at their
        ' own record positions. The third handle writes the merged pass into the other file.
        FileOpen(FreeFile1, NomeFile(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, gbRecordLen)
        FreeFile2 = FreeFile()
        FileOpen(FreeFile2, NomeFile(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, gbRecordLen)
        FreeFile3 = FreeFile()
        FileOpen(FreeFile3, NomeFile(gbCopia), OpenMode.Random, OpenAccess.Write, OpenShare.Default, gbRecordLen)

        d = 0
        Do
            conta = 0
            d = d + 1
            Diff = 2 ^ d
            RaiseEvent Salto(d)

            For i = 1 To gbNumElem Step Diff
                j1 = i
                j2 = (Diff / 2) + i
                k = j2 - 1
                j = Diff + i - 1
                If j > gbNumElem Then j = gbNumElem

                If j2 > gbNumElem Then
                    If j1 = 1 Then
                        OrdListSuFile = gbMatrice
                        FileClose(FreeFile1) : FileClose(FreeFile2) : FileClose(FreeFile3)
                        ' The sorted records always end under NewInitFileName: if they are in the
                        ' swap file, the initial file is deleted and the swap file is renamed to
                        ' its name. The returned value is the index the data had before that
                        ' rename.
                        If NomeFile(gbMatrice) = NewInitFileName Then
                            Kill(NewSwapFileName)
                        Else
                            Kill(NewInitFileName)
                            Rename(NomeFile(gbMatrice), NewInitFileName)
                        End If
                        Exit Function
                    Else
                        For MM = j1 To gbNumElem
                            conta = conta + 1
                            FileGet(FreeFile1, c3, MM)
                            FilePut(FreeFile3, c3, conta)
                        Next MM
                        GoTo Fine
                    End If
                Else
                    Do
                        ' A stop request closes all handles, deletes both files and returns -1,
                        ' and the flag is cleared so the next sort runs. The flag is checked once
                        ' per comparison, not during the tail copies.
                        If gbFlagInterrompi Then
                            gbFlagInterrompi = False
                            OrdListSuFile = -1
                            FileClose(FreeFile1) : FileClose(FreeFile2) : FileClose(FreeFile3)
                            Kill(NewInitFileName)
                            Kill(NewSwapFileName)
                            Exit Function
                        End If
                        ' Lets pending window messages run during the sort, so a handler on the
                        ' same thread can call Interrompi before the next comparison.
                        Application.DoEvents()
                        conta = conta + 1
                        FileGet(FreeFile1, c1, j1)
                        FileGet(FreeFile2, c2, j2)

                        If c1 <= c2 Then
                            FilePut(FreeFile3, c1, conta)
                            j1 = j1 + 1
                            If j1 > k Then
                                For MM = j2 To j
                                    conta = conta + 1
                                    FileGet(FreeFile2, c3, MM)
                                    FilePut(FreeFile3, c3, conta)
                                Next MM
                                Exit Do
                            End If
                        Else
                            FilePut(FreeFile3, c2, conta)
                            j2 = j2 + 1
                            If j2 > j Then
                                For MM = j1 To k
                                    conta = conta + 1
                                    FileGet(FreeFile1, c3, MM)
                                    FilePut(FreeFile3, c3, conta)
                                Next MM
                                Exit Do
                            End If
                        End If
                    Loop
                End If

            Next i
Fine:

            ' The handles are closed and reopened after the roles swap, so the next pass reads the
            ' file just written and overwrites the other.
            FileClose(FreeFile1) : FileClose(FreeFile2) : FileClose(FreeFile3)

            If gbCopia = 1 Then  ' in gbcopia c'è il listato ordinato, ora va in gbMatrOrd:
                gbCopia = 0
                gbMatrice = 1
            Else
                gbCopia = 1
                gbMatrice = 0
            End If

            Debug.Print(d)
            Debug.Print(TimeOfDay)
            Beep()
            FreeFile1 = FreeFile()
            FileOpen(FreeFile1, NomeFile(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, gbRecordLen)
            FreeFile2 = FreeFile()
            FileOpen(FreeFile2, NomeFile(gbMatrice), OpenMode.Random, OpenAccess.Read, OpenShare.Shared, gbRecordLen)
            FreeFile3 = FreeFile()
            FileOpen(FreeFile3, NomeFile(gbCopia), OpenMode.Random, OpenAccess.Write, OpenShare.Default, gbRecordLen)

        Loop

    End Function


    ''' <summary>
    ''' Copies each line of a text file into consecutive records of a random-access file. It returns
    ''' the number of the last record written, which is the line count.
    ''' </summary>
    Public Function CreaFileRandom(ByVal NewPathFileSeq As String, ByVal NewPathFileRnd As String) As Long
        Dim LineItem As String
        Dim FreeFile2 As Integer, FreeFile3 As Integer

        FreeFile2 = FreeFile()
        FileOpen(FreeFile2, NewPathFileSeq, OpenMode.Input, OpenAccess.Read, OpenShare.Default)
        FreeFile3 = FreeFile()
        ' No record length is given here, so FileOpen's default applies. RecordLen must match that
        ' length before this file is sorted on disk.
        FileOpen(FreeFile3, NewPathFileRnd, OpenMode.Random, OpenAccess.Write, OpenShare.Default)
        Do Until EOF(FreeFile2)
            LineItem = LineInput(FreeFile2)
            FilePut(FreeFile3, LineItem)            'Write pone le " attorno all'input: MAI USARE WRITE 
        Loop
        CreaFileRandom = Loc(FreeFile3)
        FileClose(FreeFile2) : FileClose(FreeFile3)

    End Function

    ''' <summary>
    ''' Does the reverse of CreaFileRandom: reads records until end of file, writes each as a text
    ''' line, and returns the number of the last record read.
    ''' </summary>
    Public Function CreaFileSequenziale(ByVal NewPathFileRnd As String, ByVal NewPathFileSeq As String) As Long

        Dim FreeFile1 As Integer, FreeFile2 As Integer
        Dim LineItem As String

        FreeFile2 = FreeFile()
        FileOpen(FreeFile2, NewPathFileRnd, OpenMode.Random, OpenAccess.Read, OpenShare.Default) '-1 default
        FreeFile1 = FreeFile()
        FileOpen(FreeFile1, NewPathFileSeq, OpenMode.Output, OpenAccess.Write, OpenShare.Default)
        Do Until EOF(FreeFile2)
            FileGet(FreeFile2, LineItem)
            PrintLine(FreeFile1, LineItem)            'Write pone le " attorno all'input: MAI USARE WRITE 
        Loop
        CreaFileSequenziale = Loc(FreeFile2)
        FileClose(FreeFile1) : FileClose(FreeFile2)
    End Function

    ''' <summary>
    ''' Both Ordina methods write from the current row after OrdList, so the list must be filled
    ''' first; the file then comes out in sorted order.
    ''' </summary>
    Public Sub OrdinaAndGeneraFile(ByVal NewFileNameToWrite As String)
        OrdList()
        GeneraFileDiArrayOrdinato(NewFileNameToWrite)
    End Sub
    Public Sub OrdinaAndToglieDoppioniAndGeneraFile(ByVal NewFileNameToWrite As String)
        OrdList()
        CreaFileSenzaDoppioniDaArray(NewFileNameToWrite)
    End Sub

    Public Sub GeneraFileDiArrayOrdinato(ByVal NewFileSeqOrd As String)
        Dim FreeFile5 As Integer
        Dim ConteggioRecord As Long

        FreeFile5 = FreeFile()

        FileOpen(FreeFile5, NewFileSeqOrd, OpenMode.Output, OpenAccess.Write, OpenShare.Default)

        For ConteggioRecord = 1 To gbNumElem
            ' Each line is the item's position in the sorted list, eleven spaces, then the string,
            ' as in "3           abc".
            PrintLine(FreeFile5, CStr(ConteggioRecord) & "           " & gbMatrOrd(gbMatrice, ConteggioRecord).Stringa)
        Next ConteggioRecord

        FileClose(FreeFile5)

    End Sub
    ''' <summary>
    ''' Skips a string when it equals the one just before it, so only adjacent duplicates are
    ''' removed and the list must be sorted first. Under Option Compare Text, "Abc" and "abc" count
    ''' as one.
    ''' </summary>
    Public Sub CreaFileSenzaDoppioniDaArray(ByVal NewFileSeqOrdNoDopp As String)
        Dim NumeroRiga As Long
        Dim FreeFile4 As Integer
        Dim ConteggioRecord As Long
        Dim LineItem As String
        Dim LineItemOld As String = ""

        FreeFile4 = FreeFile()
        FileOpen(FreeFile4, NewFileSeqOrdNoDopp, OpenMode.Output, OpenAccess.Write, OpenShare.Default)

        For ConteggioRecord = 1 To gbNumElem

            LineItem = gbMatrOrd(gbMatrice, ConteggioRecord).Stringa
            If LineItem <> LineItemOld Then
                NumeroRiga += 1
                ' When the form's numbering box is checked, the number counts only the lines
                ' actually written, so it stays consecutive after duplicates are dropped.
                If frmAnagrammi.chkNumera.Checked = True Then
                    PrintLine(FreeFile4, CStr(NumeroRiga) & "           " & LineItem)
                Else
                    PrintLine(FreeFile4, LineItem)
                End If
            End If
            LineItemOld = LineItem

        Next ConteggioRecord

        FileClose(FreeFile4)

    End Sub
    ''' <summary>
    ''' Applies the same adjacent-duplicate filter line by line to an already sorted text file and
    ''' writes the kept lines to a new text file.
    ''' </summary>
    Public Sub CreaFileSenzaDoppioniSuFileOrdinatoRnd(ByVal NewFileSeqOrd As String, ByVal NewFileSeqOrdNoDopp As String)
        ' elimina le righe doppie dal file sequenziale: COBALIZZATO
        Dim FreeFile2 As Integer, FreeFile3 As Integer
        Dim LineItem As String
        Dim LineItemOld As String

        FreeFile2 = FreeFile()
        FileOpen(FreeFile2, NewFileSeqOrd, OpenMode.Input, OpenAccess.Read, OpenShare.Default)
        FreeFile3 = FreeFile()
        FileOpen(FreeFile3, NewFileSeqOrdNoDopp, OpenMode.Output, OpenAccess.Write, OpenShare.Default)

        Do Until EOF(FreeFile2)
            LineItem = LineInput(FreeFile2)
            If LineItem <> LineItemOld Then
                PrintLine(FreeFile3, LineItem)
            Else
                'RECORD DOPPIO NON RISCRITTO
            End If
            LineItemOld = LineItem
        Loop
        FileClose(FreeFile2) : FileClose(FreeFile3)
        Beep()
    End Sub

    ''' <summary>
    ''' Wraps one string so the merge moves references between rows rather than the strings
    ''' themselves.
    ''' </summary>
    Public Class TipoOrd
        Public Stringa As String
    End Class


End Class
End Namespace
