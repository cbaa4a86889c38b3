' Stand-in for the OFB_Base library of the program suite, which can't be had here. It holds only the
' members that GedTagSearch calls, each written from those calls. Its licence check always refuses.
Public Class OFB_Base

    Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)
    Private Const BaseSettingFile As String = "OFB_Base.ini" 'Zeile 1 Texteditor, 2 Logeditor, 3 Basisverzeichnis

    ''' <summary>The suite's project folders; the stand-in knows of none.</summary>
    Public Sub GetProjectDirs(ByRef sAppDir As String, ByRef sLngDir As String)
        sAppDir = ""
        sLngDir = ""
    End Sub

    ''' <summary>
    ''' Ini folder: the project folder where given, else the user folder, created when missing. Language
    ''' folder: the project's where given, else the ini folder. Language file by the UI culture.
    ''' </summary>
    Public Sub DefineDirs_Lng(ByVal sAppDir As String, ByVal sUsrDir As String, ByVal sPrjAppDir As String, ByVal sPrjLngDir As String,
                              ByRef sIniDir As String, ByRef sLngDir As String, ByRef boIniUsrDir As Boolean, ByRef sLngFiles() As String, ByVal cPgm As Char)
        boIniUsrDir = String.IsNullOrEmpty(sPrjAppDir)
        sIniDir = If(boIniUsrDir, sUsrDir, sPrjAppDir)
        Directory.CreateDirectory(sIniDir)
        sLngDir = If(String.IsNullOrEmpty(sPrjLngDir), sIniDir, sPrjLngDir)
        sLngFiles(0) = If(Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "de", "ged-de.lng", "ged-en.lng")
    End Sub

    ''' <summary>Stands in for the licence check: there is no valid licence here, so it returns 2.</summary>
    Public Function GetLizenz(ByRef sErr As String, ByVal xDat As String, ByVal boMsg As Boolean, ByVal sDirs() As String) As Integer
        sErr = "Keine gültige Lizenz / no valid licence"
        Return 2
    End Function

    ''' <summary>Base settings from OFB_Base.ini in the ini folder, else the program folder.</summary>
    Public Sub GetBaseSetting(ByVal sIniDir As String, ByVal sAppDir As String, ByRef sTextEdit As String, ByRef sLogEdit As String,
                              ByRef sBaseDir As String, ByVal iMode As Integer)
        For Each sDir As String In {sIniDir, sAppDir}
            Dim sFile As String = Path.Combine(sDir, BaseSettingFile)
            If File.Exists(sFile) Then
                Dim sLines() As String = File.ReadAllLines(sFile, Encoding.Default)
                If sLines.Length > 0 AndAlso sLines(0).Length > 0 Then sTextEdit = sLines(0)
                If sLines.Length > 1 AndAlso sLines(1).Length > 0 Then sLogEdit = sLines(1)
                If sLines.Length > 2 AndAlso sLines(2).Length > 0 Then sBaseDir = sLines(2)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Replaces $1 to $4 in the text.</summary>
    Public Function InsDat(ByVal sTxt As String, ByVal s1 As String, Optional ByVal s2 As String = "",
                           Optional ByVal s3 As String = "", Optional ByVal s4 As String = "") As String
        Return sTxt.Replace("$1", s1).Replace("$2", s2).Replace("$3", s3).Replace("$4", s4)
    End Function

    ''' <summary>The first line of the file, else of the fallback file, else "".</summary>
    Public Function Get1LineIniFile(ByVal sFile As String, ByVal sFileAlt As String, ByVal boIni As Boolean) As String
        For Each sF As String In {sFile, sFileAlt}
            If File.Exists(sF) Then
                Using oRd As New StreamReader(sF, Encoding.Default, True)
                    Return If(oRd.ReadLine(), "")
                End Using
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Opens the file in the editor, or in the system's default program where none is set: xdg-open off
    ''' Windows, as Mono's Process.Start opens no documents. The program gets the name as this system
    ''' writes it: only Mono maps "\" to "/".
    ''' </summary>
    Public Sub EditFile(ByVal sFile As String, ByVal sEditor As String, ByVal sCaption As String, ByVal sErrTxt As String)
        Try
            If Not File.Exists(sFile) Then Throw New FileNotFoundException(sFile)
            sFile = sFile.Replace("\"c, Path.DirectorySeparatorChar)
            If String.IsNullOrEmpty(sEditor) AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then sEditor = "xdg-open"
            If String.IsNullOrEmpty(sEditor) Then
                Process.Start(sFile)
            Else
                Process.Start(sEditor, """" & sFile & """")
            End If
        Catch ex As Exception
            MessageBox.Show(InsDat(sErrTxt, "EditFile", sFile) & ex.Message, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The folder for the folder dialog: the path without its trailing separator.</summary>
    Public Function BuildPath(ByVal sPath As String) As String
        Dim s As String = sPath.TrimEnd("\"c, "/"c)
        Return If(s.Length > 0, s, sPath)
    End Function

    ''' <summary>The path, shortened in the middle with "...", so that it fits the width in the font.</summary>
    Public Function BuildShortPath(ByVal sPath As String, ByVal iWidth As Integer, ByVal oFont As Font) As String
        Dim iKeep As Integer = sPath.Length
        Dim s As String = sPath
        Do While iKeep > 0 AndAlso TextRenderer.MeasureText(s, oFont).Width > iWidth
            iKeep -= 1
            s = sPath.Substring(0, iKeep \ 2) & "..." & sPath.Substring(sPath.Length - (iKeep - iKeep \ 2))
        Loop
        Return s
    End Function

    Public Function IsLastSaveOlderThan(ByVal iDays As Integer, ByVal sFile As String) As Boolean
        Return File.GetLastWriteTime(sFile) < Now.AddDays(-iDays)
    End Function

    ''' <summary>
    ''' True where the file is UTF-8 (BOM or valid UTF-8 bytes). With boConvert an ANSI file is
    ''' rewritten as UTF-8 without BOM, and True is returned.
    ''' </summary>
    Public Function CheckAndConvert2Utf8N(ByVal sFile As String, ByVal boConvert As Boolean) As Boolean
        Dim b() As Byte = File.ReadAllBytes(sFile)
        If b.Length >= 3 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF Then Return True
        Try
            Call New UTF8Encoding(False, True).GetString(b)
            Return True
        Catch ex As DecoderFallbackException
        End Try
        If Not boConvert Then Return False
        File.WriteAllText(sFile, Ansi.GetString(b), New UTF8Encoding(False))
        Return True
    End Function

    Public Function FileOpen4Read(ByVal sFile As String, ByVal boUtf8 As Boolean) As StreamReader
        Return New StreamReader(sFile, If(boUtf8, Encoding.UTF8, Ansi))
    End Function

    Public Function FileOpen4Write(ByVal sFile As String, ByVal boUtf8 As Boolean) As StreamWriter
        Return New StreamWriter(sFile, False, If(boUtf8, Encoding.UTF8, Ansi))
    End Function

    Public Function GetLinesOfFile(ByVal sFile As String) As Integer
        Return File.ReadAllLines(sFile).Length
    End Function

    ''' <summary>The number with the current culture's thousands separator.</summary>
    Public Function IntOut(ByVal i As Integer) As String
        Return i.ToString("N0")
    End Function

    ''' <summary>Sorts the columns iFrom to iTo of a two-row array by row iRow, keeping each column together.</summary>
    Public Sub SortString_1Z(ByRef sArr(,) As String, ByVal iFrom As Integer, ByVal iTo As Integer, ByVal iRow As Integer, ByVal boAsc As Boolean)
        For i As Integer = iFrom + 1 To iTo
            Dim j As Integer = i
            Do While j > iFrom AndAlso String.CompareOrdinal(sArr(iRow, j - 1), sArr(iRow, j)) * If(boAsc, 1, -1) > 0
                For r As Integer = 0 To sArr.GetUpperBound(0)
                    Dim s As String = sArr(r, j)
                    sArr(r, j) = sArr(r, j - 1)
                    sArr(r, j - 1) = s
                Next
                j -= 1
            Loop
        Next
    End Sub

    Public Function ConvAL2ST(ByVal aList As ArrayList, ByVal cSep As Char) As String
        Return String.Join(cSep.ToString(), aList.ToArray())
    End Function

    ''' <summary>"1 NAME Max /Muster/" gives "1 NAME" and "Max /Muster/"; boTrim trims the value.</summary>
    Public Sub SplitTagMerkmal(ByRef sTag As String, ByRef sMerkm As String, ByVal sLine As String, ByVal boTrim As Boolean)
        Dim i As Integer = sLine.IndexOf(" "c, sLine.IndexOf(" "c) + 1)
        If i < 0 Then
            sTag = sLine.TrimEnd()
            sMerkm = ""
        Else
            sTag = sLine.Substring(0, i)
            sMerkm = sLine.Substring(i + 1)
        End If
        If boTrim Then sMerkm = sMerkm.Trim()
    End Sub

    ''' <summary>"1 NAME Max" gives "1 NAME".</summary>
    Public Function GetLvlTag(ByVal sLine As String) As String
        Dim sTag As String = "", sMerkm As String = ""
        SplitTagMerkmal(sTag, sMerkm, sLine, False)
        Return sTag
    End Function

    ''' <summary>"1 NAME Max" gives "NAME".</summary>
    Public Function GetTag(ByVal sLine As String) As String
        Dim s() As String = GetLvlTag(sLine).Split(" "c)
        Return If(s.Length > 1, s(1), "")
    End Function

End Class
