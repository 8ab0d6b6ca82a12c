Imports System.IO
Imports System.Reflection

Public Class GeneraFileTests
    ' The main form as the program joins it: the default instance, never shown, so frmProtezione
    ' is not passed.
    Private ReadOnly f As frmAnagrammi = My.MyProject.Forms.frmAnagrammi

    ''' <summary>
    ''' OnClick is invoked by reflection because PerformClick does nothing on a form that was never
    ''' shown.
    ''' </summary>
    Private Shared Sub Click(ByVal button As Button)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(button, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Removes both kinds of thousands separator, so "479,001,600" and "479.001.600" both compare
    ''' as "479001600".
    ''' </summary>
    Private Shared Function Digits(ByVal label As Label) As String
        Return label.Text.Replace(",", "").Replace(".", "")
    End Function

    <Fact>
    Public Sub GeneraFileWritesTheNumberedSortedArrangementsWithoutRepeats()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        ' Ordered pairs from "abca" number 4·3 = 12. Dropping repeats leaves 7, with no "bb" or
        ' "cc" because b and c appear once.
        f.txtCaratInChiaro.Text = "abca"
        f.txtNumFinestre.Text = "2"
        ' butDir: the folder dialog is closed as it opens, and its path is shown in lblDir.
        Dim dialog = CType(GetType(frmAnagrammi).GetField("dir", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), FolderBrowserDialog)
        dialog.SelectedPath = folder
        ' The WinForms Timer ticks inside the dialog's modal message loop. It closes the last
        ' opened form, which is the dialog, about 300 ms after it opens.
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    closer.Stop()
                                    Application.OpenForms(Application.OpenForms.Count - 1).Close()
                                End Sub
        closer.Start()
        Click(f.butDir)
        Assert.Equal(folder, f.lblDir.Text)
        f.txtFileName.Text = "out.txt"
        ' Clearing the name must switch generation off, and restoring it together with chkNumera
        ' must switch it back on.
        f.txtFileName.Text = ""
        Assert.False(f.butGeneraFile.Enabled)
        f.txtFileName.Text = "out.txt"
        f.chkNumera.Checked = True
        Assert.True(f.butGeneraFile.Enabled)
        Click(f.butGeneraFile)
        ' Each expected line is its 1-based number, eleven spaces, then the arrangement, in sorted
        ' order.
        Dim expected = {"aa", "ab", "ac", "ba", "bc", "ca", "cb"}.Select(Function(s, i) (i + 1) & "           " & s)
        Assert.Equal(expected, File.ReadAllLines(Path.Combine(folder, "out.txt")))
        Assert.Equal(f.ProgressBar1.Maximum, f.ProgressBar1.Value)
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub CharacterCountFillsDefaultsAndBringsBackTheLastTextOver20()
        f.txtFileName.Text = ""
        f.txtNumCarat.Text = "4"
        Assert.False(f.butGeneraFile.Enabled)
        f.txtFileName.Text = "x.txt"
        ' Twelve characters fill in "0123456789AB" and set windows to 12, so 12! = 479001600
        ' arrangements. The test expects the button to stay off.
        f.txtNumCarat.Text = "12"
        Assert.Equal("0123456789AB", f.txtCaratInChiaro.Text)
        Assert.Equal("12", f.txtNumFinestre.Text)
        Assert.Equal("479001600", Digits(f.lblNumOfComb))
        Assert.False(f.butGeneraFile.Enabled)
        ' A count over 20 is refused and the previous "12" comes back.
        f.txtNumCarat.Text = "21"
        Assert.Equal("12", f.txtNumCarat.Text)
        ' Windows cannot exceed the character count, so 15 reverts to 12.
        f.txtNumFinestre.Text = "15"
        Assert.Equal("12", f.txtNumFinestre.Text)
        ' With 3 of 12 characters there are 12·11·10 = 1320 arrangements.
        f.txtNumFinestre.Text = "3"
        Assert.Equal("1320", Digits(f.lblNumOfComb))
        Assert.True(f.butGeneraFile.Enabled)
        ' A count of 0 clears the count and the characters and shows 0 arrangements.
        f.txtNumCarat.Text = "0"
        Assert.Equal("", f.txtNumCarat.Text)
        Assert.Equal("", f.txtCaratInChiaro.Text)
        Assert.Equal("0", Digits(f.lblNumOfComb))
        Assert.False(f.butGeneraFile.Enabled)
    End Sub

    <Fact>
    Public Sub TypedCharactersSetTheCountsAndEmptyClearsThem()
        ' Typing characters sets both counts to the text's length: 3 gives 3! = 6 arrangements.
        f.txtCaratInChiaro.Text = "xyz"
        Assert.Equal("3", f.txtNumCarat.Text)
        Assert.Equal("3", f.txtNumFinestre.Text)
        Assert.Equal("6", Digits(f.lblNumOfComb))
        ' Text longer than 20 characters is refused and "xyz" comes back.
        f.txtCaratInChiaro.Text = New String("k"c, 21)
        Assert.Equal("xyz", f.txtCaratInChiaro.Text)
        f.txtCaratInChiaro.Text = ""
        Assert.Equal("", f.txtNumCarat.Text)
        Assert.Equal("", f.txtNumFinestre.Text)
    End Sub
End Class
