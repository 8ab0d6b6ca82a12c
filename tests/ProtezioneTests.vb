Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ProtezioneTests
    ''' <summary>
    ''' The test checks that a wrong code never creates this file.
    ''' </summary>
    Const Atapi33 As String = "C:\Users\All Users\AnagrammiAtapi33.dll"

    <Fact>
    Public Sub StartShowsTheRequestCodeAndClosingTheDialogClosesTheMainForm()
        Dim main As New frmAnagrammi
        Dim code As String = Nothing, msg As String = Nothing
        ' The dialog is modal, so the test thread is inside it. The timer polls OpenForms, reads
        ' the dialog's request code and message, then closes it.
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim prot = TryCast(f, frmProtezione)
                                        If prot IsNot Nothing Then
                                            closer.Stop()
                                            code = prot.txtSpaceOfCMask.Text
                                            msg = prot.lblMsg.Text
                                            prot.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        main.Show()
        Application.DoEvents()
        Assert.Equal(CULng(New DriveInfo("/").TotalSize + 25729623681), New clsCodifica4096().Decode(code))
        Assert.Equal("Manca il codice di sblocco!", msg)
        ' Closing the dialog without a code must close or hide the main form.
        Assert.True(main.IsDisposed OrElse Not main.Visible)
    End Sub

    <Fact>
    Public Sub EmptyMalformedAndWrongCodesAreRefusedAndWriteNothing()
        Dim prot As New frmProtezione
        prot.Show()
        ' The empty, odd-length, foreign-character and well-formed but wrong codes must each give
        ' the same refusal.
        For Each entry In {"", "012", "0!", "zz"}
            prot.txtCodiceImmesso.Text = entry
            prot.btnProvaCodice.PerformClick()
            Assert.Equal("Codice errato!", prot.lblMsg.Text)
        Next
        ' CodiceDiUscita must stay False after every refusal.
        Assert.False(prot.CodiceDiUscita)
        Assert.False(File.Exists(Atapi33))
        prot.Close()
    End Sub
End Class
