Imports System.Drawing
Imports System.Text

''' <summary>One test for each job of ../shared/JOBS.md but the search (SearchTests).</summary>
Public Class JobTests

    ''' <summary>
    ''' Points the form at the file and runs its save step, then returns the same path so that a
    ''' caller can nest the call, as the ini line in the restore test does.
    ''' </summary>
    Private Shared Function SaveUgts(frm As TestForm, sFile As String) As String
        frm("sUgtsFile") = sFile
        frm.Run("PutUgtsData")
        Return sFile
    End Function

    ''' <summary>
    ''' For both languages, every message index from 0 to 58 must be non-blank, except 36, 40 and
    ''' 41. Entry 26 must contain "Lizenz" only in the German set, which also proves that the set
    ''' really changed.
    ''' </summary>
    <Fact>
    Sub Messages_EveryTextTheFormReadsStandsInGermanAndEnglish()
        Using frm As New TestForm
            For Each boDe As Boolean In {True, False}
                frm.Run("GetLngData", boDe)
                For Each i As Integer In Enumerable.Range(0, 59).Except({36, 40, 41})
                    Assert.False(String.IsNullOrWhiteSpace(frm.Ms(i)), "lMs(" & i & ")")
                Next
                Assert.Equal(boDe, frm.Ms(26).Contains("Lizenz"))
            Next
        End Using
    End Sub

    <Fact>
    Sub Restore_LoadsLastControlFileAndExclusionLists()
        ' frmOld only produces a saved control file. frm then reads it back through the ini file,
        ' as a fresh start would.
        Using frm As New TestForm, frmOld As New TestForm
            frmOld("txtFiNa").Text = "meier"
            frmOld.Row(1, "I", " ", "1 SEX U")
            ' The ini file's first line holds the control file's path, which Get1LineIniFile
            ' returns.
            File.WriteAllText(frm.Dir & "/GedTagSearch.ini", SaveUgts(frmOld, frm.Dir & "/last.ugts") & vbCrLf)
            ' Only the first line counts, because Get1LineIniFile reads no further, so "_x;_y;_z"
            ' is ignored. ";" splits the line into three lists and "," splits each list, so
            ' "_a1,_a2" becomes sGsp {"_a1","_a2"}, "_s1" becomes sSpec and "_o1,_o2" becomes
            ' sOthr.
            File.WriteAllText(frm.Dir & "/ExclFileGts.txt", "_a1,_a2;_s1;_o1,_o2" & vbCrLf & "_x;_y;_z")
            ' What FrmGedTagSearch_Load does behind the licence check.
            frm("sUgtsFile") = frm("Base").Get1LineIniFile(frm("sIniFile"), frm.Dir & "/app.ini", True)
            frm.Run("GetUgtsData")
            frm.Run("TransExclData", frm("Base").Get1LineIniFile(frm("sExclFile"), frm.Dir & "/app.txt", False))
            Assert.Equal("meier", frm("txtFiNa").Text)
            Assert.Equal("1 SEX U", frm("txtTag11").Text)
            Assert.Equal({"_a1", "_a2"}, frm("sGsp"))
            Assert.Equal({"_s1"}, frm("sSpec"))
            Assert.Equal({"_o1", "_o2"}, frm("sOthr"))
            Assert.Equal(frm.Tss(frm("Base").InsDat(frm.Ms(49), frm("sExclFile"))), frm.Status)
        End Using
    End Sub

    <Fact>
    Sub StartFolder_EmptyMissingForbiddenOrGood()
        Using frm As New TestForm
            Directory.CreateDirectory(frm.Dir & "/Desktop")
            ' Each case pairs a start folder with its expected status: empty gives Ms(3)&Ms(10), a
            ' missing folder gives Ms(3)&Ms(11), and an existing Desktop folder gives Ms(16). All
            ' three must leave the status red, the box pink and Start disabled.
            For Each c In {({"", frm.Ms(3) & frm.Ms(10)}), ({frm.Dir & "\fehlt\", frm.Ms(3) & frm.Ms(11)}), ({frm.Dir & "\Desktop\", frm.Ms(16)})}
                frm("txtStartFold").Text = c(0)
                frm.Run("CheckStartFolderExists")
                Assert.Equal(frm.Tss(c(1)), frm.Status)
                Assert.Equal(Color.Red, frm("tssLabel").ForeColor)
                Assert.Equal(Color.Pink, frm("txtStartFold").BackColor)
                Assert.False(frm("cmdStart").Enabled)
            Next
            ' The ged folder under frm.Dir exists, as the searches elsewhere use it, so the check
            ' passes and the box goes back to the control colour.
            frm("txtStartFold").Text = frm.Dir & "\ged\"
            frm.Run("CheckStartFolderExists")
            Assert.Equal(SystemColors.Control, frm("txtStartFold").BackColor)
            Assert.True(frm("cmdStart").Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' A row starts with a pink record combo and disabled tag boxes. Choosing a record type enables
    ''' the first tag box, pink until it holds a valid tag line. Each valid tag line enables the
    ''' next box.
    ''' </summary>
    <Fact>
    Sub SearchRows_EnableAndMarkBoxes()
        Using frm As New TestForm
            Assert.Equal(Color.Pink, frm("cmbRec11").BackColor)
            Assert.False(frm("txtTag11").Enabled)
            frm("cmbRec11").Text = "I"
            Assert.Equal(SystemColors.Window, frm("cmbRec11").BackColor)
            Assert.True(frm("txtTag11").Enabled)
            Assert.Equal(Color.Pink, frm("txtTag11").BackColor)
            Assert.False(frm("txtTag12").Enabled)
            ' "1 * -" stays pink while "1 BIRT +" passes. At level 2, "2 DATE -" is pink but "2
            ' DATE" passes, so a trailing sign is judged by the tag and its level.
            frm("txtTag11").Text = "1 * -"
            Assert.Equal(Color.Pink, frm("txtTag11").BackColor)
            frm("txtTag11").Text = "1 BIRT +"
            Assert.Equal(SystemColors.Window, frm("txtTag11").BackColor)
            Assert.True(frm("txtTag12").Enabled)
            frm("txtTag12").Text = "2 DATE -"
            Assert.Equal(Color.Pink, frm("txtTag12").BackColor)
            frm("txtTag12").Text = "2 DATE"
            Assert.Equal(SystemColors.Window, frm("txtTag12").BackColor)
            Assert.True(frm("txtTag13").Enabled)
            ' Giving the second combo the same record type as the first marks it pink.
            frm("cmbRec12").Text = "I"
            Assert.Equal(Color.Pink, frm("cmbRec12").BackColor)
            ' Blanking both combos disables the tag boxes again, even though they still hold text.
            frm("cmbRec11").Text = " "
            frm("cmbRec12").Text = " "
            Assert.False(frm("txtTag11").Enabled)
            Assert.False(frm("txtTag12").Enabled)
        End Using
    End Sub

    <Fact>
    Sub Clear_OneRowOrAll()
        Using frm As New TestForm
            frm.Row(1, "I", " ", "1 SEX")
            frm.Row(6, "F", "I", "1 MARR", "2 TYPE")
            ' CmdLoeTag1_Click clears only row 1, so row 6 keeps "2 TYPE". CmdLoeTag_Click then
            ' blanks every row.
            frm.Press("CmdLoeTag1_Click")
            Assert.Equal({" ", " ", ""}, {frm("cmbRec11").Text, frm("cmbRec12").Text, frm("txtTag11").Text})
            Assert.Equal("2 TYPE", frm("txtTag62").Text)
            frm.Press("CmdLoeTag_Click")
            Assert.Equal({" ", " ", "", ""}, {frm("cmbRec61").Text, frm("cmbRec62").Text, frm("txtTag61").Text, frm("txtTag62").Text})
        End Using
    End Sub

    <Fact>
    Sub MoveUp_SwapsFocusedRowWithRowAbove()
        Using frm As New TestForm
            frm.Row(1, "I", " ", "1 SEX")
            frm.Row(2, "F", "I", "1 MARR", "2 TYPE")
            ' The move button acts on the row that last had focus. Focusing row 2 and pressing it
            ' swaps rows 1 and 2 whole, with both record types and all tags.
            frm.Press("TxtTag21_GotFocus")
            frm.Press("CmdSortColUp_Click")
            Assert.Equal({"F", "I", "1 MARR", "2 TYPE"}, {frm("cmbRec11").Text, frm("cmbRec12").Text, frm("txtTag11").Text, frm("txtTag12").Text})
            Assert.Equal({"I", " ", "1 SEX", ""}, {frm("cmbRec21").Text, frm("cmbRec22").Text, frm("txtTag21").Text, frm("txtTag22").Text})
        End Using
    End Sub

    <Fact>
    Sub New_ResetsToDefaults()
        Using frm As New TestForm
            frm("txtFiNa").Text = "meier"
            frm.Row(1, "I", " ", "1 SEX")
            frm("rdbNoOut").Checked = True
            frm("chkAsso").Checked = False
            frm("nudFunde").Value = 5
            ' Each setting changed above must go back to its default. The status must show Ms(2).
            frm.Press("CmdNeu_Click")
            Assert.Equal({"", " ", ""}, {frm("txtFiNa").Text, frm("cmbRec11").Text, frm("txtTag11").Text})
            Assert.True(frm("rdbAnz").Checked)
            Assert.True(frm("chkAsso").Checked)
            Assert.True(frm("chkSubFolder").Checked)
            Assert.Equal(0D, frm("nudFunde").Value)
            Assert.Equal(frm.Tss(frm.Ms(2)), frm.Status)
        End Using
    End Sub

    <Fact>
    Sub Save_WritesOneUtf8Line()
        Using frm As New TestForm
            frm("txtFiNa").Text = "Müller"
            frm.Row(1, "I", " ", "1 SEX U")
            ' The bytes are decoded strictly, so any invalid UTF-8 throws. A BOM is dropped if
            ' present, and one line must remain: Ms(5), the version, "¤" and the mask from
            ' TransMaskUgtsData.
            Dim b() As Byte = File.ReadAllBytes(SaveUgts(frm, frm.Dir & "/a.ugts"))
            Dim sLine As String = New UTF8Encoding(False, True).GetString(b).TrimStart(ChrW(&HFEFF)).TrimEnd(vbCr, vbLf)
            Assert.Equal(frm.Ms(5) & "2.3.2" & "¤" & frm.Run("TransMaskUgtsData"), sLine)
            Assert.Contains("¤Müller¤", sLine)
            Assert.Equal(frm.Tss(frm.Ms(48)), frm.Status)
            ' Saving over a file that another program holds open keeps the settings counted as changed.
            frm("sMaskOld") = ""
            ' FileShare.None holds the control file open, so the save cannot write it. The dialog
            ' records Ms(8), and sMaskOld must stay "" so that the settings still count as
            ' unsaved.
            Using dlg As New Dialogs(DialogResult.OK), oLock As New FileStream(frm("sUgtsFile"), FileMode.Open, FileAccess.Read, FileShare.None)
                frm.Run("UgtsSpeicher")
                Assert.StartsWith(frm.Ms(8) & "|", dlg.Seen.Last())
            End Using
            Assert.Equal("", frm("sMaskOld"))
        End Using
    End Sub

    <Fact>
    Sub Load_ConvertsOldAnsiFileAndSavesItAgain()
        Using frm As New TestForm
            Dim sFile As String = frm.Dir & "/alt.ugts"
            ' An older control file is written in code page 1252, with "ü" as a single byte.
            File.WriteAllText(sFile, "GedTagSearch 2.0.9¤" & frm.Dir & "\ged\¤¤Müller¤1¤1000¤0100¤1 SEX;;;;;;;;;;;;;;;;;;;;;;;¤00000000000¤2¤7",
                              Encoding.GetEncoding(1252))
            ' Dating the file 400 days back lets the check on the write time tell a rewrite from
            ' the original.
            File.SetLastWriteTime(sFile, Now.AddDays(-400))
            frm("sUgtsFile") = sFile
            ' Loading must fill the controls, then rewrite the file as UTF-8 under the current
            ' version header with a new write time, and report Ms(42).
            frm.Run("GetUgtsData")
            Assert.Equal({"I", " ", " ", "F"}, {frm("cmbRec11").Text, frm("cmbRec12").Text, frm("cmbRec21").Text, frm("cmbRec22").Text})
            Assert.Equal({"Müller", "1 SEX"}, {frm("txtFiNa").Text, frm("txtTag11").Text})
            Assert.True(frm("rdbZeilNr").Checked)
            Assert.Equal(7D, frm("nudFunde").Value)
            Assert.StartsWith(frm.Ms(5) & "2.3.2¤", File.ReadAllText(sFile, Encoding.UTF8).TrimStart(ChrW(&HFEFF)))
            Assert.True(File.GetLastWriteTime(sFile) > Now.AddDays(-1))
            Assert.Equal(frm.Tss(frm.Ms(42)), frm.Status)
            ' Changed settings are offered for saving before another file is loaded.
            frm("txtFiNa").Text = "Meier"
            ' Answering No to the save question. Exactly one dialog must appear, with Ms(58), the
            ' file type and Ms(14) in its first part and Ms(57) for "ugts" in its second.
            Using dlg As New Dialogs(DialogResult.No)
                frm.Run("Check4Save")
                Assert.Equal({frm.Ms(58) & " ugts-" & frm.Ms(14) & "|" & frm("Base").InsDat(frm.Ms(57), "ugts")}, dlg.Seen)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Adds three files, each holding "0 HEAD", beside the test.ged the form already finds, then
    ''' lists every file with the pattern "*".
    ''' </summary>
    Private Shared Sub ListFiles(frm As TestForm)
        frm.UseGed("sub/b.ged|0 HEAD", "sub/c_tmp.ged|0 HEAD", "d.txt|0 HEAD")
        frm.Row(1, "I", " ", "1 SEX")
        frm.Search("*")
    End Sub

    <Fact>
    Sub FindFiles_ListsMatchingFilesLessExcluded()
        Using frm As New TestForm
            ListFiles(frm)
            Dim sItems = frm.Items("clbFile").Select(Function(s) Path.GetFileName(s.Replace("\", "/"))).ToArray()
            ' Only test.ged and sub/b.ged are listed; c_tmp.ged and d.txt are left out. The file
            ' tab opens, and the counter shows 2 files with 0 checked.
            Assert.Equal({"test.ged", "b.ged"}, sItems)
            Assert.Equal(1, frm("tabMain").SelectedIndex)
            Assert.Equal(frm("Base").InsDat(frm.Ms(55), 2, 0), frm("lblCheck").Text)
            Assert.Contains(frm.Ms(46), File.ReadAllText(frm.Dir & "/ged/GedTagSearch.log"))
            ' A pattern that matches nothing puts Ms(1) with the start folder in the status.
            frm.Search("nix")
            Assert.Equal(frm.Tss(frm("Base").InsDat(frm.Ms(1), frm("txtStartFold").Text)), frm.Status)
            ' A typed start folder without a closing "\" and a listed subfolder.
            frm("txtStartFold").Text = frm.Dir & "\ged"
            frm("txtSubFold").Text = "sub"
            File.Delete(frm.Dir & "/ged/GedTagSearch.log")
            ' The start folder has no closing "\" and names "sub" as its subfolder, yet pattern
            ' "b" still finds b.ged alone. Deleting the log first shows that the search writes it
            ' anew.
            frm.Search("b")
            Assert.Equal({"b.ged"}, frm.Items("clbFile").Select(Function(s) Path.GetFileName(s.Replace("\", "/"))).ToArray())
            Assert.True(File.Exists(frm.Dir & "/ged/GedTagSearch.log"))
            ' An empty file name fails the check even where a header check could pass it.
            frm("txtTag11").Text = ""
            frm.Search("")
            Assert.Equal(frm.Tss(frm.Ms(4)), frm.Status)
        End Using
    End Sub

    <Fact>
    Sub ChooseFiles_CheckAllAndCounter()
        Using frm As New TestForm
            ListFiles(frm)
            ' CmdCheck_Click toggles every item, so two presses go from 2 of 2 checked back to 0.
            ' Checking item 1 by hand and selecting it raises the count to 1.
            frm.Press("CmdCheck_Click")
            Assert.Equal(frm("Base").InsDat(frm.Ms(55), 2, 2), frm("lblCheck").Text)
            frm.Press("CmdCheck_Click")
            Assert.Equal(frm("Base").InsDat(frm.Ms(55), 2, 0), frm("lblCheck").Text)
            frm("clbFile").SetItemChecked(1, True)
            frm("clbFile").SelectedIndex = 1
            Assert.Equal(frm("Base").InsDat(frm.Ms(55), 2, 1), frm("lblCheck").Text)
        End Using
    End Sub

    ''' <summary>A program on PATH in place of the editor or the system's opener; it notes the file it gets where that file exists.</summary>
    Private Shared Function FakeProgram(sDir As String, sName As String) As String
        ' The script writes its first argument to sDir/opened only when that file exists. A wrong
        ' or unquoted path therefore leaves nothing for Opened to read.
        Directory.CreateDirectory(sDir & "/bin")
        Dim sProg As String = sDir & "/bin/" & sName
        File.WriteAllText(sProg, "#!/bin/sh" & vbLf & "test -f ""$1"" && echo ""$1"" > """ & sDir & "/opened""" & vbLf)
        Process.Start("chmod", "+x """ & sProg & """").WaitForExit()
        ' Putting bin first on PATH makes a bare name such as "xdg-open" resolve to the fake
        ' before any real program.
        Environment.SetEnvironmentVariable("PATH", sDir & "/bin:" & Environment.GetEnvironmentVariable("PATH"))
        Return sProg
    End Function

    Private Shared Function Opened(sDir As String) As String
        ' The program runs in its own process, so Opened polls up to 100 times at 50 ms, about 5
        ' seconds, and returns "" if no path arrives.
        For i As Integer = 1 To 100
            If File.Exists(sDir & "/opened") AndAlso File.ReadAllText(sDir & "/opened").Length > 0 Then Return File.ReadAllText(sDir & "/opened").Trim()
            Threading.Thread.Sleep(50)
        Next
        Return ""
    End Function

    <Fact>
    Sub EditLog_OpensLogInLogEditor()
        Using frm As New TestForm
            frm.Row(1, "I", " ", "1 SEX")
            frm.Search()
            ' The fake editor gets the log's path, and it must be the log in the ged folder that
            ' the search above wrote.
            frm("sLogTxtEdit") = FakeProgram(frm.Dir, "editor")
            frm.Press("CmdEditLog_Click")
            Assert.Equal(frm.Dir & "/ged/GedTagSearch.log", Opened(frm.Dir))
        End Using
    End Sub

    <Fact>
    Sub Help_OpensHelpFileOrSaysItIsMissing()
        Using frm As New TestForm
            ' The fake xdg-open is what EditFile starts on Unix when no editor is set.
            FakeProgram(frm.Dir, "xdg-open")
            frm("sAppDir") = frm.Dir & "/app"
            ' With the help file missing from Dir/app, the status must be red and read " " & Dir &
            ' "\" & Ms(51) & Ms(52).
            frm.Press("CmdHilfe_Click")
            Assert.Equal(" " & frm.Dir & "\" & frm.Ms(51) & frm.Ms(52), frm.Status)
            Assert.Equal(Color.Red, frm("tssLabel").ForeColor)
            ' The test binaries folder, without its trailing "/", is where the help file Ms(51) is
            ' expected to exist, so the opener gets that file's path.
            frm("sAppDir") = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
            frm.Press("CmdHilfe_Click")
            Assert.Equal(frm("sAppDir") & "/" & frm.Ms(51), Opened(frm.Dir))
        End Using
    End Sub

    <Fact>
    Sub Info_ShowsIniFilePath()
        ' The info dialog must name the ini file under frm.Dir, joined with "\".
        Using frm As New TestForm, dlg As New Dialogs(DialogResult.OK)
            frm.Press("CmdInfo_Click")
            Assert.Equal({frm.Ms(15) & "|" & frm.Dir & "\GedTagSearch.ini"}, dlg.Seen)
        End Using
    End Sub

    <Fact>
    Sub Close_AsksToSaveAndWritesIniFile()
        Using frm As New TestForm
            frm("sUgtsFile") = frm.Dir & "/last.ugts"
            ' Setting sMaskOld to the current mask leaves the changed file name as the only
            ' change, so Check4Save asks once. WriteIniFile then writes sUgtsFile as the ini
            ' file's first line, which the restore test reads back.
            frm("sMaskOld") = frm.Run("TransMaskUgtsData")
            frm("txtFiNa").Text = "meier"
            Using dlg As New Dialogs(DialogResult.No)
                frm.Run("Check4Save")
                Assert.Single(dlg.Seen)
            End Using
            frm.Run("WriteIniFile")
            Assert.Equal(frm.Dir & "/last.ugts", File.ReadAllLines(frm.Dir & "/GedTagSearch.ini")(0))
        End Using
    End Sub

    <Fact>
    Sub Examples_InputsStandBesideEachDescription()
        Using frm As New TestForm
            ' Each line of lblTagXmp1 is taken to be equally tall, dLine. Input lines start with
            ' one or two record letters and a level-1 tag.
            Dim sLines() As String = frm("lblTagXmp1").Text.Replace(vbCr, "").Split(ChrW(10))
            Dim dLine As Double = frm("lblTagXmp1").Height / sLines.Length
            Dim iInputs = Enumerable.Range(0, sLines.Length).Where(Function(i) System.Text.RegularExpressions.Regex.IsMatch(sLines(i), "^[IFSL]( [IFSL])? +1 ")).ToArray()
            Dim iTops = Enumerable.Range(21, 9).Select(Function(n) CInt(frm("lblTagXmp" & n).Top - frm("lblTagXmp1").Top)).OrderBy(Function(t) t).ToArray()
            Assert.Equal(iTops.Length, iInputs.Length)
            For k As Integer = 0 To iTops.Length - 1
                Assert.InRange(iTops(k) - iInputs(k) * dLine, -dLine, dLine)
            Next
        End Using
    End Sub

    <Fact>
    Sub Resize_WidensTagBoxesInAlignedColumns()
        Using frm As New TestForm
            ' A first widening settles the layout, then 200 more pixels must widen each of the
            ' four tag columns by 50.
            frm("grpTags").Width += 100
            Dim iW As Integer = frm("txtTag11").Width
            frm("grpTags").Width += 200
            Assert.Equal(iW + 50, frm("txtTag11").Width)
            iW += 50
            For n As Integer = 1 To 6
                For k As Integer = 1 To 4
                    Assert.Equal(iW, frm("txtTag" & n & k).Width)
                    ' Columns start at 88 and step by the box width plus 9. With a width of 100,
                    ' column 3 starts at 88 + 2·109 = 306. The header label T4 lines up with
                    ' column 4.
                    If k > 1 Then Assert.Equal(88 + (k - 1) * (iW + 9), frm("txtTag" & n & k).Left)
                Next
            Next
            Assert.Equal(frm("txtTag14").Left, frm("lblTagT4").Left)
        End Using
    End Sub

    <Fact>
    Sub OutputOptions_EnableTagOutputAndPanel()
        Using frm As New TestForm
            ' Line-number output enables the tag-output option and the output panel; no output
            ' disables both.
            frm("rdbZeilNr").Checked = True
            Assert.True(frm("chkTagOut").Enabled)
            Assert.True(frm("pnlOut").Enabled)
            frm("rdbNoOut").Checked = True
            Assert.False(frm("pnlOut").Enabled)
            Assert.False(frm("chkTagOut").Enabled)
        End Using
    End Sub

End Class
