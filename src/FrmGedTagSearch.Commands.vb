' Handles the form's command buttons: checking the start folder, opening help, resetting the form,
' saving and loading the settings file, and preparing a search over .ged files. A settings file
' holds one line, built by TransMaskUgtsData from the form's controls and read back through
' TransData. The same string is kept in sMaskOld as a snapshot of the last saved or loaded state.
' A search runs CmdStart_Click, then IsReady4Start, InitSearch, a confirmation dialog,
' PrepFileSearch, GetSubFile and AddFile, and ends in WriteLog2Srch, which fills clbFile and
' enables cmdSrch.
Option Strict Off
Option Explicit On

Imports OFB_Base

Partial Public Class FrmGedTagSearch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks the start folder text and reports the result in the status line, the box colour and
    ''' whether cmdStart is enabled.
    ''' </summary>
    Private Sub CheckStartFolderExists()
        Dim sMs As String

        sMs = ""
        ' An empty box and a missing folder each pick their own message, and both are shown after
        ' the lMs(3) prefix.
        If txtStartFold.Text.Length = 0 Then
            sMs = lMs(10)
        ElseIf Not IO.Directory.Exists(txtStartFold.Text) Then
            sMs = lMs(11)
        End If

        ' An existing folder can still be refused. For example, "C:\Program Files\Data" contains
        ' "\Program Files\", and a path ending in "\Desktop\" or "\Windows\" is caught the same
        ' way, as is the application folder with a closing backslash.
        If sMs.Length > 0 Then
            ' Fehlermeldung
            WriteTss(lMs(3) + sMs)
        ElseIf txtStartFold.Text.IndexOf("\Programme\") > -1 OrElse
            txtStartFold.Text.IndexOf("\Program Files\") > -1 OrElse
            txtStartFold.Text.EndsWith("\Desktop\") OrElse
            txtStartFold.Text.EndsWith("\Windows\") OrElse
            txtStartFold.Text = sAppDir + "\" Then
            sMs = lMs(16)
            WriteTss(sMs)
        End If

        ' Every path that set sMs turns the box pink, including the refused-folder warning above,
        ' so a warning has the same effect as an error.
        Me.txtStartFold.BackColor = IIf(sMs.Length > 0, Color.Pink, System.Drawing.SystemColors.Control)

        ' Start stays available only when no message was produced.
        cmdStart.Enabled = sMs.Length = 0

    End Sub


    Private Sub CmdHilfe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHilfe.Click
        Dim sFiNa, sPfNa, sPfN2 As String

        sFiNa = lMs(51)

        sPfNa = sAppDir + "\" + sFiNa
        sPfN2 = sIniDir + "\" + sFiNa

        ' A help file in the INI folder takes priority over one in the application folder. It opens in
        ' the system's default program through Base, as Mono's Process.Start opens no documents.
        If IO.File.Exists(sPfN2) Then
            Base.EditFile(sPfN2, "", lMs(8), lMs(6))
        ElseIf IO.File.Exists(sPfNa) Then
            Base.EditFile(sPfNa, "", lMs(8), lMs(6))
        Else
            ' When neither file exists, the message shows the INI-folder path, since that location
            ' is checked first.
            WriteTss("!" + sPfN2 + lMs(52))
        End If
    End Sub


    ''' <summary>
    ''' Clears the form through InitFormData, then shows a status message.
    ''' </summary>
    Private Sub CmdNeu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNeu.Click
        InitFormData()
        WriteTss(lMs(2))
    End Sub

    Private Sub CmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click

        ' Zeige Inhalt der INI-Datei
        WriteTss("")
        ' Shows the value of sIniFile as the message text.
        MessageBox.Show(sIniFile, lMs(15), MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub CmdGtsSpeicher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGtsSpeicher.Click
        UgtsSpeicher()
    End Sub


    ''' <summary>
    ''' Asks for a target file and saves the settings there. The dialog starts at the current
    ''' settings file if one is set, otherwise at sBaseDir with no name.
    ''' </summary>
    Private Sub UgtsSpeicher()


        WriteTss("")
        If sUgtsFile.Length > 0 Then
            fileSave.FileName = sUgtsFile
            fileSave.InitialDirectory = IO.Path.GetDirectoryName(sUgtsFile)
        Else
            fileSave.InitialDirectory = sBaseDir
            fileSave.FileName = ""
        End If

        fileSave.Filter = lMs(56)

        ' The Try covers both the dialog and PutUgtsData, so a failure in either shows one error
        ' box built from lMs(6) with the method names filled in.
        Try

            If fileSave.ShowDialog = DialogResult.OK Then

                sUgtsFile = fileSave.FileName
                txtGtsDatei.Text = Base.BuildShortPath(sUgtsFile, txtGtsDatei.Width, txtGtsDatei.Font)
                PutUgtsData()
            Else
                WriteTss(lMs(9))
            End If

        Catch ex As Exception

            MessageBox.Show(Base.InsDat(lMs(6), "UgtsSpeicher", "PutUgtsData", "", "") + ex.Message, lMs(8), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Refresh()

        End Try

    End Sub


    ''' <summary>
    ''' Loads a settings file chosen in a dialog, starting from the current file's folder when one
    ''' is set.
    ''' </summary>
    Private Sub CmdGtsLade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGtsLade.Click
        WriteTss("")
        If sUgtsFile.Length > 0 Then
            ' Check4Save runs only when a file is already loaded, and a True result stops the load
            ' before the dialog opens.
            If Check4Save() Then Exit Sub
            fileLade.FileName = sUgtsFile
            fileLade.InitialDirectory = IO.Path.GetDirectoryName(sUgtsFile)
        Else
            fileLade.InitialDirectory = sBaseDir
            fileLade.FileName = ""
        End If

        fileLade.Filter = lMs(56)

        If fileLade.ShowDialog = DialogResult.OK Then
            sUgtsFile = fileLade.FileName
            txtGtsDatei.Text = Base.BuildShortPath(sUgtsFile, txtGtsDatei.Width, txtGtsDatei.Font)
            GetUgtsData()
        Else
            WriteTss(lMs(9))
        End If

        ' sMaskOld is reset from the form in both branches, so the next change check compares
        ' against what the form now shows.
        sMaskOld = TransMaskUgtsData()

    End Sub

    ''' <summary>
    ''' Reads the settings file named in sUgtsFile into the form.
    ''' </summary>
    Private Sub GetUgtsData()


        ' Originaldatei überprüfen und ggf. erneuern
        Dim boSaveAfterReading As Boolean = Base.IsLastSaveOlderThan(iDaysSave, sUgtsFile)

        ' The age check runs first, before the conversion call, and a True result leads to the
        ' write-back at the end.
        Base.CheckAndConvert2Utf8N(sUgtsFile, True)

        ' The form is cleared first, so fields not set by TransData keep their default values.
        InitFormData()

        oFiR = New IO.StreamReader(sUgtsFile, System.Text.Encoding.UTF8)
        ' Only the first line is read, matching the single line that PutUgtsData writes.
        TransData(oFiR.ReadLine())
        oFiR.Close()

        ' The loaded state becomes the baseline for later change checks.
        sMaskOld = TransMaskUgtsData()

        If boSaveAfterReading Then PutUgtsData()

        Refresh()

        WriteTss(lMs(42)) ' Original-Gedcom-Steuerdatei geladen

    End Sub


    ''' <summary>
    ''' Builds one string from the form with 10 fields separated by "¤": start folder, subfolders,
    ''' file names, subfolder flag, the six first-column combos, the six second-column combos, the
    ''' 24 tag boxes separated by ";", eleven check flags, the radio choice, and nudFunde.
    ''' </summary>
    Private Function TransMaskUgtsData() As String

        ' Only the first tag column has ";" replaced by "," so its text cannot add extra ";"
        ' separators. The radio choice is encoded as 1 for rdbAnz, 2 for rdbZeilNr and 3
        ' otherwise.
        TransMaskUgtsData = txtStartFold.Text & "¤" & txtSubFold.Text & "¤" & txtFiNa.Text & "¤" &
            IIf(chkSubFolder.Checked, "1", "0") & "¤" &
            cmbRec11.Text & cmbRec21.Text & cmbRec31.Text & cmbRec41.Text & cmbRec51.Text & cmbRec61.Text & "¤" &
            cmbRec12.Text & cmbRec22.Text & cmbRec32.Text & cmbRec42.Text & cmbRec52.Text & cmbRec62.Text & "¤" &
            txtTag11.Text.Replace(";", ",") & ";" & txtTag12.Text & ";" & txtTag13.Text & ";" &
            txtTag21.Text.Replace(";", ",") & ";" & txtTag22.Text & ";" & txtTag23.Text & ";" &
            txtTag31.Text.Replace(";", ",") & ";" & txtTag32.Text & ";" & txtTag33.Text & ";" &
            txtTag41.Text.Replace(";", ",") & ";" & txtTag42.Text & ";" & txtTag43.Text & ";" &
            txtTag51.Text.Replace(";", ",") & ";" & txtTag52.Text & ";" & txtTag53.Text & ";" &
            txtTag61.Text.Replace(";", ",") & ";" & txtTag62.Text & ";" & txtTag63.Text & ";" &
            txtTag14.Text & ";" & txtTag24.Text & ";" & txtTag34.Text & ";" &
            txtTag44.Text & ";" & txtTag54.Text & ";" & txtTag64.Text & "¤" &
            IIf(chkHeadChar.Checked, "1", "0") & IIf(chkHeadSour.Checked, "1", "0") & IIf(chkAsso.Checked, "1", "0") &
            IIf(chkGspFiles.Checked, "1", "0") & IIf(chkSpecials.Checked, "1", "0") &
            IIf(chkLinesInFile.Checked, "1", "0") & IIf(chkTagOut.Checked, "1", "0") &
            IIf(chkOutJo1Tag.Checked, "1", "0") & IIf(chkOther.Checked, "1", "0") &
            IIf(chkSuppText.Checked, "1", "0") & IIf(chkBirt.Checked, "1", "0") & "¤" &
            IIf(rdbAnz.Checked, "1", IIf(rdbZeilNr.Checked, "2", "3")) & "¤" &
            nudFunde.Value
    End Function


    ''' <summary>
    ''' Writes the form to sUgtsFile as one line: lMs(5), PgmVers and "¤", followed by the mask
    ''' string.
    ''' </summary>
    Private Sub PutUgtsData()

        sMaskNew = TransMaskUgtsData()
        Try
            ' The file is overwritten (append is False). If it cannot be opened, an error is shown
            ' and nothing is written.
            oFiW = New IO.StreamWriter(sUgtsFile, False, System.Text.Encoding.UTF8)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMs(6), "PutUgtsData", "New Streamwriter", "", "") + vbCrLf + ex.Message + vbCrLf + lMs(7), lMs(8), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        oFiW.WriteLine(lMs(5) + PgmVers + "¤" + TransMaskUgtsData())

        oFiW.Close()

        ' Resetting the snapshot only once the file is written means the change check compares
        ' against the state just written, and a failed save still counts as changed.
        sMaskOld = TransMaskUgtsData()

        WriteTss(lMs(48))

    End Sub

    ''' <summary>
    ''' Builds the exclusion list and the search settings, asks for confirmation, and collects the
    ''' matching files.
    ''' </summary>
    Private Sub CmdStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStart.Click

        ' The list is rebuilt on every start, so unchecked groups from an earlier run do not
        ' linger.
        aExclFiles.Clear()
        boExclFiles = False
        ' With the single-line If, both the AddRange and the flag are set only when the box is
        ' checked.
        If chkGspFiles.Checked Then aExclFiles.AddRange(sGsp) : boExclFiles = True
        If chkSpecials.Checked Then aExclFiles.AddRange(sSpec) : boExclFiles = True
        If chkOther.Checked Then aExclFiles.AddRange(sOthr) : boExclFiles = True

        aExclFiles.Sort()

        ' The scan button stays off until WriteLog2Srch finds at least one file.
        cmdSrch.Enabled = False
        WriteTss("")


        ' The folder and field check comes first. Only then are InitSearch and the confirmation
        ' text built from the parsed subfolders and file names.
        If IsReady4Start() Then
            lblCheck.Text = Base.InsDat(lMs(55), 0, 0, "", "") ' Check-Anzeige: Dateien geprüft X von y
            clbFile.Items.Clear()
            lstResult.Items.Clear()
            InitSearch()

            sTxt = lMs(28) ' In folgenden Verzeichnissen werden alle Dateien
            sTxt += Base.InsDat(lMs(32), txtStartFold.Text, "", "", "") ' "In Directory ""$1"""
            If iSubPath > 0 Then
                sTxt += lMs(29) ' "mit der Maßgabe ""$1"""
                For i = 0 To iSubPath - 1
                    sTxt += vbCrLf + "  " + sSubPath(i)
                Next i
                If chkSubFolder.Checked Then sTxt += lMs(30) '"+ alle darin enthaltenen Unterverzeichnisse"
            ElseIf chkSubFolder.Checked Then
                sTxt += lMs(31)  '"mit allen darin enthaltenen Unterverzeichnissen"
            End If
            sTxt += lMs(33)
            For i = 0 To iFiNa - 1
                sTxt += vbCrLf + "  " + sFiNa(i)
            Next
            If boExclFiles Then sTxt += vbCrLf
            If chkGspFiles.Checked Then sTxt += vbCrLf + chkGspFiles.Text
            If chkSpecials.Checked Then sTxt += vbCrLf + chkSpecials.Text
            If chkOther.Checked Then sTxt += vbCrLf + chkOther.Text
            sTxt += lMs(17)  ' "Diese Dateien werden nach den hier angegebenen Steuerangaben durchsucht"

            ' Any answer but Yes cancels the run before any files are searched or any log is
            ' written.
            If Not MessageBox.Show(sTxt, lMs(18), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                WriteTss(lMs(9))
                Exit Sub
            End If

            ' Prüfreport
            sFiLog = sStartPath + "GedTagSearch.log"

            WriteTss("")  ' Platzhalter


            PrepFileSearch()

            ' An empty result leaves cmdSrch disabled and reports the start folder.
            If a2SrchFile.Count = 0 Then
                WriteTss(Base.InsDat(lMs(1), txtStartFold.Text, "", "", ""))
                Exit Sub
            End If

        Else
            WriteTss(lMs(4))
        End If

    End Sub


    ''' <summary>
    ''' Returns True only for a non-empty path to an existing folder, and colours the box to match.
    ''' </summary>
    Private Function IsFolderThere() As Boolean

        IsFolderThere = (txtStartFold.Text.Length > 0) AndAlso IO.Directory.Exists(txtStartFold.Text)

        If Not IsFolderThere Then
            WriteTss(Base.InsDat(lMs(0), txtStartFold.Text, "", "", "")) '  "Startverzeichnis '$1' nicht vorhanden!"
        End If

        Me.txtStartFold.BackColor = IIf(IsFolderThere, System.Drawing.SystemColors.Control, Color.Pink)

    End Function

    ''' <summary>
    ''' Decides readiness from control background colours. "Control" and "Window" count as valid;
    ''' any other colour, such as pink, counts as invalid.
    ''' </summary>
    Private Function IsReady4Start() As Boolean

        IsReady4Start = IsFolderThere()
        If Not IsReady4Start Then Exit Function

        IsReady4Start = txtStartFold.BackColor.Name = "Control" AndAlso txtFiNa.BackColor.Name = "Window" AndAlso txtFiNa.Text.Length > 0
        ' With the checks above passed, there are two ways to pass: tag 1 is filled and the
        ' record combos are valid, or tag 1 is empty, a header check is set, and all tag fields
        ' are valid.
        IsReady4Start = IsReady4Start AndAlso (txtTag11.BackColor.Name = "Window" AndAlso txtTag11.Text.Length > 0 AndAlso
            cmbRec11.BackColor.Name = "Window" AndAlso cmbRec12.BackColor.Name = "Window" AndAlso
            cmbRec22.BackColor.Name = "Window" AndAlso cmbRec32.BackColor.Name = "Window" AndAlso
            cmbRec42.BackColor.Name = "Window" AndAlso cmbRec52.BackColor.Name = "Window" AndAlso
            cmbRec62.BackColor.Name = "Window" OrElse
            txtTag11.Text.Length = 0 AndAlso (chkHeadChar.Checked OrElse chkHeadSour.Checked) AndAlso
            txtTag12.BackColor.Name = "Window" AndAlso txtTag13.BackColor.Name = "Window" AndAlso txtTag14.BackColor.Name = "Window" AndAlso
            txtTag21.BackColor.Name = "Window" AndAlso txtTag22.BackColor.Name = "Window" AndAlso txtTag23.BackColor.Name = "Window" AndAlso txtTag24.BackColor.Name = "Window" AndAlso
            txtTag31.BackColor.Name = "Window" AndAlso txtTag32.BackColor.Name = "Window" AndAlso txtTag33.BackColor.Name = "Window" AndAlso txtTag34.BackColor.Name = "Window" AndAlso
            txtTag41.BackColor.Name = "Window" AndAlso txtTag42.BackColor.Name = "Window" AndAlso txtTag43.BackColor.Name = "Window" AndAlso txtTag44.BackColor.Name = "Window" AndAlso
            txtTag51.BackColor.Name = "Window" AndAlso txtTag52.BackColor.Name = "Window" AndAlso txtTag53.BackColor.Name = "Window" AndAlso txtTag54.BackColor.Name = "Window" AndAlso
            txtTag61.BackColor.Name = "Window" AndAlso txtTag62.BackColor.Name = "Window" AndAlso txtTag63.BackColor.Name = "Window" AndAlso txtTag64.BackColor.Name = "Window")
    End Function


    ''' <summary>
    ''' Parses the form into sStartPath, sSubPath, iSubPath, sFiNa and iFiNa for PrepFileSearch.
    ''' </summary>
    Private Sub InitSearch()

        sStartPath = txtStartFold.Text
        ' A typed folder may lack the closing "\" that subfolders and the log name are joined to.
        If Not sStartPath.EndsWith("\") Then sStartPath &= "\"
        If txtSubFold.Text.Length = 0 Then
            iSubPath = 0
        Else
            sSubPath = txtSubFold.Text.Split(";"c)
            iSubPath = sSubPath.Length
            For i = 0 To iSubPath - 1
                ' Each subfolder is normalised to one trailing backslash, so "\Sub\" or "Sub" both
                ' become "Sub\" and join cleanly to sStartPath.
                sSubPath(i) = sSubPath(i).Trim("\"c) + "\"
            Next i

        End If

        If txtFiNa.Text.Length = 0 Then
            iFiNa = 0
        Else
            ' Array füllen
            sFiNa = txtFiNa.Text.Split(";"c)
            iFiNa = sFiNa.Length
            For i = 0 To iFiNa - 1
                ' Ensures the .ged extension without doubling it: "Family.ged" stays "Family.ged",
                ' "x" becomes "x.ged", and "*" becomes "*.ged".
                sFiNa(i) = sFiNa(i).Replace(".ged", "") + ".ged"
            Next
        End If


        boFund = False

    End Sub

    ''' <summary>
    ''' Collects the files to search into a2SrchFile, then lists them.
    ''' </summary>
    Private Sub PrepFileSearch()

        Dim s As String

        a2SrchDir.Clear()
        a2SrchFile.Clear()

        ' Such-Verzeichnisse füllen
        If iSubPath = 0 Then
            ' Without subfolders the start folder alone is searched. With subfolders, each one
            ' that does not exist is skipped without a message.
            a2SrchDir.Add(sStartPath)
        Else
            For i = 0 To iSubPath - 1
                s = sStartPath + sSubPath(i)
                If IO.Directory.Exists(s) Then a2SrchDir.Add(s)
            Next i
        End If

        ' Each folder is searched with each name pattern, and a file matched by two patterns is
        ' added once per match.
        For Pfad = 0 To a2SrchDir.Count - 1
            For FiNa = 0 To iFiNa - 1
                GetSubFile(a2SrchDir(Pfad), sFiNa(FiNa))
            Next
        Next

        WriteLog2Srch()
    End Sub

    ''' <summary>
    ''' Adds the files in sDir that match the pattern sFiNa, searching nested folders only when
    ''' chkSubFolder is checked.
    ''' </summary>
    Private Sub GetSubFile(ByVal sDir As String, ByVal sFiNa As String)

        If chkSubFolder.Checked Then
            For Each sFile As String In My.Computer.FileSystem.GetFiles(sDir, FileIO.SearchOption.SearchAllSubDirectories, sFiNa)
                If sFile.Length > 0 Then AddFile(sFile)
            Next
        Else
            For Each sFile As String In My.Computer.FileSystem.GetFiles(sDir, FileIO.SearchOption.SearchTopLevelOnly, sFiNa)
                If sFile.Length > 0 Then AddFile(sFile)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds sFile to a2SrchFile unless its name suffix is in the exclusion list.
    ''' </summary>
    Private Sub AddFile(ByVal sFile As String)
        Dim iPos As Integer
        If boExclFiles Then
            Dim s = IO.Path.GetFileNameWithoutExtension(sFile)
            ' The suffix starts at the last underscore and includes it. For example,
            ' "family_abc.ged" gives "_abc", which is skipped if aExclFiles contains "_abc". A
            ' name without an underscore is always kept.
            iPos = s.LastIndexOf("_")
            If iPos > -1 Then
                s = s.Substring(iPos)
                iPos = aExclFiles.IndexOf(s)
                If iPos > -1 Then Exit Sub
            End If
        End If
        a2SrchFile.Add(sFile)
    End Sub

    ''' <summary>
    ''' Starts a fresh log and fills clbFile with the found files. Nothing happens when the list is
    ''' empty.
    ''' </summary>
    Private Sub WriteLog2Srch()


        lstResult.Items.Clear()
        clbFile.Items.Clear()

        If a2SrchFile.Count > 0 Then

            ' Each run replaces the previous log instead of appending to it.
            If IO.File.Exists(sFiLog) Then IO.File.Delete(sFiLog)
            oFiLog = Base.FileOpen4Write(sFiLog, True)
            oFiLog.WriteLine(lMs(12) + Now() + lMs(13))

            Dim i As Integer
            WriteScrnLog(vbCrLf + lMs(46))
            For i = 0 To a2SrchFile.Count - 1
                ' Entries are numbered from 1 and padded to width 4, for example "   1:
                ' C:\Data\a.ged".
                WriteScrnLog((i + 1).ToString.PadLeft(4) & ": " & a2SrchFile(i))
                clbFile.Items.Add("  " & a2SrchFile(i))

            Next
            ' Shows the total number of files, with 0 checked so far.
            lblCheck.Text = Base.InsDat(lMs(55), a2SrchFile.Count, 0, "", "") ' Check-Anzeige: Dateien geprüft X von y
            WriteScrnLog(vbCrLf + a2SrchFile.Count.ToString + " " + lMs(47))

            oFiLog.Close()
            WriteTss(Base.InsDat(lMs(44), a2SrchFile.Count, "", "", "")) ' $1 Dateien im Vorfeld gefunden.

            ' Switches to the second tab, where the file list is shown.
            tabMain.SelectTab(1)

            cmdSrch.Enabled = True
            cmdSrch.Focus()
            ' When exactly one file is found, it is checked and scanned at once, as cmdSrch does.
            ' Otherwise the user starts it with cmdSrch.
            If a2SrchFile.Count = 1 Then clbFile.SetItemChecked(0, True) : CmdSrch_Click(cmdSrch, EventArgs.Empty)

        End If

    End Sub


End Class
