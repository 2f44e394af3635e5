''' <summary>
''' Drives the ConvLvl2To1 form through xUnit facts, each in a random temp folder whose GedcomSerPro
''' subfolder the facts treat as the form's user folder. OpenForm writes the form's one-line ini
''' file there and shows a new form. RunStart also writes tree.ged, then clicks Start; the facts
''' then read tree_2t1.ged and tree_2t1.log from beside it. Dispose closes the last form opened and
''' deletes the whole folder.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so each fact gets its own folder and files.
    ''' </summary>
    ReadOnly sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    ''' <summary>
    ''' Only the last form opened is kept for Dispose; a fact that opens a second form disposes the
    ''' first itself.
    ''' </summary>
    Dim oForm As Global.ConvLvl2To1.ConvLvl2To1

    Public Sub New()
        ' The facts assert English texts, which the base library selects for any UI language other
        ' than German.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sDir)
        ' Made here because the ini write in OpenForm does not create missing folders.
        IO.Directory.CreateDirectory(IO.Path.Combine(sDir, "GedcomSerPro"))
    End Sub

    ''' <summary>
    ''' Opens the form as the program does, with sIni as the saved line of its ini file.
    ''' </summary>
    Private Function OpenForm(sIni As String) As Global.ConvLvl2To1.ConvLvl2To1
        ' The ini file is written in Encoding.Default, matching how GetLineOfFile reads it. The
        ' fields are split by ¤: a header, the ged path, the level-1 tags, the level-2 tag, and a
        ' two-digit choice where "10" means INDI records and "01" means FAM records.
        IO.File.WriteAllText(IO.Path.Combine(sDir, "GedcomSerPro", "ConvLvl2To1.ini"), sIni & vbNewLine, System.Text.Encoding.Default)
        oForm = New Global.ConvLvl2To1.ConvLvl2To1
        oForm.Show()
        Return oForm
    End Function

    ''' <summary>
    ''' Writes tree.ged, opens the form with it and the tags as saved values, and clicks Start.
    ''' </summary>
    Private Function RunStart(sGedLines() As String, sLvl1 As String, sSel As String) As Global.ConvLvl2To1.ConvLvl2To1
        IO.File.WriteAllLines(GedFile("tree.ged"), sGedLines)
        Dim f = OpenForm("// ini¤" & GedFile("tree.ged") & "¤" & sLvl1 & "¤SOUR¤" & sSel)
        ' PerformClick runs Start on this thread, so the output files exist once it returns.
        f.cmdStart.PerformClick()
        Return f
    End Function

    Private Function GedFile(sName As String) As String
        Return IO.Path.Combine(sDir, sName)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If oForm IsNot Nothing Then oForm.Dispose()
        ' Recursive, so it also removes the generated .ged and .log files.
        IO.Directory.Delete(sDir, True)
    End Sub

    <Fact>
    Public Sub StartsWithLicenceTextVersionAndSavedValues()
        ' A folder named old.ged shows that only the file's own extension is replaced: tree.ged
        ' becomes tree_2t1.ged inside old.ged.
        Dim sGed As String = GedFile(IO.Path.Combine("old.ged", "tree.ged"))
        IO.Directory.CreateDirectory(GedFile("old.ged"))
        IO.File.WriteAllText(sGed, "0 HEAD" & vbNewLine & "0 TRLR" & vbNewLine)
        Dim f = OpenForm("// ini¤" & sGed & "¤BIRT;DEAT¤NOTE¤01")
        Assert.EndsWith("  -  not licensed", f.Text)
        Assert.Equal("Version: 1.0.5", f.lblVersion.Text)
        Assert.Equal(sGed, f.txtGedDatei.Text)
        Assert.Equal(GedFile(IO.Path.Combine("old.ged", "tree_2t1.ged")), f.lblGedFileNew.Text)
        Assert.Equal("BIRT;DEAT", f.txtLvl1.Text)
        Assert.Equal("NOTE", f.txtLvl2.Text)
        Assert.True(f.rdbSelFam.Checked)
        Assert.True(f.cmdStart.Enabled)

        ' With the ged file gone, the saved path still fills the field, but Start stays disabled.
        f.Dispose()
        IO.File.Delete(sGed)
        f = OpenForm("// ini¤" & sGed & "¤BIRT;DEAT¤NOTE¤01")
        Assert.Equal(sGed, f.txtGedDatei.Text)
        Assert.False(f.cmdStart.Enabled)
    End Sub

    <Fact>
    Public Sub StartMovesLevel2StructuresOfIndiRecords()
        ' BIRT and DEAT are level-1 tags and SOUR is the level-2 tag. Each SOUR under them, with
        ' its whole subtree, moves to the end of the record and goes up one level: 3 PAGE becomes
        ' 2 PAGE. The SOUR under OCCU stays in place.
        Dim f = RunStart({"0 HEAD", "0 @I1@ INDI", "1 NAME Hans /Miller/", "1 BIRT", "2 DATE 1 JAN 1900",
                          "2 SOUR @S1@", "3 PAGE 12", "4 CONT p", "2 PLAC Berlin", "1 OCCU Farmer", "2 SOUR @S3@",
                          "1 DEAT", "2 SOUR @S2@", "0 @I2@ INDI", "1 NAME Eva", "0 TRLR"}, "BIRT;DEAT", "10")
        Dim sNew() As String = IO.File.ReadAllLines(GedFile("tree_2t1.ged"))
        Assert.Equal("0 HEAD", sNew(0))
        Assert.StartsWith("1 NOTE modified by ""GSP Special - ConvLvl2To1 V 1.0.5  -  not licensed""", sNew(1))
        Assert.StartsWith("2 CONT from original file """ & GedFile("tree.ged") & """ dated: ", sNew(2))
        ' Skip(3) passes over 0 HEAD and the NOTE/CONT pair added after it.
        Assert.Equal({"0 @I1@ INDI", "1 NAME Hans /Miller/", "1 BIRT", "2 DATE 1 JAN 1900", "2 PLAC Berlin",
                      "1 OCCU Farmer", "2 SOUR @S3@", "1 DEAT", "1 SOUR @S1@", "2 PAGE 12", "3 CONT p", "1 SOUR @S2@",
                      "0 @I2@ INDI", "1 NAME Eva", "0 TRLR"}, sNew.Skip(3).ToArray())
        Dim sLog() As String = IO.File.ReadAllLines(GedFile("tree_2t1.log"))
        ' The log line gives the count of moved structures, the record's cross-reference and its
        ' NAME.
        Assert.Contains("     2:  @I1@  ->  [Hans /Miller/]", sLog)
        ' @I2@ has nothing to move, so it is not logged.
        Assert.DoesNotContain(sLog, Function(s) s.Contains("@I2@"))
        Assert.Equal("Conversion completed - 2 Structures moved", f.tssLabel.Text.Trim)
    End Sub

    <Fact>
    Public Sub StartInFamRunChangesOnlyFamRecords()
        ' In a FAM run, the BIRT source of the INDI record is left alone. MARR's source moves
        ' below HUSB at the end of @F1@.
        RunStart({"0 HEAD", "0 @I1@ INDI", "1 BIRT", "2 SOUR @S1@", "0 @F1@ FAM", "1 MARR", "2 SOUR @S2@",
                  "3 PAGE 5", "1 HUSB @I1@", "0 TRLR"}, "BIRT;MARR", "01")
        Assert.Equal({"0 @I1@ INDI", "1 BIRT", "2 SOUR @S1@", "0 @F1@ FAM", "1 MARR", "1 HUSB @I1@", "1 SOUR @S2@",
                      "2 PAGE 5", "0 TRLR"}, IO.File.ReadAllLines(GedFile("tree_2t1.ged")).Skip(3).ToArray())
        Assert.Contains("     1:  @F1@", IO.File.ReadAllLines(GedFile("tree_2t1.log")))
    End Sub

    <Fact>
    Public Sub StartKeepsARecordLongerThanTheBufferWhole()
        ' The record has 74 lines: the INDI line, 70 NOTE lines, BIRT, its SOUR and DEAT.
        Dim sRec As New List(Of String) From {"0 @I1@ INDI"}
        For i As Integer = 1 To 70
            sRec.Add("1 NOTE line " & i)
        Next
        sRec.AddRange({"1 BIRT", "2 SOUR @S1@", "1 DEAT"})
        RunStart({"0 HEAD"}.Concat(sRec).Concat({"0 TRLR"}).ToArray(), "BIRT", "10")
        ' All 72 lines before the SOUR come through unchanged, followed by DEAT and then the moved
        ' SOUR.
        Assert.Equal(sRec.Take(72).Concat({"1 DEAT", "1 SOUR @S1@", "0 TRLR"}),
                     IO.File.ReadAllLines(GedFile("tree_2t1.ged")).Skip(3))
    End Sub

    <Fact>
    Public Sub StartStopsOnBadInputOrDefinition()
        ' Without 0 HEAD, no output file is written and only the log reports the problem.
        Dim f = RunStart({"0 @I1@ INDI", "0 TRLR"}, "BIRT", "10")
        Assert.False(IO.File.Exists(GedFile("tree_2t1.ged")))
        Assert.Equal("""0 HEAD"" line missing -> file """, IO.File.ReadAllLines(GedFile("tree_2t1.log")).Last)

        IO.File.WriteAllText(GedFile("tree.ged"), "")
        f.cmdStart.PerformClick()
        Assert.Equal(" no data found in ged-file", IO.File.ReadAllLines(GedFile("tree_2t1.log")).Last)

        ' The third line has no level digit. The message quotes its first 10 characters, "bad line
        ' h", followed by "..".
        IO.File.WriteAllLines(GedFile("tree.ged"), {"0 HEAD", "1 SOUR X", "bad line here", "0 TRLR"})
        f.cmdStart.PerformClick()
        Dim sMsg As String = "Line nbr. 3 ""bad line h.."" -> digit + tag faulty"
        Assert.Equal(sMsg, f.tssLabel.Text.Trim)
        Dim sLog() As String = IO.File.ReadAllLines(GedFile("tree_2t1.log"))
        Assert.Equal(sMsg, sLog.Last)
        ' The run stops at the bad line without a completion message.
        Assert.DoesNotContain(sLog, Function(s) s.Contains("Conversion completed"))

        ' An empty level-2 tag is refused before any file is read.
        f.txtLvl2.Text = ""
        f.cmdStart.PerformClick()
        Assert.Equal("Definition of tags incomplete", f.tssLabel.Text.Trim)

        f.txtLvl2.Text = "SOUR"
        IO.File.Delete(GedFile("tree.ged"))
        f.cmdStart.PerformClick()
        Assert.Equal("ged-file not found - please correct", f.tssLabel.Text.Trim)
    End Sub

    <Fact>
    Public Sub NewResetsFieldsAndStatus()
        Dim f = RunStart({"0 HEAD", "0 TRLR"}, "BIRT", "01")
        Assert.NotEqual("", f.tssLabel.Text)
        f.cmdNeu.PerformClick()
        Assert.Equal("", f.txtGedDatei.Text)
        Assert.Equal("", f.txtLvl1.Text)
        Assert.Equal("SOUR", f.txtLvl2.Text)
        Assert.True(f.rdbSelIndi.Checked)
        Assert.False(f.rdbSelFam.Checked)
        Assert.Equal("", f.tssLabel.Text)
    End Sub

    <Fact>
    Public Sub TagFieldsFilterKeysAndMarkShortTags()
        Dim f = OpenForm("")
        ' OnKeyPress is protected, so it is called by reflection. The form's KeyPress handler then
        ' runs, and Handled shows whether the key was refused.
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim refused = Function(txt As TextBox, c As Char)
                          Dim e As New KeyPressEventArgs(c)
                          onKeyPress.Invoke(txt, {e})
                          Return e.Handled
                      End Function
        ' ChrW(8) is Backspace. Level-1 tags take capitals, digits, "_" and the ";" separator.
        For Each c As Char In "AZ09_;" & ChrW(8)
            Assert.False(refused(f.txtLvl1, c), c)
        Next
        For Each c As Char In "az -@"
            Assert.True(refused(f.txtLvl1, c), c)
        Next
        Assert.False(refused(f.txtLvl2, "S"c))
        ' The level-2 field takes a single tag, so ";" is refused there.
        Assert.True(refused(f.txtLvl2, ";"c))

        ' Tags shorter than three characters turn the field pink.
        f.txtLvl1.Text = "BI"
        Assert.Equal(Color.Pink, f.txtLvl1.BackColor)
        f.txtLvl1.Text = "BIR"
        Assert.Equal(SystemColors.Window, f.txtLvl1.BackColor)
        f.txtLvl2.Text = "SO"
        Assert.Equal(Color.Pink, f.txtLvl2.BackColor)
    End Sub

    <Fact>
    Public Sub HelpWithoutPdfShowsWhereItWasLookedFor()
        Dim f = OpenForm("")
        f.cmdHilfe.PerformClick()
        ' Help looks for ConvLvl2To1_e.pdf in the user folder and reports its absence in red.
        Assert.Equal(sDir & "\GedcomSerPro\ConvLvl2To1_e.pdf not found", f.tssLabel.Text.Trim)
        Assert.Equal(Color.Red, f.tssLabel.ForeColor)
    End Sub
End Class
