' Loads and saves the search form's state: startup directories, language, the two settings files
' and the six tag-search rows. The Load handler sets paths, checks the licence result, resets the
' form, then reads the saved data-file path and the exclusion lists. TransData unpacks one
' "¤"-separated settings string into the controls, and InitFormData feeds it a default string, so
' the two call each other only once on empty input. WriteIniFile stores the single path line that
' Load reads back.
Imports System.IO
Imports System.Text
Imports OFB_Base

Partial Public Class FrmGedTagSearch
    Inherits System.Windows.Forms.Form

    Private Sub FrmGedTagSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sErr As String = ""
        Dim lLiz As Integer
        Dim sTxt As String
        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' This drops the file name, with "\" on Windows as with "/" under Mono.
        sAppDir = Path.GetDirectoryName(sAppDir)
        ' The user folder gets a different subfolder depending on whether OFB.exe sits next to the
        ' program.
        sUsrDir &= IIf(System.IO.File.Exists(sAppDir & "\OFB.exe"), "\OFB", "\GedcomSerPro")   ' Ergänzung user-Dir
        Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "g"c)

        sIniFile = sIniDir & sIniFiNa                           ' Change Data File Name to path
        sExclFile = sIniDir & sExclFiNa
        ' German texts are chosen when the first language file name contains "-de.".
        GetLngData(sGedLng(0).IndexOf("-de.") > -1)
        ' Result 0 lets the form open and appends the returned message (or a default text) to the
        ' title; 1 shows an information box and ends the program; any other value shows a stop box
        ' and ends it.
        lLiz = Base.GetLizenz(sErr, xDat, True, New String() {sIniDir, sAppDir})
        Select Case lLiz
            Case 0 : Me.Text &= "  -  " & IIf(sErr = "", lMs(50), sErr)
            Case 1 : MessageBox.Show(lMs(25), lMs(24), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            Case Else : MessageBox.Show(lMs(26) & vbCrLf & lMs(27), lMs(24), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End
        End Select
        Base.GetBaseSetting(sIniDir, sAppDir, sTextTxtEdit, sLogTxtEdit, sBaseDir, 0)
        lblVersion.Text = "Version: " & PgmVers
        sFiLog = ""
        '
        InitFormData()
        clbFile.Items.Clear()
        lstResult.Items.Clear()
        ' The check counters start at 0 and 0.
        lblCheck.Text = Base.InsDat(lMs(55), "0", "0", "", "")
        sUgtsFile = ""
        ' The settings file holds one line, the path of the data file; it is used only if that
        ' file still exists.
        sTxt = Base.Get1LineIniFile(sIniFile, sAppDir & sIniFiNa, True)
        If File.Exists(sTxt) Then
            sUgtsFile = sTxt
            txtGtsDatei.Text = sUgtsFile
            GetUgtsData()
        Else
            WriteTss(lMs(9))
        End If
        TransExclData(Base.Get1LineIniFile(sExclFile, sAppDir & sExclFiNa, False))
        ' Start is allowed only when the start folder box names an existing directory; otherwise
        ' the user is sent to the folder picker.
        If Directory.Exists(txtStartFold.Text) Then
            cmdStart.Enabled = True
        Else
            cmdStart.Enabled = False
        End If
        If cmdStart.Enabled Then
            cmdStart.Focus()
        Else
            WriteTss(lMs(2))
            cmdStartFold.Focus()
        End If
        cmdSrch.Enabled = False
    End Sub

    ''' <summary>
    ''' The text holds three ";"-separated sections, each a ","-separated list, e.g. "a,b;;c" fills
    ''' sGsp with {a,b} and sOthr with {c} and leaves sSpec unchanged.
    ''' </summary>
    Private Sub TransExclData(ByVal sTxt As String)
        Dim sTxtA As String()
        If sTxt.Length > 0 Then
            ' Appending ";;;" ensures indices 0 to 2 exist even when fewer sections were stored.
            sTxtA = (sTxt & ";;;").Split(";"c)       ' Reste abschneiden
            If sTxtA(0).Length > 0 Then sGsp = sTxtA(0).Split(","c)
            If sTxtA(1).Length > 0 Then sSpec = sTxtA(1).Split(","c)
            If sTxtA(2).Length > 0 Then sOthr = sTxtA(2).Split(","c)
            WriteTss(Base.InsDat(lMs(49), sExclFile, "", "", ""))
        End If
    End Sub

    ''' <summary>
    ''' Fields are split on "¤"; the 15 appended separators guarantee indices 0 to 10 exist for
    ''' short or old strings.
    ''' </summary>
    Private Sub TransData(ByVal sTxt As String)
        Dim sTxtA As String()
        Dim sTagA As String()
        If sTxt.Length = 0 Then
            InitFormData()
            Exit Sub
        End If
        sTxtA = (sTxt & "¤¤¤¤¤¤¤¤¤¤¤¤¤¤¤").Split("¤"c)
        ' A version tag below 2.1.0a (compared as text) stores the record flags as "1"/"0" digits;
        ' they are rewritten as letters, e.g. "1010" becomes "I I " and "F F ".
        If "2.1.0a" > sTxtA(0).Substring(sTxtA(0).LastIndexOf(" ") + 1).PadRight(6, " "c) Then     ' neues Kriterium ab Version 2.1.0a
            sTxt = sTxtA(5).PadRight(4, "0"c)
            sTxtA(5) = IIf("1" = sTxt(0), "I", " ") & IIf("1" = sTxt(1), "I", " ") & IIf("1" = sTxt(2), "I", " ") & IIf("1" = sTxt(3), "I", " ")
            sTxt = sTxtA(6).PadRight(4, "0"c)
            sTxtA(6) = IIf("1" = sTxt(0), "F", " ") & IIf("1" = sTxt(1), "F", " ") & IIf("1" = sTxt(2), "F", " ") & IIf("1" = sTxt(3), "F", " ")
        End If
        txtStartFold.Text = sTxtA(1)
        txtSubFold.Text = sTxtA(2)
        txtFiNa.Text = sTxtA(3)
        ' An empty field pads to "1", the subfolder box's default.
        sTxt = sTxtA(4).PadRight(1, "1"c)
        ' Two characters mean the first is the count/line-number display choice and the second the
        ' subfolder flag; one character is only the subfolder flag.
        If sTxt.Length = 2 Then
            rdbAnz.Checked = "1" = sTxt(0)
            rdbZeilNr.Checked = Not rdbAnz.Checked
            chkSubFolder.Checked = "1" = sTxt(1)
        Else
            chkSubFolder.Checked = "1" = sTxt(0)
        End If
        ' Six characters, one per row; missing rows pad to a space, the same value LoeTag uses for
        ' a cleared row.
        sTxt = sTxtA(5).PadRight(6, " "c)
        cmbRec11.Text = sTxt(0)
        cmbRec21.Text = sTxt(1)
        cmbRec31.Text = sTxt(2)
        cmbRec41.Text = sTxt(3)
        cmbRec51.Text = sTxt(4)
        cmbRec61.Text = sTxt(5)
        sTxt = sTxtA(6).PadRight(6, " "c)
        cmbRec12.Text = sTxt(0)
        cmbRec22.Text = sTxt(1)
        cmbRec32.Text = sTxt(2)
        cmbRec42.Text = sTxt(3)
        cmbRec52.Text = sTxt(4)
        cmbRec62.Text = sTxt(5)
        ' 24 tag fields: three per row for rows 1 to 6, then the fourth field of each row; the 23
        ' appended ";" make every index exist.
        sTagA = (sTxtA(7) & ";;;;;;;;;;;;;;;;;;;;;;;").Split(";"c)
        ' Stored lists use "," because ";" separates fields; the first field of each row is shown
        ' with ";" again.
        txtTag11.Text = sTagA(0).Replace(",", ";")
        txtTag12.Text = sTagA(1)
        txtTag13.Text = sTagA(2)
        txtTag21.Text = sTagA(3).Replace(",", ";")
        txtTag22.Text = sTagA(4)
        txtTag23.Text = sTagA(5)
        txtTag31.Text = sTagA(6).Replace(",", ";")
        txtTag32.Text = sTagA(7)
        txtTag33.Text = sTagA(8)
        txtTag41.Text = sTagA(9).Replace(",", ";")
        txtTag42.Text = sTagA(10)
        txtTag43.Text = sTagA(11)
        txtTag51.Text = sTagA(12).Replace(",", ";")
        txtTag52.Text = sTagA(13)
        txtTag53.Text = sTagA(14)
        txtTag61.Text = sTagA(15).Replace(",", ";")
        txtTag62.Text = sTagA(16)
        txtTag63.Text = sTagA(17)
        txtTag14.Text = sTagA(18)
        txtTag24.Text = sTagA(19)
        txtTag34.Text = sTagA(20)
        txtTag44.Text = sTagA(21)
        txtTag54.Text = sTagA(22)
        txtTag64.Text = sTagA(23)

        ' Eleven option flags; missing flags pad with "1", so they default to checked.
        sTxt = sTxtA(8).PadRight(11, "1"c)
        chkHeadChar.Checked = "1" = sTxt(0)
        chkHeadSour.Checked = "1" = sTxt(1)
        chkAsso.Checked = "1" = sTxt(2)
        chkGspFiles.Checked = "1" = sTxt(3)
        chkSpecials.Checked = "1" = sTxt(4)
        chkLinesInFile.Checked = "1" = sTxt(5)
        chkTagOut.Checked = "1" = sTxt(6)
        chkOutJo1Tag.Checked = "1" = sTxt(7)
        chkOther.Checked = "1" = sTxt(8)
        chkSuppText.Checked = "1" = sTxt(9)
        chkBirt.Checked = "1" = sTxt(10)
        ' "2" selects line numbers, "3" no output, anything else, including the empty default, the
        ' count display.
        sTxt = sTxtA(9).PadRight(1, "1"c)
        Select Case sTxt
            Case "2" : rdbZeilNr.Checked = True
            Case "3" : rdbNoOut.Checked = True
            Case Else : rdbAnz.Checked = True
        End Select
        ' An empty field gives 0.
        nudFunde.Value = IIf(sTxtA(10) = "", "0", sTxtA(10))
        '
        CheckStartFolderExists()
    End Sub

#Region "Initfelder"
    ''' <summary>
    ''' Required fields are marked pink. In the default string fields 0 to 3 are empty, so the
    ''' version test converts the "0" record flags to all blanks, all eleven options end up checked
    ''' and the display mode is the count.
    ''' </summary>
    Private Sub InitFormData()
        txtFiNa.BackColor = Color.Pink
        txtStartFold.BackColor = Color.Pink
        txtTag11.BackColor = Color.Pink
        cmbRec11.BackColor = Color.Pink
        TransData("¤¤¤¤1¤0¤0¤¤1¤1¤0")
    End Sub
    ''' <summary>
    ''' Overwrites the settings file with just the data file path; if the file cannot be opened a
    ''' message is shown and nothing is written.
    ''' </summary>
    Private Sub WriteIniFile()
        Dim out As StreamWriter
        Try
            out = New StreamWriter(sIniFile, False, Encoding.Default)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMs(6), "WriteIniFile", "New Streamwriter", "", "") & vbCrLf & ex.Message & vbCrLf & lMs(7), lMs(8), MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End Try
        out.WriteLine(sUgtsFile)
        out.Close()
    End Sub

#End Region

#Region "Löschen Tags"

    ''' <summary>
    ''' Clears all six rows.
    ''' </summary>
    Private Sub CmdLoeTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag.Click
        LoeTag(1)
        LoeTag(2)
        LoeTag(3)
        LoeTag(4)
        LoeTag(5)
        LoeTag(6)
    End Sub

    Private Sub CmdLoeTag1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag1.Click
        LoeTag(1)
    End Sub

    Private Sub CmdLoeTag2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag2.Click
        LoeTag(2)
    End Sub

    Private Sub CmdLoeTag3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag3.Click
        LoeTag(3)
    End Sub

    Private Sub CmdLoeTag4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag4.Click
        LoeTag(4)
    End Sub

    Private Sub CmdLoeTag5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag5.Click
        LoeTag(5)
    End Sub

    Private Sub CmdLoeTag6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeTag6.Click
        LoeTag(6)
    End Sub

    ''' <summary>
    ''' Clears the two record selectors and four tag fields of row idx (1 to 6); other values change
    ''' nothing.
    ''' </summary>
    Private Sub LoeTag(ByVal idx As Integer)            ' löschen Reccord ---------------------------------------------------
        Select Case idx
            Case 1 : cmbRec11.Text = " " : cmbRec12.Text = " " : txtTag11.Text = "" : txtTag12.Text = "" : txtTag13.Text = "" : txtTag14.Text = ""
            Case 2 : cmbRec21.Text = " " : cmbRec22.Text = " " : txtTag21.Text = "" : txtTag22.Text = "" : txtTag23.Text = "" : txtTag24.Text = ""
            Case 3 : cmbRec31.Text = " " : cmbRec32.Text = " " : txtTag31.Text = "" : txtTag32.Text = "" : txtTag33.Text = "" : txtTag34.Text = ""
            Case 4 : cmbRec41.Text = " " : cmbRec42.Text = " " : txtTag41.Text = "" : txtTag42.Text = "" : txtTag43.Text = "" : txtTag44.Text = ""
            Case 5 : cmbRec51.Text = " " : cmbRec52.Text = " " : txtTag51.Text = "" : txtTag52.Text = "" : txtTag53.Text = "" : txtTag54.Text = ""
            Case 6 : cmbRec61.Text = " " : cmbRec62.Text = " " : txtTag61.Text = "" : txtTag62.Text = "" : txtTag63.Text = "" : txtTag64.Text = ""
        End Select
    End Sub

#End Region

End Class
