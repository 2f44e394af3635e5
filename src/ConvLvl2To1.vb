' Converts a GEDCOM file by moving chosen level-2 substructures out from under chosen level-1 tags
' and appending them, one level higher, at the end of each INDI or FAM record. It writes a new
' file and a log next to the original. Loading the form resolves folders, language texts, licence
' state and the last settings from a one-line ini file; the start button then checks the inputs
' and runs a single streaming pass in ReadGedData. That pass holds one record at a time in the
' shared sBuff/iBuff buffer and, whenever a new level-0 line arrives, flushes the record either
' unchanged through GedAus or reordered through TransLvl2To1 and GetSubLvlTag1. Status text goes
' through WriteTss, whose first-character markers pick colour and label, and every user-visible
' message comes from the lMs table that GetLngData fills, so GetLngData must run before any
' message is shown.
Imports OFB_Base

Public Class ConvLvl2To1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared helper instance through which the form makes its directory, licence, ini, editing,
    ''' line-count and placeholder-insertion calls.
    ''' </summary>
    Public Shared Base As New OFB_Base.OFB_Base
    Const TestLic As Boolean = True
    Const xDat As String = "999999"
    Const PgmVers As String = "1.0.5"
#Region " global data"

    Dim sAppDir As String = Application.ExecutablePath
    Dim sUsrDir As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
    Dim ProjectLngDir As String = ""
    Dim ProjectAppDir As String = ""
    Dim sBaseDir As String = "C:\"
    ReadOnly sPgmName As String = "ConvLvl2To1"

    Dim sIniDir As String = ""
    Dim sIniFile As String
    Dim boIniUsrDir As Boolean
    Dim sLngDir As String

    Dim sGedLng() As String = {"ged-de.lng"}
    Dim sGedTxtEdit As String
    Dim sLogTxtEdit As String
    Dim sGedFiNaO As String
    Dim sGedFiNaN As String
    Dim sFiLog As String
    ReadOnly sIniFiNa As String = "\ConvLvl2To1.ini"
    Dim boGedUtf8 As Boolean
    Dim iCntGedO As Integer
    Dim iCntGedN As Integer
    Dim iCntGedT As Integer
    ''' <summary>
    ''' Progress interval: ReadGedData refreshes the status line and pumps UI messages once per this
    ''' many input lines, so a 250,000-line file gives 2,500 updates.
    ''' </summary>
    Const iStep As Integer = 100
    ''' <summary>
    ''' Record buffer: sBuff holds the current record with its level-0 line at index 0, and iBuff
    ''' counts the used slots. iMaxBuf is the highest valid index and grows by 30 when reached. iB
    ''' is the walk position inside TransLvl2To1, and sFrst is the level-0 line that starts the next
    ''' record.
    ''' </summary>
    Dim sBuff(0) As String, iBuff, iMaxBuf, iB As Integer, sFrst As String
    Dim xRef As String
    Dim cRtyp As Char
    Dim boGedOk As Boolean
    Dim sTxt As String
    ''' <summary>
    ''' sTag1 holds the level-1 prefixes such as "1 BIRT" and iAnz1 their count. sTag2 is the single
    ''' level-2 prefix such as "2 SOUR". iAnzS counts the structures moved in the current record.
    ''' </summary>
    Dim sTag1() As String, sTag2 As String, iAnz1, iAnzS As Integer
    ''' <summary>
    ''' Collects, in file order, the moved level-2 lines and their deeper children for one record
    ''' until TransLvl2To1 writes them at the record's end.
    ''' </summary>
    Dim aBuff1 As New ArrayList
    Dim oFiR As System.IO.StreamReader
    Dim oFiW As System.IO.StreamWriter
    Dim oFiLog As System.IO.StreamWriter
    Dim iLfdNr As Integer
    Dim iStruk As Integer
    ''' <summary>
    ''' Message table indexed 0 to 35; GetLngData fills every index in either language, and other
    ''' methods refer to entries only by number.
    ''' </summary>
    Dim lMs(35) As String
