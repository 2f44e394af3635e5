' Replacement for the maker's base library OFB_Base, which no registry serves. It holds only the
' members that ConvLvl2To1 calls, each doing the work its caller expects. It holds no licence:
' GetLizenz accepts none.
Public Class OFB_Base
    ReadOnly sSetFiNa As String = "\BaseSetting.ini"

    ''' <summary>
    ''' The program's arguments, without its own path.
    ''' </summary>
    Public Function GetCommandLineArgs() As String()
        Dim s() As String = Environment.GetCommandLineArgs()
        Dim a(s.Length - 2) As String
        Array.Copy(s, 1, a, 0, a.Length)
        Return a
    End Function

    ''' <summary>
    ''' The development folders of the suite. None exist on a user's machine.
    ''' </summary>
    Public Sub GetProjectDirs(ByRef sAppDir As String, ByRef sLngDir As String)
        sAppDir = "" : sLngDir = ""
    End Sub

    ''' <summary>
    ''' The ini folder is the user's folder, created where missing. The language file is German for
    ''' a German UI language, else English.
    ''' </summary>
    Public Sub DefineDirs_Lng(sAppDir As String, sUsrDir As String, sPrjAppDir As String, sPrjLngDir As String,
                              ByRef sIniDir As String, ByRef sLngDir As String, ByRef boIniUsrDir As Boolean,
                              ByRef sLng() As String, cPgm As Char)
        IO.Directory.CreateDirectory(sUsrDir)
        sIniDir = sUsrDir : boIniUsrDir = True
        sLngDir = If(IO.Directory.Exists(sPrjLngDir), sPrjLngDir, sAppDir)
        If Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName <> "de" Then sLng(0) = "ged-en.lng"
    End Sub

    ''' <summary>
    ''' No licence is held here: sLiz stays empty. 2 once today (yyMMdd) is past sDate, else 0 for a
    ''' free program and 1 otherwise.
    ''' </summary>
    Public Function GetLizenz(ByRef sLiz As String, sDate As String, boFree As Boolean, sDirs() As String) As Integer
        sLiz = ""
        If String.CompareOrdinal(Now.ToString("yyMMdd"), sDate) > 0 Then Return 2
        Return If(boFree, 0, 1)
    End Function

    ''' <summary>
    ''' Line iSet of BaseSetting.ini in sIniDir, else in sAppDir: "ged editor¤log editor¤base folder".
    ''' An editor not named there is notepad.exe; sBaseDir changes only where the line names one.
    ''' </summary>
    Public Sub GetBaseSetting(sIniDir As String, sAppDir As String, ByRef sGedEdit As String, ByRef sLogEdit As String,
                              ByRef sBaseDir As String, iSet As Integer)
        Dim s() As String = (GetLineOfFile(sIniDir & sSetFiNa, sAppDir & sSetFiNa, iSet) & "¤¤").Split("¤"c)
        sGedEdit = If(s(0) = "", "notepad.exe", s(0))
        sLogEdit = If(s(1) = "", "notepad.exe", s(1))
        If s(2) <> "" Then sBaseDir = s(2)
    End Sub

    Public Function Get1LineIniFile(sFile As String, sAltFile As String, bo As Boolean) As String
        Return GetLineOfFile(sFile, sAltFile, 0)
    End Function

    ''' <summary>
    ''' Line iLine of sFile, else of sAltFile where sFile does not exist, else "".
    ''' </summary>
    Private Function GetLineOfFile(sFile As String, sAltFile As String, iLine As Integer) As String
        For Each sFi As String In {sFile, sAltFile}
            If IO.File.Exists(sFi) Then
                Dim s() As String = IO.File.ReadAllLines(sFi, System.Text.Encoding.Default)
                Return If(s.Length > iLine, s(iLine), "")
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' sTxt with %1 to %4 replaced by s1 to s4.
    ''' </summary>
    Public Function InsDat(sTxt As String, s1 As String, s2 As String, s3 As String, s4 As String) As String
        Return sTxt.Replace("%1", s1).Replace("%2", s2).Replace("%3", s3).Replace("%4", s4)
    End Function

    ''' <summary>
    ''' Opens sFile in sEditor. A missing file or a failed start shows sMsg (%1 the module, %2 the
    ''' file) with the error's text.
    ''' </summary>
    Public Sub EditFile(sFile As String, sEditor As String, sCaption As String, sMsg As String)
        Try
            If Not IO.File.Exists(sFile) Then Throw New IO.FileNotFoundException()
            Diagnostics.Process.Start(sEditor, """" & sFile & """")
        Catch Exc As Exception
            MessageBox.Show(InsDat(sMsg, "EditFile", sFile, "", "") & Exc.Message, sCaption,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True where the file starts with a UTF-8 BOM or its header has "1 CHAR UTF-8". Only checks:
    ''' the program passes False for boConvert.
    ''' </summary>
    Public Function CheckAndConvert2Utf8N(sFile As String, boConvert As Boolean) As Boolean
        Dim b() As Byte = IO.File.ReadAllBytes(sFile)
        If b.Length > 2 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF Then Return True
        Dim s() As String = System.Text.Encoding.Default.GetString(b).Split(ChrW(10))
        For i As Integer = 1 To s.Length - 1
            Dim sLine As String = s(i).Trim
            If sLine.StartsWith("0 ") Then Exit For
            If sLine.ToUpper = "1 CHAR UTF-8" Then Return True
        Next
        Return False
    End Function

    Public Function GetLinesOfFile(sFile As String) As Integer
        Return IO.File.ReadAllLines(sFile, System.Text.Encoding.Default).Length
    End Function

    ''' <summary>
    ''' Puts a NOTE line and its CONT line into sBuff(iBuff) and sBuff(iBuff + 1), growing sBuff where
    ''' it is too short. The caller counts the two lines.
    ''' </summary>
    Public Sub HeaderAddInfoS(ByRef sBuff() As String, iBuff As Integer, sInfo1 As String, sInfo2 As String)
        If sBuff.Length < iBuff + 2 Then ReDim Preserve sBuff(iBuff + 1)
        sBuff(iBuff) = "1 NOTE " & sInfo1
        sBuff(iBuff + 1) = "2 CONT " & sInfo2
    End Sub

    ''' <summary>
    ''' The record's cross-reference with its @ signs: "@I12@" from "0 @I12@ INDI", else "".
    ''' </summary>
    Public Function GetIdNo(sLine As String) As String
        Dim i As Integer = sLine.IndexOf("@ ")
        Return If(sLine.Length > 2 AndAlso sLine(2) = "@"c AndAlso i > 2, sLine.Substring(2, i - 1), "")
    End Function
End Class
