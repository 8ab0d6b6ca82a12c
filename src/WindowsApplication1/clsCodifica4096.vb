' Encodes unsigned 64-bit integers as base-4096 strings, where each digit is a pair of characters
' from a 64-symbol alphabet, and decodes them back. The constructor builds the pair table that
' every conversion reads, and a digit's value is its table index minus one. VisCode and VisDecode
' wrap the plain encoding in a digit-wise complement, which undoes itself. Other helpers check
' pair strings and convert between integers and binary digit strings.
Namespace WindowsApplication1
    Public Class clsCodifica4096
        ''' <summary>
        ''' Both arrays are 1-based, and element 0 stays unused.
        ''' </summary>
        Private D64Ary() As String
        Private D4096Ary() As String

        Public Function VisCode(NewValue As ULong) As String
            VisCode = CompOf4096(n10n4096(NewValue))
        End Function

        Public Function VisDecode(NewString As String) As ULong
            VisDecode = n4096n10(CompOf4096(NewString))
        End Function

        Public Function Code(ByVal NewValue As ULong) As String
            If NewValue < 0 Then Return ""
            Return n10n4096(NewValue)
        End Function

        Public Function Decode(NewString As String) As ULong
            Decode = n4096n10(NewString)
        End Function

        ''' <summary>
        ''' Slots 1 to 64 hold the digits, then upper-case letters, then lower-case letters, then
        ''' plus and minus, so slot 1 is "0" and slot 64 is "-".
        ''' </summary>
        Private Sub Load64(AryDigits() As String)
            For i = 1 To 10
                AryDigits(i) = Chr(i + 47)
            Next
            For i = 11 To 36
                AryDigits(i) = Chr(i + 54)
            Next
            For i = 37 To 62
                AryDigits(i) = Chr(i + 60)
            Next
            AryDigits(63) = "+"
            AryDigits(64) = "-"
        End Sub

        Private Sub Load4096(D4096Ary() As String)
            Dim D64 As String()
            Dim Pos2 As Integer
            ReDim D64(64)
            Load64(D64)
            For Pos1 = 1 To 64
                For Pos2 = 1 To 64
                    ' The first symbol is the high part of the digit, so slot 1 is "00", slot 2 is
                    ' "01" and slot 65 is "10".
                    D4096Ary((64 * (Pos1 - 1)) + Pos2) = D64(Pos1) & D64(Pos2)
                Next
            Next
        End Sub

        ''' <summary>
        ''' A pair that is not in the table stops in the debugger and returns 0, which Is4096Cif
        ''' treats as invalid.
        ''' </summary>
        Public Function Get4096Index(D4096Cif As String) As Integer
            For I As Integer = 1 To 4096
                If D4096Ary(I) = D4096Cif Then
                    Get4096Index = I : Exit Function
                End If
            Next
            System.Diagnostics.Debugger.Break()
        End Function

        Public Function Is4096Cif(D4096Cif As String) As Boolean
            Is4096Cif = True
            If Get4096Index(D4096Cif) = 0 Then Is4096Cif = False
        End Function

        Public Function Is4096Num(D4096Num As String) As Boolean
            Is4096Num = True
            Dim Lunghezza As Long
            Dim I As Long
            Lunghezza = Len(D4096Num)
            ' A valid number is non-empty, has an even length, and every two-character chunk is a
            ' table entry.
            If Not D4096Num = "" And Lunghezza Mod 2 = 0 Then
                I = 1
                Do While I <= Lunghezza - 1
                    If Not Is4096Cif(Mid(D4096Num, I, 2)) Then
                        Is4096Num = False
                        Exit Do
                    End If
                    I = I + 2
                Loop
            Else
                Is4096Num = False
            End If
        End Function

        Public Function n10n4096(DecValue As ULong) As String

            'Questa procedura calcola la notazione a 4096 di un numento Decimale

            Dim Base As ULong
            Dim Quoziente As ULong
            Dim Prodotto As ULong
            Dim Resto As ULong
            Dim D4096 As String

            Base = 4096

            ' Each remainder's pair is prepended. For example, 4097 gives remainder 1 ("01")
            ' twice, so the result is "0101". The loop runs at least once, so 0 encodes as "00".
            Do
                Quoziente = Int(DecValue / Base)
                Prodotto = Quoziente * Base
                Resto = DecValue - Prodotto
                DecValue = Quoziente
                n10n4096 = D4096Ary(Resto + 1) & n10n4096
            Loop Until DecValue = 0

        End Function

        Public Function n4096n10(D4096Value As String) As ULong

            'Questa procedura calcola la notazione Decimaledi un numero in Base a 4096
            Dim Lunghezza As ULong
            Dim Pos1 As ULong
            Dim Esponente As ULong
            Dim Potenza As ULong
            Dim Addendo1 As ULong
            Dim D4096Num As String

            Lunghezza = Len(D4096Value)


            For Pos1 = 1 To Lunghezza Step 2
                D4096Num = Mid(D4096Value, Pos1, 2)
                Addendo1 = Get4096Index(D4096Num) - 1
                ' The k-th chunk from the left gets exponent (pair count minus k). For "0101" the
                ' weights are 4096 and 1, which gives 4097.
                Esponente = (Lunghezza / 2) - ((Pos1 + 1) / 2)
                Potenza = 4096 ^ Esponente
                n4096n10 = n4096n10 + (Addendo1 * Potenza)
            Next
        End Function

        Public Function CompOf4096(ByVal D4096Num As String) As String
            Dim Carattere As String
            Dim PosCar As Long
            Dim Lunghezza As Long
            Lunghezza = Len(D4096Num)
            For PosCar = 1 To Lunghezza Step 2
                Carattere = Mid(D4096Num, PosCar, 2)
                ' Index 4097 minus idx maps digit value v to 4095 minus v. So "00" becomes "--",
                ' and applying this twice gives back the input.
                CompOf4096 = CompOf4096 & D4096Ary(4096 - (Get4096Index(Carattere) - 1))
            Next
        End Function


        Public Function DecBin(DecValue As ULong) As String

            Dim Resto As String
            Dim Quoziente As ULong
            Dim NuovoQuoziente As ULong
            Quoziente = DecValue

            ' Each remainder is prepended. For example, 6 gives "110". An input of zero skips the
            ' loop and produces no digits.
            Do Until Quoziente = 0
                NuovoQuoziente = Fix(Quoziente / 2)
                Resto = LTrim(Str(Quoziente - (NuovoQuoziente * 2)))
                DecBin = Resto & DecBin
                Quoziente = NuovoQuoziente
            Loop
        End Function

        Public Function BinDec(BinStr As String) As ULong
            Dim I As Integer
            Dim FT As Integer

            ' Each character code minus 48 is weighted by 2 raised to its distance from the right
            ' end, so "101" gives 5.
            For I = Len(BinStr) To 1 Step -1
                FT = (Asc(Mid(BinStr, I, 1)) - 48)
                BinDec = BinDec + (FT * (2 ^ (Len(BinStr) - I)))
            Next
        End Function

        Public Sub New()
            ReDim D64Ary(64)
            ' The pair table must be built before any conversion, because every encode, decode and
            ' check reads it.
            ReDim D4096Ary(4096)
            Load4096(D4096Ary)
            Load64(D64Ary)
        End Sub
    End Class
End Namespace