#End Region
#Region " main data"
    ''' <summary>
    ''' Order matters: GetLngData must run before the licence check because those messages come from
    ''' lMs, and the ini settings are applied only after InitFormData has reset the controls.
    ''' </summary>
    Private Sub FrmConvLvl2To1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim s, sPrj As String
        s = ""
        sPrj = ""
        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' Cuts off the executable name, leaving its folder without a trailing separator.
        sAppDir = sAppDir.Substring(0, sAppDir.LastIndexOf(IO.Path.DirectorySeparatorChar))
        ' An argument ending in a double quote is treated as an override for the application
        ' folder, after stripping spaces, quotes and backslashes; it replaces sAppDir only if that
        ' directory exists. All other arguments are concatenated into sPrj.
        For Each arg As String In Base.GetCommandLineArgs
            If arg.EndsWith("""") Then
                s = arg.Trim(" ").Trim("""").Trim("\")
            Else
                sPrj &= arg
            End If
        Next

        If System.IO.Directory.Exists(s) Then sAppDir = s
        ' The user folder gets one of two subfolder names, chosen by whether a particular
        ' executable lies in the application folder.
        sUsrDir &= IIf(System.IO.File.Exists(sAppDir & "\OFB.exe"), "\OFB", "\GedcomSerPro")

        Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir,
                       sIniDir, sLngDir, boIniUsrDir, sGedLng, "g"c)
        sIniFile = sIniDir & sIniFiNa

        cmdGedLade.Focus()
        ' German texts are chosen when the first language file name contains "-de.", English
        ' otherwise.
        GetLngData(sGedLng(0).IndexOf("-de.") > -1)

        ' Result 0 lets the program run and appends to the window title either the returned
        ' licence text or the "not licensed" text. Result 1, and any other value, shows a message
        ' and ends the process at once.
        Dim x As Integer = Base.GetLizenz(s, xDat, True, {sIniDir, sAppDir})
        Select Case x
            Case 0
                Text &= "  -  " & IIf(s = "", lMs(35), s)
            Case 1
                MessageBox.Show(lMs(3), lMs(4),
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            Case Else
                MessageBox.Show(lMs(5), lMs(4),
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
        End Select

        Base.GetBaseSetting(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, 0)
        lblVersion.Text = "Version: " & PgmVers

        sGedFiNaO = "" : sGedFiNaN = "" : sFiLog = ""
        InitFormData()
        ' An empty ini result keeps the defaults that InitFormData has just set.
        TransIniData(Base.Get1LineIniFile(sIniFile, sAppDir & sIniFiNa, False))

        ' The start button stays enabled only for an existing file ending in ".ged"; when it is
        ' disabled, the status line prompts the user to load a file.
        If System.IO.File.Exists(sGedFiNaO) AndAlso sGedFiNaO.ToLower.EndsWith(".ged") Then
            txtGedDatei.Text = sGedFiNaO
            GedFileInit()
        Else
            cmdStart.Enabled = False
        End If

        If cmdStart.Enabled Then
            WriteTss("")
        Else
            WriteTss(lMs(0))
        End If
    End Sub
#End Region
#Region " Init Form-Data"
    ''' <summary>
    ''' Fields are separated by "¤". Appending four separators guarantees that indices 1 to 4 exist
    ''' even for a short line, and field 0, the header WriteIniFile writes, is ignored. For
    ''' "hdr¤C:\a.ged¤NOTE;BIRT¤SOUR¤01" the form gets that file, tags "NOTE;BIRT" and "SOUR", and
    ''' FAM selected.
    ''' </summary>
    Private Sub TransIniData(ByVal sTxt As String)
        If sTxt.Length = 0 Then InitFormData() : Exit Sub
        Dim s() As String = (sTxt & "¤¤¤¤").Split("¤")
        txtGedDatei.Text = s(1)
        sGedFiNaO = s(1) : GedFileInit()
        txtLvl1.Text = s(2)
        txtLvl2.Text = s(3)

        ' The fourth field holds two flag characters, INDI first and FAM second; an empty value
        ' defaults to "10", which selects INDI.
        If s(4) = "" Then s(4) = "10"
        rdbSelIndi.Checked = ("1" = s(4)(0)) : rdbSelFam.Checked = ("1" = s(4)(1))
    End Sub

    Private Sub InitFormData()
        txtGedDatei.Text = ""
        lblGedFileNew.Text = ""
        txtLvl1.Text = ""
        txtLvl2.Text = "SOUR"

        rdbSelIndi.Checked = True : rdbSelFam.Checked = False
    End Sub

    ''' <summary>
    ''' Writes the single ini line in the system default encoding, in the same field order that
    ''' TransIniData reads back; if the file can't be opened, the error is shown and nothing is
    ''' saved.
    ''' </summary>
    Private Sub WriteIniFile()
        Dim oFile As System.IO.StreamWriter
        Try
            oFile = New System.IO.StreamWriter(sIniFile, False, System.Text.Encoding.Default)
        Catch Exc As Exception
            MessageBox.Show(Base.InsDat(lMs(6), "WriteIniFile", "New Streamwriter", "", "") & vbNewLine &
                            Exc.Message & vbNewLine & lMs(7), lMs(8), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        oFile.WriteLine(lMs(2) & PgmVers & "¤" & sGedFiNaO & "¤" & txtLvl1.Text & "¤" & txtLvl2.Text & "¤" &
                        IIf(rdbSelIndi.Checked, "1", "0") & IIf(rdbSelFam.Checked, "1", "0"))
        oFile.Close()
    End Sub
#End Region
#Region "Buttons zum edit"
    Private Sub CmdEditGed_Click(sender As Object, e As EventArgs) Handles cmdEditGed.Click
        Base.EditFile(txtGedDatei.Text, sGedTxtEdit, lMs(8), lMs(6) & vbNewLine)
    End Sub
    ''' <summary>
    ''' A right-click opens the file in a viewer program, looked for first in the application folder
    ''' and then in a build-output path under the project folder. If neither exists nothing happens,
    ''' and any exception is swallowed.
    ''' </summary>
    Private Sub CmdEditGed_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdEditGed.MouseDown
        'rechte Maustaste
        If e.Button = MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    Dim sGedEdit As String = sAppDir & "\GedShow.exe"
                    If System.IO.File.Exists(sGedEdit) Then
                        Base.EditFile(txtGedDatei.Text, sGedEdit, lMs(8), lMs(6) & vbNewLine)
                    Else
                        sGedEdit = ProjectAppDir & "\Util\GedShow\GedShow\bin\Release\GedShow.exe"
                        If System.IO.File.Exists(sGedEdit) Then
                            Base.EditFile(txtGedDatei.Text, sGedEdit, lMs(8), lMs(6) & vbNewLine)
                        End If
                    End If
                End If
            Catch Exc As Exception
            End Try
        End If
    End Sub

    Private Sub CmdEditTxtN_Click(sender As Object, e As EventArgs) Handles cmdEditTxtN.Click
        WriteTss("")
        Base.EditFile(lblGedFileNew.Text, sGedTxtEdit, lMs(8), lMs(6) & vbNewLine)
    End Sub
    ''' <summary>
    ''' Same right-click viewer lookup as for the source file, applied to the generated file.
    ''' </summary>
    Private Sub CmdEditTxtN_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdEditTxtN.MouseDown
        'rechte Maustaste
        If e.Button = MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    Dim sGedEdit As String = sAppDir & "\GedShow.exe"
                    If System.IO.File.Exists(sGedEdit) Then
                        Base.EditFile(lblGedFileNew.Text, sGedEdit, lMs(8), lMs(6) & vbNewLine)
                    Else
                        sGedEdit = ProjectAppDir & "\Util\GedShow\GedShow\bin\Release\GedShow.exe"
                        If System.IO.File.Exists(sGedEdit) Then
                            Base.EditFile(lblGedFileNew.Text, sGedEdit, lMs(8), lMs(6) & vbNewLine)
                        End If
                    End If
                End If
            Catch Exc As Exception
            End Try
        End If
    End Sub

    Private Sub CmdEditLog_Click(sender As Object, e As EventArgs) Handles cmdEditLog.Click
        WriteTss("")
        Base.EditFile(sFiLog, sLogTxtEdit, lMs(8), lMs(6) & vbNewLine)
    End Sub
#End Region

    ''' <summary>
    ''' Settings are saved before closing; End then terminates the process immediately.
    ''' </summary>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        WriteIniFile()
        Me.Close() : End
    End Sub

    ''' <summary>
    ''' Opens the dialog in the current file's folder, or at C:\ with no file name when the box is
    ''' empty. Cancelling disables the start button until a file is chosen.
    ''' </summary>
    Private Sub CmdGedLade_Click(sender As Object, e As EventArgs) Handles cmdGedLade.Click
        If txtGedDatei.Text.Length > 0 Then
            fileLade.FileName = txtGedDatei.Text
            fileLade.InitialDirectory = System.IO.Path.GetDirectoryName(txtGedDatei.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If

        fileLade.Filter = lMs(1)
        If fileLade.ShowDialog() = DialogResult.OK Then
            txtGedDatei.Text = fileLade.FileName
            sGedFiNaO = txtGedDatei.Text
            txtGedDatei.BackColor = SystemColors.Control
            GedFileInit()
        Else
            WriteTss(lMs(9)) : cmdStart.Enabled = False
        End If
    End Sub

    Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click
        ' The help file name depends on the language. The copy in the ini folder is preferred over
        ' the one in the application folder; if neither exists, the red status shows the
        ' ini-folder path.
        Dim sHelpFi As String = lMs(32), s1 As String = sAppDir & "\" & sHelpFi, s As String = sIniDir & "\" & sHelpFi
        If System.IO.File.Exists(s) Then Diagnostics.Process.Start(s) : Exit Sub
        If System.IO.File.Exists(s1) Then Diagnostics.Process.Start(s1) Else WriteTss("!" & s & lMs(33))
    End Sub

    Private Sub CmdNeu_Click(sender As Object, e As EventArgs) Handles cmdNeu.Click
        InitFormData() : WriteTss("")
    End Sub

    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        WriteTss("")
        MessageBox.Show(sIniFile, lMs(10), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#Region "Start"
    ''' <summary>
    ''' Runs only when the file named in the text box exists. The tag definitions are parsed before
    ''' the check for an empty level-2 tag, so iAnz1 reflects the current input.
    ''' </summary>
    Private Sub CmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        WriteTss("")

        If IsGedThere() Then
            InitReadGed()
            If txtLvl2.Text.Length = 0 OrElse iAnz1 = 0 Then
                WriteTss(lMs(19)) : Exit Sub
            End If
            ReadGedData()
        End If
    End Sub

    Private Sub GedFileInit()
        ' The output and log names come from the lower-cased source path with its trailing ".ged"
        ' replaced, so "C:\Data\Tree.GED" gives "c:\data\tree_2t1.ged" and "c:\data\tree_2t1.log".
        sGedFiNaN = System.Text.RegularExpressions.Regex.Replace(sGedFiNaO.ToLower, "\.ged$", "_2t1.ged")
        sFiLog = System.Text.RegularExpressions.Regex.Replace(sGedFiNaO.ToLower, "\.ged$", "_2t1.log")

        lblGedFileNew.Text = sGedFiNaN
        cmdStart.Enabled = True
    End Sub

    Private Sub InitReadGed()
        boGedOk = True
        ' Each semicolon-separated entry becomes a level prefix used with StartsWith: "NOTE;BIRT"
        ' gives {"1 NOTE", "1 BIRT"}, and a level-2 entry "SOUR" gives "2 SOUR".
        sTag1 = txtLvl1.Text.Split(";"c)
        iAnz1 = sTag1.Length
        For i As Integer = 0 To iAnz1 - 1
            sTag1(i) = "1 " & sTag1(i)
        Next
        sTag2 = "2 " & txtLvl2.Text
    End Sub

    ''' <summary>
    ''' Returns True when the text box names an existing file; otherwise it shows the red not-found
    ''' message and returns False.
    ''' </summary>
    Private Function IsGedThere() As Boolean
        IsGedThere = False
        If txtGedDatei.Text.Length > 0 Then
            If System.IO.File.Exists(txtGedDatei.Text) Then
                Return True
            End If
        End If
        WriteTss(Base.InsDat(lMs(11), "ged", "", "", ""))
    End Function
    ''' <summary>
    ''' Accepts only backspace (8), digits (48-57), semicolon (59), A-Z (65-90) and underscore (95);
    ''' any other typed key is discarded by setting Handled.
    ''' </summary>
    Private Sub TxtLvl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLvl1.KeyPress
        Dim asc As Integer = Microsoft.VisualBasic.Asc(e.KeyChar)
        If asc <> 8 Then
            If asc < 48 OrElse asc > 57 Then        'Zifferneingabe
                If asc <> 59 AndAlso                'Strichpunkt
                   (asc < 65 OrElse asc > 90) AndAlso
                   asc <> 95 Then                   'Underscore
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the level-1 box but without the semicolon, so only a single tag can be typed.
    ''' </summary>
    Private Sub TxtLvl2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLvl2.KeyPress
        Dim asc As Integer = Microsoft.VisualBasic.Asc(e.KeyChar)
        If asc <> 8 Then
            If asc < 48 OrElse asc > 57 Then        'Zifferneingabe
                If (asc < 65 OrElse asc > 90) AndAlso
                   asc <> 95 Then                   'Underscore
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes a single pass over the source: lines are gathered into sBuff until the next level-0
    ''' line arrives, then the finished record is written out, copied or transformed, and the buffer
    ''' restarts with the new line. Any previous output and log are deleted first. Source, output
    ''' and log all use UTF-8 or the system default encoding, depending on the result of
    ''' CheckAndConvert2Utf8N.
    ''' </summary>
    Private Sub ReadGedData()
        If IO.File.Exists(sGedFiNaN) Then
            IO.File.Delete(sGedFiNaN)
        End If
        boGedUtf8 = Base.CheckAndConvert2Utf8N(sGedFiNaO, False)
        iCntGedT = Base.GetLinesOfFile(sGedFiNaO) '                Bei Bedarf die Anzahl der Records einer Gedcom-Datei feststellen (vor Filteraktion)
        WriteTss("")

        iStruk = 0 : iLfdNr = 0
        If IO.File.Exists(sFiLog) Then IO.File.Delete(sFiLog)
        FileOpen(sFiLog, boGedUtf8, "L"c)
        oFiLog.WriteLine(lMs(12) & Now & " - ConvLvl2To1-Version: " & PgmVers)               ' Inhalt festlegen
        oFiLog.WriteLine(lMs(14) & sGedFiNaO & lMs(15) & IO.File.GetLastWriteTime(sGedFiNaO))
        oFiLog.WriteLine(lMs(16) & sGedFiNaN & """")

        oFiLog.WriteLine(Now & lMs(17))

        oFiLog.WriteLine(Base.InsDat(lMs(13), IIf(rdbSelIndi.Checked, "INDI", "FAM"), txtLvl1.Text, txtLvl2.Text, ""))
        oFiLog.WriteLine(Base.InsDat(lMs(34), IIf(rdbSelIndi.Checked, "INDI@  ->  [NAME]", "FAM@"), "", "", "") &
                           vbNewLine & "-".PadRight(IIf(rdbSelIndi.Checked, 50, 35), "-"c))
        FileOpen(sGedFiNaO, boGedUtf8, "R"c)
        iMaxBuf = 50 : ReDim sBuff(iMaxBuf) '                                           Puffer für ged-Lines
        ' A file with no lines is logged as having no data, and the run stops with boGedOk set to
        ' False.
        sTxt = oFiR.ReadLine() : If sTxt Is Nothing Then _
            WriteOutLT(lMs(18)) : oFiR.Close() : oFiLog.Close() : boGedOk = False : Exit Sub
        sTxt = sTxt.TrimStart : iCntGedO = 1
        If sTxt.StartsWith("0 HEAD") Then  '     erste Zeile muss 0 HEAD sein
            cRtyp = "H"c : sFrst = sTxt : sBuff(0) = sFrst : iBuff = 1
        Else
            WriteOutLT(lMs(20)) : oFiR.Close() : oFiLog.Close() : boGedOk = False : Exit Sub
        End If
        ' The output file is created only after the first line has passed the "0 HEAD" check, so
        ' an empty or headerless input leaves no output file behind.
        FileOpen(sGedFiNaN, boGedUtf8, "W"c)
        sTxt = oFiR.ReadLine()              ' zweite und alle weiteren Zeilen
        While Not sTxt Is Nothing
            sTxt = sTxt.TrimStart : iCntGedO += 1
            If iCntGedO Mod iStep = 0 Then
                WriteTss(lMs(21) & iCntGedO.ToString("#,##0") & " (=> " & iCntGedT.ToString("#,##0") & ")")
                System.Windows.Forms.Application.DoEvents()
            End If
            If sTxt.Length = 0 Then '                                               Leer-Lines ignorieren
            ElseIf Not sTxt Like "# [@_A-Z]*" Then
                If sTxt.Length > 10 Then sTxt = sTxt.Substring(0, 10) & ".."
                WriteOutLT(Base.InsDat(lMs(22), iCntGedO.ToString("#,##0"), sTxt, "", ""))
                oFiR.Close() : oFiW.Close() : oFiLog.Close()
                boGedOk = False
                Exit Sub
            ElseIf sTxt.StartsWith("0") Then
                sFrst = sTxt '                                      -> neue Dateneinheit beginnt
                ' For "0 @I12@ INDI" the "@ " sits at index 6, so xRef becomes "@I12@"; a first
                ' line without a cross-reference, such as "0 HEAD", gives "".
                Dim i As Integer = sBuff(0).IndexOf("@ ")
                xRef = If(i < 2, "", sBuff(0).Substring(2, i - 1))

                ' cRtyp describes the record still in the buffer, not the new line in sFrst.
                ' Records of the selected type are transformed and counted in iLfdNr; all others
                ' are copied unchanged.
                Select Case cRtyp
                    Case "I"c
                        If rdbSelIndi.Checked Then
                            TransLvl2To1() : iLfdNr += 1
                        Else
                            GedAus()
                        End If
                    Case "F"c
                        If rdbSelFam.Checked Then
                            TransLvl2To1() : iLfdNr += 1
                        Else
                            GedAus()
                        End If

                    Case "H"c
                        ' The version goes into the window title before its licence suffix, so a
                        ' title ending "ConvLvl2To1  -  not licensed" becomes "ConvLvl2To1 V 1.0.5
                        ' -  not licensed". Without the "  - " separator, the version is appended
                        ' at the end.
                        i = Text.IndexOf("  - ")
                        If i > -1 Then
                            Base.HeaderAddInfoS(sBuff, iBuff, Base.InsDat(lMs(23), Text.Insert(i, " V " & PgmVers), "", "", ""), Base.InsDat(lMs(24), txtGedDatei.Text, "", "", "") & IO.File.GetLastWriteTime(sGedFiNaO))
                        Else
                            Base.HeaderAddInfoS(sBuff, iBuff, Base.InsDat(lMs(23), Text & "  - V " & PgmVers, "", "", ""), Base.InsDat(lMs(24), txtGedDatei.Text, "", "", "") & IO.File.GetLastWriteTime(sGedFiNaO))
                        End If
                        ' The buffer count is raised by two after the header helper, so GedAus
                        ' writes two more slots.
                        iBuff += 2
                        GedAus()
                    Case Else
                        GedAus()        'Puffer zurückschreiben
                End Select
                ' FindRtyp also resets the buffer to hold only the new level-0 line, so it must
                ' come after the flush above.
                cRtyp = FindRtyp()

            Else
                ' iMaxBuf is the top index of sBuff, so the array grows by 30 slots before a write
                ' would pass it; 50 lines fit before the first growth.
                If iBuff >= iMaxBuf Then iMaxBuf += 30 : ReDim Preserve sBuff(iMaxBuf)
                If sTxt <> "" Then
                    sBuff(iBuff) = sTxt : iBuff += 1
                End If
            End If
            sTxt = oFiR.ReadLine()
        End While
        ' Writes the record still buffered at the end of input, normally the trailer, as it is.
        GedAus()
        oFiLog.WriteLine(vbNewLine & Now & lMs(25))   ' Protokolliere Ende
        oFiLog.WriteLine(iCntGedO.ToString("#,##0") & lMs(26))   ' Protokolliere Ende
        oFiLog.WriteLine(iCntGedN.ToString("#,##0") & lMs(27))   ' Protokolliere Ende
        ' iLfdNr counts the transformed records, and iStruk counts all moved level-2 structures.
        oFiLog.WriteLine(Base.InsDat(lMs(31), iLfdNr.ToString("#,##0"), IIf(rdbSelIndi.Checked, "INDI", "FAM"), iStruk.ToString("#,##0"), ""))
        WriteTss(Base.InsDat(lMs(30), iStruk.ToString("#,##0"), "", "", "")) '              Schreibe Anzahl gefundener lvl2 Strukturen

        oFiR.Close()
        oFiW.Close() : oFiLog.Close()
    End Sub

    Private Function FindRtyp() As Char
        sBuff(0) = sFrst : iBuff = 1
        FindRtyp = If(sFrst Like "0 @*@ INDI*", "I"c,
                       If(sFrst Like "0 @*@ FAM*", "F"c,
                           If(sFrst.StartsWith("0 TRLR"), "T"c, "X"c)))
    End Function

    ''' <summary>
    ''' The mode character chooses which shared stream field is replaced: "W" for the output, "R"
    ''' for the source, anything else for the log. Writers overwrite an existing file.
    ''' </summary>
    Private Sub FileOpen(fina As String, boUtf8 As Boolean, ByVal typRWL As Char)
        If boUtf8 Then
            If typRWL = "W"c Then
                oFiW = New IO.StreamWriter(fina, False, System.Text.Encoding.UTF8)
            ElseIf typRWL = "R"c Then
                oFiR = New IO.StreamReader(fina, System.Text.Encoding.UTF8)
            Else
                oFiLog = New IO.StreamWriter(fina, False, System.Text.Encoding.UTF8)
            End If
        Else
            If typRWL = "W"c Then
                oFiW = New IO.StreamWriter(fina, False, System.Text.Encoding.Default)
            ElseIf typRWL = "R"c Then
                oFiR = New IO.StreamReader(fina, System.Text.Encoding.Default)
            Else
                oFiLog = New IO.StreamWriter(fina, False, System.Text.Encoding.Default)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Single-line output used by the transform; every write, buffered or not, adds to iCntGedN for
    ''' the final line count.
    ''' </summary>
    Private Sub GedAus(sTxt As String)
        oFiW.WriteLine(sTxt) : iCntGedN += 1
    End Sub

    ''' <summary>
    ''' Copies buffer slots 0 to iBuff-1 in order; an empty buffer writes nothing.
    ''' </summary>
    Private Sub GedAus()
        If iBuff = 0 Then Exit Sub
        For i As Integer = 0 To iBuff - 1
            oFiW.WriteLine(sBuff(i)) : iCntGedN += 1
        Next
    End Sub
#Region "Main begin Trans Level-2 Tags"
    Private Sub TransLvl2To1()
        iB = 0 : aBuff1.Clear() : iAnzS = 0
        While iB < iBuff
            ' The level is read from the first character only; the level-0 line at index 0 takes
            ' the else branch and is written first.
            If sBuff(iB)(0) = "1" Then
                Dim i As Integer, xVgl As Boolean = True
                For i = 0 To iAnz1 - 1
                    ' The first matching prefix wins; the level-1 line itself stays in place, and
                    ' GetSubLvlTag1 advances iB past its subordinate lines.
                    If sBuff(iB).StartsWith(sTag1(i)) Then _
                        GedAus(sBuff(iB)) : GetSubLvlTag1(iB) : xVgl = False : Exit For
                Next
                If xVgl Then GedAus(sBuff(iB))
            Else
                GedAus(sBuff(iB))
            End If

            iB += 1
        End While

        For i As Integer = 0 To aBuff1.Count - 1
            ' The leading level digit is parsed and decreased by one, so "3 PAGE 5" becomes "2
            ' PAGE 5"; this depends on single-digit levels, which the input check in ReadGedData
            ' enforces.
            GedAus(CInt(aBuff1(i).Chars(0).ToString) - 1 & aBuff1(i).ToString.Substring(1))
        Next

        ' Only records that actually lost a structure get a log line.
        If iAnzS > 0 Then WriteOutLog(iAnzS)
    End Sub

    ''' <summary>
    ''' Consumes the lines below the level-1 line at iB and shares the position through ByRef, so
    ''' the caller resumes after them. Level-2 lines starting with sTag2 are moved to aBuff1
    ''' together with each following line of level 3 or deeper, and are counted in iStruk and iAnzS;
    ''' other subordinate lines are written in place. The loop stops at a line whose first character
    ''' sorts below "2", meaning level 0 or 1, or at the buffer's end.
    ''' </summary>
    Private Sub GetSubLvlTag1(ByRef iB As Integer)
        'z.B.   2   _LOC   @I6565
        While iB < iBuff - 1 AndAlso "2" <= sBuff(iB + 1)(0)
            iB += 1 : If sBuff(iB).StartsWith(sTag2) Then
                aBuff1.Add(sBuff(iB)) : iStruk += 1 : iAnzS += 1
                ' Children of the moved structure are taken while the next line's level digit is 3
                ' or higher, which keeps them attached to it in aBuff1.
                While iB < iBuff - 1 AndAlso "3" <= sBuff(iB + 1)(0)
                    iB += 1 : aBuff1.Add(sBuff(iB))
                End While
            Else ' sonst keine Stufe-2-Line vorhanden
                ' Covers non-matching level-2 lines and the deeper lines under them, which keep
                ' their original position.
                GedAus(sBuff(iB))
            End If
        End While
    End Sub
#End Region
#End Region
#Region "write tss data"
    ''' <summary>
    ''' Marks inputs pink until they are usable: the file box needs text and an existing file at
    ''' sGedFiNaO, and each tag box needs more than two characters.
    ''' </summary>
    Private Sub SetBgColor(sender As Object, e As EventArgs) Handles txtGedDatei.TextChanged, txtLvl1.TextChanged, txtLvl2.TextChanged
        txtGedDatei.BackColor = IIf(txtGedDatei.Text.Length > 0 AndAlso System.IO.File.Exists(sGedFiNaO), SystemColors.Control, Color.Pink)
        txtLvl1.BackColor = IIf(txtLvl1.Text.Length > 2, SystemColors.Window, Color.Pink)
        txtLvl2.BackColor = IIf(txtLvl2.Text.Length > 2, SystemColors.Window, Color.Pink)
    End Sub
    ''' <summary>
    ''' Any edit of these boxes clears the status line.
    ''' </summary>
    Private Sub WriteTssClear(sender As Object, e As EventArgs) Handles txtLvl1.TextChanged, txtLvl2.TextChanged, txtGedDatei.TextChanged
        WriteTss("")
    End Sub
    ''' <summary>
    ''' Shows the text on the status bar, then logs it without its leading status marker ("!", "?",
    ''' "|" or "$"); a failed log write is ignored.
    ''' </summary>
    Private Sub WriteOutLT(sTxt As String)
        WriteTss(sTxt)
        If sTxt Like "[?!|$]*" Then sTxt = sTxt.Substring(1)
        Try
            oFiLog.WriteLine(sTxt)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Logs one line per transformed record: the moved-structure count right-aligned in six
    ''' characters, the record identifier from Base.GetIdNo, and for INDI runs the name from
    ''' FindName. A count of 2 gives "     2:  " followed by the identifier.
    ''' </summary>
    Private Sub WriteOutLog(iAnz As Integer)
        Dim s As String = FindName()
        Try
            oFiLog.WriteLine(iAnz.ToString.PadLeft(6) & ":  " & Base.GetIdNo(sBuff(0)) &
                             IIf(rdbSelIndi.Checked, "  ->" & s, ""))

        Catch ex As Exception
        End Try
    End Sub

    Private Function FindName() As String
        FindName = "" : Dim i As Integer = Math.Min(5, iBuff - 1)
        For l As Integer = 1 To i
            If sBuff(l).StartsWith("1 NAME ") Then _
                FindName = "  [" & sBuff(l).Substring(7) & "]" : Exit For
        Next
    End Function

    ''' <summary>
    ''' Both labels are reset to empty and the default colour, with the primary label visible,
    ''' before each message. An empty text therefore just clears the status, and no earlier colour
    ''' lingers; the marker character is dropped from the shown text.
    ''' </summary>
    Private Sub WriteTss(ByVal sTxt As String)
        tssLabel.Visible = True : tssLabelB.Visible = False
        tssLabel.Text = "" : tssLabel.ForeColor = SystemColors.ControlText
        tssLabelB.Text = "" : tssLabelB.ForeColor = SystemColors.ControlText
        If sTxt.Length = 0 Then Exit Sub

        If sTxt.StartsWith("!") Then            '   Fehlertext
            tssLabel.ForeColor = Color.Red : tssLabel.Text = " " & sTxt.Remove(0, 1)
        ElseIf sTxt.StartsWith("?") Then        '  ? Information für den Nutzer
            tssLabel.ForeColor = SystemColors.Highlight : tssLabel.Text = " " & sTxt.Remove(0, 1)
        ElseIf sTxt.StartsWith("|") Then        '  | Fehlertext und B-Laufschrift
            tssLabel.Visible = False : tssLabelB.Visible = True
            tssLabelB.ForeColor = Color.Red : tssLabelB.Text = " " & sTxt.Remove(0, 1)
        ElseIf sTxt.StartsWith("$") Then       ' $ Information für den Nutzer und B-Laufschrift
            tssLabel.Visible = False : tssLabelB.Visible = True
            tssLabelB.ForeColor = SystemColors.Highlight : tssLabelB.Text = " " & sTxt.Remove(0, 1)
        Else
            tssLabel.Text = " " & sTxt
        End If
    End Sub
#End Region
#Region "Get Texte für die Anzeige etc"
    ''' <summary>
    ''' Sets every caption and the lMs message table to German when boDe is True, otherwise to
    ''' English. Both branches assign the same indices, because other methods use lMs only by
    ''' number.
    ''' </summary>
    Private Sub GetLngData(boDe As Boolean)
        If boDe Then
            'Sprache Deutsch
            Text = "GSP Spezial - " & sPgmName
            lblTitel.Text = "Transfer definierte Stufe-2 Tags in Stufe-1 Tags"
            tabBase.Text = " Basis Daten "
            tabExpl.Text = " Erklärung "
            'Erklärung der Funktion
            lblExplain1.Text = "Programm durchsucht die ged-Datei auf die definierten Stufe-2 Tags und hängt die gefundenen als Stufe-1 Tag ans Ende des" & vbNewLine &
            "Datensatzes an. Untersucht werden INDI oder FAM Datensätze." & vbNewLine &
            "Übertragen werden auch die Unter-Tags in angepasster Form."

            lblExplain2.Text = "Es erfolgt KEINE Prüfung auf Struktur, Syntax oder Datenfehler !"

            grpGedDatei.Text = "Verarbeitung der ged-Datei"
            lblGedNeu.Text = "Ergebnis-Datei - gespeichert unter:"
            grpTags.Text = "Definition der Tags für Datensatz Typ ..."
            lblLvl1.Text = "Stufe-1 Tags - werden alle nach dem Stufe-2 Tag durchsucht" & vbNewLine &
                           "mehrere durch "";"" getrennt"

            lblLvl2.Text = "Stufe-2 Tag: 2"
            lblLvl21.Text = "nur 1 Tag erlaubt"

            grpOption.Text = "Weitere Optionen"
            cmdNeu.Text = "&Neu"
            cmdClose.Text = "S&chließen"

            lblGenExpl24.Text = "Es erfolgt keine Prüfung der ged-Datei auf Struktur- oder Datenfehler! Hier helfen die ""GSP Analyse- und Validier-Programme""."

            ' Entries containing %1 to %3 are filled through Base.InsDat, and entries whose text
            ' begins with "!" are shown in red by WriteTss.
            lMs(0) = "Lade eine ged-Datei + wähle Definitionen"
            lMs(1) = "Datendateien (*.ged)|*.ged"
            lMs(2) = "// ini-Datei von DeleteFiFo, Version "
            lMs(3) = "Wegen fehlender Lizenz keine Ausgabe möglich"
            lMs(4) = "Programm Nachricht"
            lMs(5) = "Diese Version ist nicht mehr lauffähig." & vbNewLine & "Bitte besorgen Sie sich eine neue Version"

            lMs(6) = "Fehlernachricht in Modul [ %1 ] bei" & vbNewLine & """%2"":"
            lMs(7) = "Datei konnte nicht gespeichert werden."
            lMs(8) = "Info über Ausnahmefehler / Datei Fehler"
            lMs(9) = "! Aktion abgeprochen"
            lMs(10) = "Speicherplatz der ini-Datei"

            lMs(11) = "!%1-Datei nicht gefunden - bitte korrigieren !!"
            lMs(12) = "Erstellt am "
            lMs(13) = vbNewLine & "Analyse von %1 Datensätzen auf Stufe-1 Tags: ""%2"" mit Stufe-2 Tag: ""%3"""
            lMs(14) = "Basis: """
            lMs(15) = """ vom "
            lMs(16) = "Ergebnisdatei: """
            lMs(17) = ": Start lesen der ged-Datei"
            lMs(18) = "! keine Daten in ged-Datei gefunden"
            lMs(19) = "! Definition der Tags unvollständig"
            lMs(20) = """0 HEAD"" Zeile fehlt in ged-Datei"
            lMs(21) = "Zeilen gelesen - "
            lMs(22) = "Zeile Nr. %1: ""%2"" -> Ziffer + Tag fehlerhaft"
            lMs(23) = "modifiziert durch """ & "%1" & """ "
            lMs(24) = "aus Originaldatei """ & "%1" & """ vom: "
            lMs(25) = ": Abschluss der Konvertierung"
            lMs(26) = " - Zeilen gelesen aus Basis-Datei"
            lMs(27) = " - Zeilen geschrieben in Ergebnis-Datei"
            lMs(28) = ""
            lMs(29) = ""
            lMs(30) = "Abschluss der Konvertierung - %1 Strukturen verschoben"
            lMs(31) = "%1 %2 Datensätze geändert mit %3 konvertierte Strukturen"

            'Hilfe-Datei
            lMs(32) = "ConvLvl2To1.pdf"
            lMs(33) = " nicht gefunden"
            lMs(34) = vbNewLine & "Geänderte" & vbNewLine & "Strukt:  @%1"
            lMs(35) = "nicht lizenziert"
        Else
            'Sprache Englisch
            Text = "GSP Special - " & sPgmName
            lblTitel.Text = "Transfer defined level-2 Tags into level-1 Tags"

            tabBase.Text = " Base Data "
            tabExpl.Text = " Explanation "

            lblExplain1.Text = "Program scans the ged-file for the defined level-2 Tags and appends those found as level-1 Tag at the end of the record." & vbNewLine &
            "Only INDI or FAM records will be analysed." & vbNewLine &
            "Also the sub-tags will be transferred in adjusted level format."
            lblExplain2.Text = "There is no checking of structural, syntax or data errors !"

            grpGedDatei.Text = "Processing the ged-file"
            lblGedNeu.Text = "Modified file - saved as:"
            grpTags.Text = "Definition of the Tags for record type ..."

            lblLvl1.Text = "Level-1 tags - will all be searched for the level-2 tag" & vbNewLine &
                           "multiple separated by "";"""

            lblLvl2.Text = "Level-2 tag: 2"
            lblLvl21.Text = "only 1 tag allowed"

            grpOption.Text = "Further Options"
            cmdNeu.Text = "&New"
            cmdClose.Text = "&Close"

            lblGenExpl24.Text = "No checking of syntax and data errors of the ged-file will be done! The ""GSP Analysis- and Validation-Programs"" will help you."

            lMs(0) = "Load the ged-file + select the definitions"
            lMs(1) = "Data file (*.ged)|*.ged"
            lMs(2) = "// ini-file of DeleteFiFo, Version "
            lMs(3) = "Due to missing license output impossible"
            lMs(4) = "Program message"
            lMs(5) = "This version will no longer run." & vbNewLine & "Please look for a new version"

            lMs(6) = "Error message in module [ %1 ] for" & vbNewLine & """%2"":"
            lMs(7) = "File couldn't be stored."
            lMs(8) = "Info about exception error / File error"
            lMs(9) = "! Action aborted"
            lMs(10) = "Saving location of ini-file"

            lMs(11) = "!%1-file not found - please correct"
            lMs(12) = "Created at "
            lMs(13) = vbNewLine & "Analysis of %1 records for Level-1 tags: ""%2"" with level-2 tag: ""%3"""
            lMs(14) = "Base: """
            lMs(15) = """ from "
            lMs(16) = "Modified file: """
            lMs(17) = ": Start reading the ged-file"
            lMs(18) = "! no data found in ged-file"
            lMs(19) = "! Definition of tags incomplete"
            lMs(20) = """0 HEAD"" line missing -> file """
            lMs(21) = "Lines read - "
            lMs(22) = "Line nbr. %1 ""%2"" -> digit + tag faulty"
            lMs(23) = "modified by """ & "%1" & """ "
            lMs(24) = "from original file """ & "%1" & """ dated: "
            lMs(25) = ": Conversion completed"
            lMs(26) = " - Lines read from base file"
            lMs(27) = " - Lines written in modified file"
            lMs(28) = ""
            lMs(29) = ""
            lMs(30) = "Conversion completed - %1 Structures moved"
            lMs(31) = "%1 %2 records modified with %3 converted structures"

            lMs(32) = "ConvLvl2To1_e.pdf"
            lMs(33) = " not found"
            lMs(34) = vbNewLine & "Modified" & vbNewLine & "Struct:  @%1"
            lMs(35) = "not licensed"
        End If
    End Sub
#End Region
End Class
