Namespace WindowsApplication1
Public Class clsCombinazioni
    ''' <summary>
    ''' Row 0 of ary holds the current ordering as indexes 0 to n-1. In Successiva, row 1 of copia
    ''' marks the value moved to position i.
    ''' </summary>
    Private ary(,) As Integer
    Private copia(,) As Integer
    Private gNumElem As Integer
    Private gCombinaz As String

    ''' <summary>
    ''' Indice is 1-based; the result is the 0-based index placed there.
    ''' </summary>
    Public Function DammiValore(ByVal Indice As Integer) As Integer
        DammiValore = ary(0, Indice - 1)
    End Function
    Public Function Prima(ByVal NumElem As Integer) As String

        Dim c1 As Integer

        ReDim ary(1, NumElem - 1)
        ReDim copia(1, NumElem - 1)

        gNumElem = NumElem
        gCombinaz = ""

        For c1 = 0 To gNumElem - 1
            ary(0, c1) = c1
            gCombinaz &= Chr(c1 + Asc("A"))
        Next c1

        Prima = gCombinaz

    End Function

    ''' <summary>
    ''' Gives the next ordering in lexicographic order, or an empty string after the last one.
    ''' Example: ACB gives BAC. At i = 0, 0 &lt; 2, so the smallest larger value, 1, moves there,
    ''' and 0 and 2 follow in order.
    ''' </summary>
    Public Function Successiva() As String

        Dim i As Integer, j As Integer, c1 As Integer, c2 As Integer, k As Integer


        i = gNumElem - 2
        Do Until i = -1      'percorre tutta la combinazione da dx a sx

            ' Cloned on every step because OrdinaParteFinale reorders copia and marks are set in
            ' it.
            copia = ary.Clone

            If ary(0, i) < ary(0, i + 1) Then
                Call OrdinaParteFinale(i)

                For j = i To gNumElem - 1
                    If copia(0, j) > ary(0, i) Then
                        'C'è un valore delle parti ordinate destre maggiore del primo perso e minore tra i successivi:
                        ary(0, i) = copia(0, j)
                        copia(1, j) = 1


                        c2 = i + 1

                        For c1 = i To gNumElem - 1

                            If copia(1, c1) = 1 Then
                                copia(1, c1) = 0
                            Else
                                ary(0, c2) = copia(0, c1)
                                c2 += 1
                            End If
                        Next c1

                        gCombinaz = ""

                        For k = 0 To gNumElem - 1
                            gCombinaz &= Chr(ary(0, k) + Asc("A"))
                        Next k
                        Successiva = gCombinaz
                        Exit Function

                    End If          'c'è un valore delle parti ordinate destre maggiore del primo perso e minore tra i successive:
                Next j              'Cerca il valore successivo

            End If                  'ary(0,i)<ary(0,i+1)
            i = i - 1
        Loop


        Successiva = ""             'la combinazione successiva non esiste quindi è già stata raggiunta la combinazione finale.

    End Function
    Private Sub OrdinaParteFinale(ByVal Inizio As Integer)

        Dim a1 As Integer, a2 As Integer, a4 As Integer

        For a2 = Inizio To gNumElem - 2
            For a4 = a2 + 1 To gNumElem - 1
                If copia(0, a2) > copia(0, a4) Then
                    a1 = copia(0, a2)
                    copia(0, a2) = copia(0, a4)
                    copia(0, a4) = a1
                End If
            Next a4
        Next a2

    End Sub

End Class
End Namespace
