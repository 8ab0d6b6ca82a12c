' Gates the program on an unlock code tied to the total size of drive C:. On load the form shows
' that size, encoded with an offset, and looks for an unlock file whose two encoded lines must
' both decode back to the same size. If that check fails, the user types a code, which must decode
' to the size plus another offset. A correct code writes the unlock file, so later loads pass. On
' either success CodiceDiUscita becomes True and the form closes.
Namespace WindowsApplication1
Public Class frmProtezione

    Const SmokeVis As Int64 = 25729623681
    Const SmokeDisk1 As Int64 = 76245674139
    Const SmokeDisk2 As Int64 = 51493815627
    Const SmokeIns As Int64 = 97521808263

    Const Atapi33 As String = "C:\Users\All Users\AnagrammiAtapi33.dll"

    Dim cdrive As System.IO.DriveInfo
    Dim cod As New clsCodifica4096
    Dim DimensioneDiscoC As Long
    ''' <summary>
    ''' Set True only on a successful unlock, just before Close, so the caller can read it after the
    ''' form is gone.
    ''' </summary>
    Public CodiceDiUscita As Boolean

    Public Sub New()
        InitializeComponent()
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Errors 53 and 76 give False and copy the error number and text into the ByRef arguments.
    ''' </summary>
    Private Function FileExist(ByVal NewFile As String, Optional ByRef ErrNum As Integer = 0, Optional ByRef ErrDescript As String = "") As Boolean

        Dim nSource As Long

        nSource = FreeFile

        On Error Resume Next
        FileOpen(nSource, NewFile, OpenMode.Input)

        If Err.Number = 53 Then
            FileExist = False
            ErrNum = Err.Number
            ErrDescript = Err.Description
        ElseIf Err.Number = 76 Then
            FileExist = False
            ErrNum = Err.Number
            ErrDescript = Err.Description
        Else
            FileExist = True
            FileClose(nSource)
        End If
        On Error GoTo 0
    End Function

    Private Sub frmProtezione_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim C1 As Int64
        Dim C2 As Int64

        cdrive = My.Computer.FileSystem.GetDriveInfo("C:\")

        DimensioneDiscoC = cdrive.TotalSize

        ' The visible text encodes the size plus SmokeVis, not the raw size.
        txtSpaceOfCMask.Text = cod.Code(DimensioneDiscoC + SmokeVis)

        txtSpaceOfCMask.ReadOnly = True

        Dim C3 As String
        Dim C4 As String


        If System.IO.File.Exists(Atapi33) = True Then

            Dim n As Integer
            n = FreeFile()
            FileOpen(n, Atapi33, OpenMode.Input)

            C3 = LineInput(n)
            C4 = LineInput(n)

            FileClose(n)

            ' Both lines must be valid before Decode is called on them.
            If cod.Is4096Num(C3) = False Or cod.Is4096Num(C4) = False Then
                lblMsg.Text = "Manca il codice di sblocco!"
                Exit Sub
            End If

            C1 = CLng(cod.Decode(C3)) - SmokeDisk1
            C2 = CLng(cod.Decode(C4)) - SmokeDisk2
            If DimensioneDiscoC = C1 And DimensioneDiscoC = C2 Then
                CodiceDiUscita = True
                Me.Close()

            Else

                lblMsg.Text = "Manca il codice di sblocco!"

            End If

        Else
            lblMsg.Text = "Manca il codice di sblocco!"

        End If

    End Sub

    Private Sub btnProvaCodice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProvaCodice.Click

        Dim CodiceDecodificato As Long

        Dim CodImmesso As String
        CodImmesso = txtCodiceImmesso.Text

        If CodImmesso = "" Or cod.Is4096Num(CodImmesso) = False Then

            CodiceErrato()
            Exit Sub
        Else

            ' The typed code passes only if it decodes to the disk size plus SmokeIns.
            CodiceDecodificato = cod.Decode(CodImmesso) - SmokeIns

        End If

        If CodiceDecodificato = DimensioneDiscoC Then

            Dim n As Integer
            n = FreeFile()
            FileOpen(n, Atapi33, OpenMode.Output)
            PrintLine(n, cod.Code(DimensioneDiscoC + SmokeDisk1))
            PrintLine(n, cod.Code(DimensioneDiscoC + SmokeDisk2))

            FileClose(n)
            CodiceDiUscita = True

            Me.Close()

        Else

            CodiceErrato()

        End If

    End Sub

    Sub CodiceErrato()

        Dim k As Integer

        For n = 1 To 3
            lblMsg.Text = ""
            ' The busy loops block the UI thread, so Refresh is needed to repaint the label before
            ' each pause.
            lblMsg.Refresh()

            For k = 1 To 100000000
                'Attendi
            Next

            lblMsg.Text = "Codice errato!"
            lblMsg.Refresh()

            For k = 1 To 100000000
                'Attendi
            Next

        Next

    End Sub
End Class
End Namespace
