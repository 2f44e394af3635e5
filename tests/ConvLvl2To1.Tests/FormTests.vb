Public Class FormTests
    Implements IDisposable

    ReadOnly sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Dim oForm As Global.ConvLvl2To1.ConvLvl2To1

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sDir)
        IO.Directory.CreateDirectory(IO.Path.Combine(sDir, "GedcomSerPro"))
    End Sub

    ''' <summary>
    ''' Opens the form as the program does, with sIni as the saved line of its ini file.
    ''' </summary>
    Private Function OpenForm(sIni As String) As Global.ConvLvl2To1.ConvLvl2To1
        IO.File.WriteAllText(IO.Path.Combine(sDir, "GedcomSerPro", "ConvLvl2To1.ini"), sIni & vbNewLine)
        oForm = New Global.ConvLvl2To1.ConvLvl2To1
        oForm.Show()
        Return oForm
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If oForm IsNot Nothing Then oForm.Dispose()
        IO.Directory.Delete(sDir, True)
    End Sub

    <Fact>
    Public Sub StartsWithLicenceTextVersionAndSavedValues()
        Dim sGed As String = IO.Path.Combine(sDir, "tree.ged")
        IO.File.WriteAllText(sGed, "0 HEAD" & vbNewLine & "0 TRLR" & vbNewLine)
        Dim f = OpenForm("// ini¤" & sGed & "¤BIRT;DEAT¤NOTE¤01")
        Assert.EndsWith("  -  not licensed", f.Text)
        Assert.Equal("Version: 1.0.5", f.lblVersion.Text)
        Assert.Equal(sGed, f.txtGedDatei.Text)
        Assert.Equal(IO.Path.Combine(sDir, "tree_2t1.ged"), f.lblGedFileNew.Text)
        Assert.Equal("BIRT;DEAT", f.txtLvl1.Text)
        Assert.Equal("NOTE", f.txtLvl2.Text)
        Assert.True(f.rdbSelFam.Checked)
        Assert.True(f.cmdStart.Enabled)
    End Sub
End Class
