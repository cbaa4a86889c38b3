' Searches the selected GEDCOM files for records whose level-1, level-2 and level-3 tags and
' values match up to six search rows on the form, and writes the hits and counts to the result
' list and a log file. The search button collects the checked files. PrepTagScan turns each row's
' record types, tag boxes and skip list into the shared arrays sTagType, sTagSrchN and s1TagSkip,
' and TagScan opens the log and runs ReadGedData. ReadGedData buffers each record in sBuff and
' passes it to ScanRec or ScanHead when the next level-0 line starts; ScanRec and CheckLvl2 match
' the buffer against the rows and report hits through PrepAusgabe. Per-file counters in iTagFnd
' and sTagJo are added into the totals iTagFndT, sTagJoSum and sAnzJoSum for the closing summary.
Partial Public Class FrmGedTagSearch
   Inherits System.Windows.Forms.Form

#Region "GEDCOM-File und Tags auswählen"

   ''' <summary>
   ''' Sets every file entry to the opposite of the first entry's state, so one button both checks
   ''' all and unchecks all; with no files it does nothing.
   ''' </summary>
   Private Sub CmdCheck_Click(sender As Object, e As EventArgs) Handles cmdCheck.Click
      '### all/none Files in LB checked
      If a2SrchFile.Count <= 0 Then Exit Sub
      Dim boSw As Boolean = Not clbFile.GetItemChecked(0)
      For i As Integer = 0 To a2SrchFile.Count - 1
         clbFile.SetItemChecked(i, boSw)
      Next
      ' The label gets the total entry count and, as the checked count, either all files or zero,
      ' matching the state just set.
      lblCheck.Text = Base.InsDat(lMs(55), clbFile.Items.Count, IIf(boSw, a2SrchFile.Count, 0), "", "")
   End Sub

   ''' <summary>
   ''' Recounts the checked entries on each selection change and enables the search button, so
   ''' iFileSel follows the list before a search starts.
   ''' </summary>
   Private Sub ClbFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clbFile.SelectedIndexChanged
      '### Items selected in LB
      iFileSel = 0
      For Each v As Object In clbFile.CheckedItems
         iFileSel += 1
      Next
      lblCheck.Text = Base.InsDat(lMs(55), clbFile.Items.Count, iFileSel, "", "")
      cmdSrch.Enabled = True
   End Sub

   ''' <summary>
   ''' Copies the paths of the checked entries from a2SrchFile into aFileSel in list order, which
   ''' sets the order in which files are scanned and reported; with none checked only a status
   ''' message is shown.
   ''' </summary>
   Private Sub CmdSrch_Click(sender As Object, e As EventArgs) Handles cmdSrch.Click
      '### start searching
      Dim iZ As Integer
      aFileSel.Clear()
      For Each iZ In clbFile.CheckedIndices
         aFileSel.Add(a2SrchFile(iZ))
      Next
      iFileSel = aFileSel.Count
      If iFileSel > 0 Then
         ScanFiles()
         tabMain.SelectTab(2)
      Else
         WriteTss(lMs(54))
      End If
   End Sub

   ''' <summary>
   ''' PrepTagScan must run before TagScan, because the scan reads only the prepared row arrays and
   ''' the record-type flags. The closing status text is shown only when the find limit did not stop
   ''' the search.
   ''' </summary>
   Private Sub ScanFiles()
      '### start searching
      PrepTagScan()
      TagScan()
      cmdEditLog.Focus()
      If Not boFund Then WriteTss(lMs(22))
   End Sub

   ''' <summary>
   ''' Clears the search state of rows 0 to iTagZei first, because GetTags2Search appends to
   ''' sTagType, sTagTypeOut, s1TagSkip and sTagKomb and would otherwise keep text from the previous
   ''' search; the join totals restart here too.
   ''' </summary>
   Private Sub PrepTagScan()
      '### precheck Tags
      Dim i, j, k As Integer
      For i = 0 To iTagZei
         For j = 0 To 3
            For k = 0 To 1
               sTagSrchN(i, j, k) = ""
            Next
         Next
         sTagJoSum(i) = ""   '#### initialisieren
         sAnzJoSum(i) = ""   '#### initialisieren
         sTagType(i) = ""
         sTagTypeOut(i) = ""
         bo1TagJo(i) = False
         s1TagSkip(i) = ""   'Skip-String: Tag-Level-Tag-Name zum Überlesen bei 1 TAG
         sTagJo(i) = ""
         sTagKomb(i) = ""
      Next
      boTagJoOut = chkOutJo1Tag.Checked
      ' The four record flags are reset so that only record types named in a valid row get
      ' scanned.
      boInd = False
      boFam = False
      boSou = False
      boLoc = False
      ' Each call reads one of the six form rows into the same index of the shared arrays; a
      ' disabled tag box counts as empty for that row.
      GetTags2Search(0, cmbRec11.Text, cmbRec12.Text, txtTag11.Text, txtTag12.Text, txtTag13.Text, txtTag14.Text, txtTag12.Enabled, txtTag13.Enabled, txtTag14.Enabled)
      GetTags2Search(1, cmbRec21.Text, cmbRec22.Text, txtTag21.Text, txtTag22.Text, txtTag23.Text, txtTag24.Text, txtTag22.Enabled, txtTag23.Enabled, txtTag24.Enabled)
      GetTags2Search(2, cmbRec31.Text, cmbRec32.Text, txtTag31.Text, txtTag32.Text, txtTag33.Text, txtTag34.Text, txtTag32.Enabled, txtTag33.Enabled, txtTag34.Enabled)
      GetTags2Search(3, cmbRec41.Text, cmbRec42.Text, txtTag41.Text, txtTag42.Text, txtTag43.Text, txtTag44.Text, txtTag42.Enabled, txtTag43.Enabled, txtTag44.Enabled)
      GetTags2Search(4, cmbRec51.Text, cmbRec52.Text, txtTag51.Text, txtTag52.Text, txtTag53.Text, txtTag54.Text, txtTag52.Enabled, txtTag53.Enabled, txtTag54.Enabled)
      GetTags2Search(5, cmbRec61.Text, cmbRec62.Text, txtTag61.Text, txtTag62.Text, txtTag63.Text, txtTag64.Text, txtTag62.Enabled, txtTag63.Enabled, txtTag64.Enabled)
   End Sub

   Private Sub GetTags2Search(idx As Integer, sRec1 As String, sRec2 As String, sTag1 As String, sTag2 As String, sTag3 As String, sTag4 As String,
                              boEn2 As Boolean, boEn3 As Boolean, boEn4 As Boolean)
      '### Suchzeile idx aus Satzarten und Tag-Boxen übernehmen
      Dim sTags() As String = {sTag1, sTag2, sTag3, sTag4}
      Dim boEn() As Boolean = {True, boEn2, boEn3, boEn4}
      Dim sSkip() As String = sTag1.Split(";"c)
      Dim sTag As String = ""
      Dim sMerkm As String = ""
      ' A row counts only with a record letter of sRecCode and text in its first box.
      For Each c As Char In sRec1 & sRec2
         ' Letters are deduplicated, so choosing "I" in both combos gives sTagType "I" once and
         ' the row is not scanned twice per record.
         If sRecCode.IndexOf(c) > -1 AndAlso sTagType(idx).IndexOf(c) = -1 Then sTagType(idx) &= c
      Next
      If sTagType(idx) = "" OrElse sSkip(0).Trim() = "" Then
         sTagType(idx) = ""
         Exit Sub
      End If
      ' Each type letter turns on scanning of that record type in ReadGedData and adds its GEDCOM
      ' label; "IF" gives "+INDI+FAM", which the Substring(1) below turns into "INDI+FAM".
      For Each c As Char In sTagType(idx)
         Select Case c
            Case "I"c : boInd = True : sTagTypeOut(idx) &= "+INDI"
            Case "F"c : boFam = True : sTagTypeOut(idx) &= "+FAM"
            Case "S"c : boSou = True : sTagTypeOut(idx) &= "+SOUR"
            Case "L"c : boLoc = True : sTagTypeOut(idx) &= "+_LOC"
         End Select
      Next
      sTagTypeOut(idx) = sTagTypeOut(idx).Substring(1)
      ' Level-1 tags after a ";" in box 1 are skipped: "1 *;1 CHAN;1 _UID" gives ";1 CHAN;1 _UID;".
      sTags(0) = sSkip(0)
      For k As Integer = 1 To sSkip.Length - 1
         s1TagSkip(idx) &= ";" & sSkip(k).Trim()
      Next
      ' The closing ";" lets ScanRec look up ";1 CHAN;" without a partial match on a longer tag
      ' name.
      If sSkip.Length > 1 Then s1TagSkip(idx) &= ";"
      ' Each box gives "level TAG" and its criterion: "" any text, "%" none, "-" missing, "+" repeated,
      ' else a Like pattern. Boxes 2 to 4 count only while enabled and filled.
      For k As Integer = 0 To 3
         ' The first empty or disabled box ends the row, so a filled box 4 after an empty box 3 is
         ' ignored.
         If Not boEn(k) OrElse sTags(k).Trim() = "" Then Exit For
         Base.SplitTagMerkmal(sTag, sMerkm, sTags(k).Trim(), True)
         sTagSrchN(idx, k, 0) = sTag
         sTagSrchN(idx, k, 1) = sMerkm
         ' The summary text uses the whole first box, skip list included, followed by each further
         ' box after a comma.
         sTagKomb(idx) &= IIf(k = 0, sTag1.Trim(), ", " & sTags(k).Trim())
      Next
      ' bo1TagJo marks a row whose first tag is the wildcard "1 *", which matches any level-1 tag.
      bo1TagJo(idx) = sTagSrchN(idx, 0, 0) = "1 *"
   End Sub

   ''' <summary>
   ''' Only text stored into sAus for output passes through here; the matching in ScanRec and
   ''' CheckLvl2 always uses the full buffered line.
   ''' </summary>
   Private Function GetTagAttr(sDat As String) As String
      If chkSuppText.Checked Then sDat = Base.GetLvlTag(sDat)
      Return sDat
   End Function

   ''' <summary>
   ''' Deletes the previous log so that each search starts a fresh file, and clears the result list
   ''' and the no-hit list before ReadGedData writes to them; the log is closed after reading, also
   ''' when the find limit stops the scan.
   ''' </summary>
   Private Sub TagScan()
      '### GEDCOM-File(s) scannen
      If IO.File.Exists(sFiLog) Then IO.File.Delete(sFiLog)
      oFiLog = Base.FileOpen4Write(sFiLog, True)
      lstResult.Items.Clear()
      aFileNoFnd.Clear()
      ReadGedData()
      oFiLog.Close()
   End Sub

#End Region

#Region "Dateneinlese und Suche"

   ''' <summary>
   ''' A record is complete only when the next level-0 line arrives, so the Select Case on cRtyp
   ''' always handles the previous record, and FindRtyp then sets the type of the record that is
   ''' just starting.
   ''' </summary>
   Private Sub ReadGedData()
      '### GEDCOM-Datei(en) einlesen und nach letztem Satz eines Records scannen
      '### get tags and search the data - reading before and aboute the tag-level "1" statement
      Dim i As Integer   'Hilfsvariable
      Dim j As Integer
      Dim iCntFileFnd As Integer
      Dim iCntCDTS As Integer = 0   'Gesamt-Zähl-Werte
      Dim iCntFDTS As Integer = 0
      Dim iCntSDTS As Integer = 0
      Dim iCntLDTS As Integer = 0
      Dim iCntDTS As Integer   'file
      Dim iCntDFS As Integer   'file
      Dim iCntDTSS As Integer   'file
      Dim iCntDLS As Integer   'file
      Dim iRet As Integer   'contains return value from CheckData
      Dim s1 As String      'Satz-Anfang
      Dim sFiNam0 As String

      Dim aFEmpty As New ArrayList
      Dim aFNoGed As New ArrayList

      ' sBuff starts with 31 slots and grows in steps of 30 for long records.
      iMaxBuf = 30
      ReDim sBuff(iMaxBuf)
      aFEmpty.Clear()
      aFNoGed.Clear()
      prbMain.Visible = True
      For i = 0 To iTagZei
         iTagFndT(i) = 0
      Next
      boTagOut = chkTagOut.Enabled AndAlso chkTagOut.Checked
      WriteScrnLog(Now & lMs(23) & lMs(13))
      If Not rdbNoOut.Checked Then WriteScrnLog(lMs(35))
      ' The per-file counters and the joined-tag strings are reset for each file, while the INDI,
      ' FAM, SOUR and _LOC totals declared above run over all files.
      For iFi As Integer = 0 To iFileSel - 1
         For i = 0 To iTagZei
            iTagFnd(i) = 0
            sTagJo(i) = ""
         Next
         aFnd.Clear()
         sHead = ""
         iRet = 0
         iCntDTS = 0
         iCntDFS = 0
         iCntDTSS = 0
         iCntDLS = 0
         sGedFile = aFileSel(iFi)
         ' The line count sets the progress bar range; the bar is updated every 100 lines and
         ' clamped to its maximum, and DoEvents keeps the form responsive.
         iCntGedMax = Base.GetLinesOfFile(sGedFile)
         prbMain.Maximum = iCntGedMax
         prbMain.Value = 0
         WriteTss(Base.InsDat(lMs(21), iFi + 1, iFileSel, sGedFile, ""))   'Dateiauswertung wird gestartet
         boUtf8 = Base.CheckAndConvert2Utf8N(sGedFile, False)
         oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
         s1 = oFiR.ReadLine()
         iCntGed = 1
         ' iRet records why a file gave no hits: 19 for an empty file and 20 when the first line
         ' is not "0 HEAD". Both cases skip the read loop and are listed separately at the end.
         If s1 Is Nothing Then   'file is empty
            iRet = 19
         ElseIf Not s1.StartsWith("0 HEAD") Then   'no HEAD record
            iRet = 20
         Else
            cRtyp = "H"c
            sFrst = s1
            sBuff(0) = sFrst    'erstes Datenfeld merken = HEAD
            iBuff = 1
            s1 = oFiR.ReadLine()
            Do Until s1 Is Nothing
               iCntGed += 1
               If iCntGed Mod 100 = 0 Then
                  prbMain.Value = Math.Min(iCntGed, prbMain.Maximum)
                  Application.DoEvents()
               End If
               If s1.Length = 0 Then GoTo SuchNext1
               ' A line must be a one-digit level, a space, then "@", "_" or an uppercase letter;
               ' anything else, such as a blank line or one with a two-digit level, is skipped and
               ' never reaches the buffer.
               If Not s1 Like "# [@_A-Z]*" Then GoTo SuchNext1
               If s1.StartsWith("0") Then
                  sFrst = s1     'neuer Record beginnt
                  ' The xref comes from the buffered level-0 line: for "0 @I1@ INDI", "@ " is
                  ' found at 5 and Substring(2, 4) gives "@I1@"; without "@ " from position 2
                  ' onward, xRef stays empty.
                  i = sBuff(0).IndexOf("@ ")
                  If 2 > i Then
                     xRef = ""
                  Else
                     xRef = sBuff(0).Substring(2, i - 1)
                  End If
                  Select Case cRtyp
                     ' When the previous record's type is "T", the next level-0 line jumps to the
                     ' end of this file without scanning any further.
                     Case "T"c    'at the end of the file
                        GoTo SucheZuende
                     Case "I"c   'individual
                        If boInd Then ScanRec("I"c)
                        ' Records are counted whether or not their type is searched; the counts
                        ' feed the optional record totals in the output.
                        iCntCDTS += 1
                        iCntDTS += 1
                     Case "F"c   'family
                        If boFam Then ScanRec("F"c)
                        iCntFDTS += 1
                        iCntDFS += 1
                     Case "S"c   'source
                        If boSou Then ScanRec("S"c)
                        iCntSDTS += 1
                        iCntDTSS += 1
                     Case "L"c   'location
                        If boLoc Then ScanRec("L"c)
                        iCntLDTS += 1
                        iCntDLS += 1
                     Case "H"c     'Head
                        If chkHeadChar.Checked OrElse chkHeadSour.Checked Then ScanHead()
                     Case "X"c    'irgendein anderer Record
                  End Select
                  cRtyp = FindRtyp()
               Else 'rest of the record
                  If iBuff >= iMaxBuf Then
                     iMaxBuf += 30
                     ReDim Preserve sBuff(iMaxBuf)
                  End If
                  ' With chkAsso checked, " _ASSO" is stored as " ASSO", so search rows written
                  ' with ASSO also match files that use the underscore form.
                  If chkAsso.Checked AndAlso -1 < s1.IndexOf(" _ASSO") Then s1 = s1.Replace(" _ASSO", " ASSO")
                  sBuff(iBuff) = s1
                  iBuff += 1
               End If
SuchNext1:
               s1 = oFiR.ReadLine()
               ' The limit applies to the finds of the current file, since iTagFnd is reset per
               ' file. Going over a nonzero limit skips the rest of this file, its per-file output
               ' and all remaining files.
               If 0 < nudFunde.Value AndAlso iTagFnd.Sum() > nudFunde.Value Then
                  boFund = True     '### Abbruch
                  oFiR.Close()
                  GoTo SucheAbbruch
               End If
            Loop
         End If
SucheZuende:
         oFiR.Close()
         iCntFileFnd = iTagFnd.Sum()
         ' A file with no hits is listed once, under the reason held in iRet.
         If iCntFileFnd = 0 Then
            Select Case iRet
               Case 0
                  aFileNoFnd.Add(sGedFile)
               Case 19
                  aFEmpty.Add(sGedFile)
               Case 20
                  aFNoGed.Add(sGedFile)
            End Select
         End If
         ' In collect-only mode, the finds are added to the totals without any per-file lines.
         If rdbNoOut.Checked Then   '#### nur sammeln
            For i = 0 To iTagZei
               iTagFndT(i) += iTagFnd(i)
            Next
         ElseIf iCntFileFnd > 0 Then
            sFiNam0 = sGedFile
            ' Paths longer than 80 characters keep their first 35 and last 43 characters around
            ' "..", which gives exactly 80.
            If 80 < sFiNam0.Length Then sFiNam0 = sFiNam0.Substring(0, 35) & ".." & sFiNam0.Substring(sFiNam0.Length - 43)
            WriteScrnLog("")
            WriteScrnLog(Base.InsDat(lMs(45), sFiNam0, "", "", "") & sHead &
               IIf(chkLinesInFile.Checked, ", INDI: " & Base.IntOut(iCntDTS) & ", FAM: " & Base.IntOut(iCntDFS) & IIf(0 < iCntSDTS, ", SOUR: " & Base.IntOut(iCntDTSS), "") & IIf(0 < iCntLDTS, ", _LOC: " & Base.IntOut(iCntDLS), ""), ""))  'Datei wird ausgewertet / Datei: ####
            If rdbZeilNr.Checked Then   'Zeilennummern mit ausgeben
               ' The first 1000 found lines (index 0 to 999) go to the screen log; at index 1000 a
               ' notice is put in the list, and from then on lines are written only through
               ' oFiLog.
               For i = 0 To aFnd.Count - 1
                  Select Case i
                     Case Is > 1000
                        oFiLog.WriteLine(aFnd(i))
                     Case 1000
                        lstResult.Items.Add("")
                        lstResult.Items.Add(lMs(38))
                        lstResult.Items.Add("")
                        oFiLog.WriteLine(aFnd(i))
                     Case Else
                        WriteScrnLog(CStr(aFnd(i)))
                  End Select
               Next
            End If
            ' Only rows with a type label and at least one hit in this file are printed, and their
            ' counts are added to the totals here; Tag1JoOut also merges this file's joined tags
            ' into the running sums.
            For i = 0 To iTagZei
               If 0 < sTagTypeOut(i).Length AndAlso 0 < iTagFnd(i) Then
                  WriteScrnLog(Base.IntOut(iTagFnd(i)).PadLeft(7) & " x  " & sTagTypeOut(i) & ": " & sTagKomb(i))
                  iTagFndT(i) += iTagFnd(i)
                  If 0 < sTagJo(i).Length Then Tag1JoOut(i)   '### 1 TAG JOIN andrucken
               End If
            Next
         End If
      Next
' Reached after the last file, or directly from the find limit. The number of files with hits is
' the selected count minus the files listed as no hit, empty or not GEDCOM.
SucheAbbruch:
      lstResult.Items.Add("")
      WriteScrnLog(Base.InsDat(lMs(34), iFileSel - aFileNoFnd.Count - aFEmpty.Count - aFNoGed.Count, iFileSel, "", "")) 'xxx von yyy Datei(en) haben Suchsätze
      For i = 0 To iTagZei
         If 0 < sTagTypeOut(i).Length Then
            WriteScrnLog(Base.IntOut(iTagFndT(i)).PadLeft(8) & " x  " & sTagTypeOut(i) & ": " & sTagKomb(i))
            If 0 < sTagJoSum(i).Length Then
               ' sTagJoSum and sAnzJoSum are parallel "¤"-separated lists of tags and counts;
               ' pairing them in a two-row array lets the sort by tag keep each count with its
               ' tag.
               Dim as0N() As String = sTagJoSum(i).Split("¤"c)            'Tag
               Dim iL As Integer = as0N.Length
               Dim as0NN(1, iL - 1) As String '0 = Tag, 1 = Anz
               Dim as0Na() As String = sAnzJoSum(i).Split("¤"c)           'Anz
               For j = 0 To iL - 1
                  as0NN(0, j) = as0N(j)
                  as0NN(1, j) = as0Na(j)
               Next
               Base.SortString_1Z(as0NN, 0, iL - 1, 0, True)           'Tags sortieren
               Dim iZ As Integer = 0   'Zähler Elemente/Zeile
               Dim sZ As String = "" 'Ausgabezeile
               ' Prints five tag-count pairs per line; a partly filled last line is written after
               ' the loop.
               For j = 0 To iL - 1
                  If iZ = 5 Then
                     WriteScrnLog(sZ)
                     iZ = 0
                     sZ = ""
                  End If
                  sZ &= Base.IntOut(CInt(as0NN(1, j))).PadLeft(8) & " x " & as0NN(0, j).PadRight(Math.Max(4, as0NN(0, j).Length))  'Tag und Anz
                  iZ += 1
               Next
               If iZ > 0 Then WriteScrnLog(sZ)
            End If
         End If
      Next
      If chkLinesInFile.Checked Then WriteScrnLog(Base.InsDat(lMs(37), Base.IntOut(iCntCDTS), Base.IntOut(iCntFDTS), "", "") & IIf(0 < iCntSDTS, ", SOUR: " & Base.IntOut(iCntSDTS), "") & IIf(0 < iCntLDTS, ", _LOC: " & Base.IntOut(iCntLDTS), "")) 'xxx Datensätze aus yyy Individuen
      If boFund Then
         WriteScrnLog("")
         WriteScrnLog("###")
         WriteScrnLog(Base.InsDat(lMs(39), nudFunde.Text, "", "", "")) 'Suche abgebrochen; die maximale Funde
         WriteScrnLog("")
         WriteTss(Base.InsDat(lMs(39), nudFunde.Text, "", "", ""))
      End If
      ' Each of the three file lists is written only when it is not empty.
      If aFileNoFnd.Count > 0 Then    '#### Anzahl Funde je Datei ausgeben
         WriteScrnLog("")
         WriteScrnLog("###")
         WriteScrnLog(Base.InsDat(lMs(53), aFileNoFnd.Count, "", "", ""))       'Die folgenden Dateien enthielten keine gesuchten Daten
         For i = 0 To aFileNoFnd.Count - 1
            WriteScrnLog("   " & aFileNoFnd(i).ToString)
         Next
      End If
      If aFEmpty.Count > 0 Then    '#### Anzahl Funde je Datei ausgeben
         WriteScrnLog("")
         WriteScrnLog("###")
         WriteScrnLog(Base.InsDat(lMs(19), aFEmpty.Count, "", "", ""))       'Die folgenden Dateien waren komplett leer => keine Ausgabe
         For i = 0 To aFEmpty.Count - 1
            WriteScrnLog("   " & aFEmpty(i).ToString)
         Next
      End If
      If aFNoGed.Count > 0 Then    '#### Anzahl Funde je Datei ausgeben
         WriteScrnLog("")
         WriteScrnLog("###")
         WriteScrnLog(Base.InsDat(lMs(20), aFNoGed.Count, "", "", ""))         'Die folgenden Dateien waren keine GEDCOM-Dateien => keine Ausgabe
         For i = 0 To aFNoGed.Count - 1
            WriteScrnLog("   " & aFNoGed(i).ToString)
         Next
      End If
      WriteScrnLog(Now & lMs(22))  'Datei-Auswertung beendet
      prbMain.Visible = False
   End Sub

   ''' <summary>
   ''' Builds a frequency table of one row's joined values for the current file, prints it, and
   ''' merges it into the row's running totals.
   ''' </summary>
   Private Sub Tag1JoOut(idx As Integer)
      '### collect and create output
      Dim as0 As String() = sTagJo(idx).Substring(1).Split("¤"c)   'der erste Char ist die JoL_Anzahl
      Dim aSort As New ArrayList
      Dim aVal As New ArrayList  'the relevant values
      Dim aAnz As New ArrayList  'the number ALL DIFFERENT values
      Dim i, j As Integer
      Dim iPos As Integer
      Dim aT As New ArrayList
      Dim aA As New ArrayList

      aT.Clear()
      aA.Clear()
      If 0 < sTagJoSum(idx).Length Then
         aT.AddRange(sTagJoSum(idx).Split("¤"c))
         aA.AddRange(sAnzJoSum(idx).Split("¤"c))
      End If
      ' Sorting groups equal values so that one pass can count runs: BIRT, DEAT, BIRT sorts to
      ' BIRT, BIRT, DEAT and gives the values BIRT and DEAT with the counts 2 and 1.
      aSort.AddRange(as0)
      aSort.Sort()
      aVal.Clear()
      aAnz.Clear()
      aVal.Add(aSort(0))   'erster
      aAnz.Add(1)   '1. Anzahl
      j = 0   'neue Attribute-Position
      For i = 1 To aSort.Count - 1
         If aVal(j) = aSort(i) Then
            aAnz(j) = 1 + aAnz(j)
         Else
            aVal.Add(aSort(i))
            aAnz.Add(1)
            j += 1
         End If
      Next
      Dim iZ As Integer = 0   'Zähler Elemente
      Dim sZeile As String = ""
      ' j is the last index in aVal, so the loop covers each distinct value once.
      For i = 0 To j
         If iZ = 5 Then   'wrap in line
            WriteScrnLog(sZeile)
            iZ = 0
            sZeile = ""
         End If
         sZeile &= Base.IntOut(CInt(aAnz(i))).PadLeft(7) & " x " & aVal(i).ToString.PadRight(Math.Max(4, aVal(i).ToString.Length))
         iZ += 1
         '#### sum up
         iPos = aT.IndexOf(aVal(i))   'find value in values ALL DIFFERENT
         If iPos >= 0 Then
            aA(iPos) += aAnz(i)   'found => count
         Else
            aT.Add(aVal(i))
            aA.Add(aAnz(i))
         End If
      Next
      If iZ > 0 Then WriteScrnLog(sZeile)   'Ausgabe anhängige Zeile
      sTagJoSum(idx) = Base.ConvAL2ST(aT, "¤"c)
      sAnzJoSum(idx) = Base.ConvAL2ST(aA, "¤"c)
   End Sub

   ''' <summary>
   ''' Collects SOUR, CHAR and GEDC.VERS from the buffered HEAD record into sHead for the per-file
   ''' header. A later match of the same kind overwrites an earlier one, and sHead always lists
   ''' SOUR, then CHAR, then the version.
   ''' </summary>
   Private Sub ScanHead()
      Dim sOut() As String = {"", "", ""}
      Dim i As Integer
      For i = 1 To iBuff - 1
         If chkHeadSour.Checked AndAlso sBuff(i).StartsWith("1 SOUR") Then sOut(0) = ", SOUR:" & sBuff(i).Substring(6)
         If chkHeadChar.Checked AndAlso sBuff(i).StartsWith("1 CHAR") Then sOut(1) = ", CHAR:" & sBuff(i).Substring(6) 'charset
         ' The version is read from the line right after "1 GEDC", and only when that line starts
         ' with "2 VERS".
         If (chkHeadSour.Checked OrElse chkHeadChar.Checked) AndAlso sBuff(i).StartsWith("1 GEDC") AndAlso sBuff(i + 1).StartsWith("2 VERS") Then sOut(2) = ", GEDC.VERS:" & sBuff(i + 1).Substring(6)
      Next
      For i = 0 To 2
         If Not sOut(i) = "" Then sHead &= sOut(i)
      Next
      ' The leading comma is replaced, so ", CHAR: UTF-8" becomes "  -> CHAR: UTF-8".
      If 0 < sHead.Length Then sHead = "  ->" & sHead.Substring(1)
   End Sub

   ''' <summary>
   ''' Matches the buffered record against each row whose types include cRec, looking only at
   ''' level-1 lines. The first criterion picks the path: "-" for a missing tag, "+" for a repeated
   ''' tag, otherwise a tag match with optional value and level-2 checks.
   ''' </summary>
   Private Sub ScanRec(cRec As Char)
      'ein ganzer Satz aus Record try to find the tags read in text => result
      Dim i, j As Integer
      Dim sTag As String = ""  'get from ReadSatz
      Dim sMerkm As String = ""
      Dim boSw As Boolean  'swither to show line

      sBirt = ""
      ' A birth date is fetched only for INDI records and only when chkBirt is checked.
      If chkBirt.Checked AndAlso cRec = "I" Then   'for output only
         sBirt = GetDate()
      End If
      For i = 0 To iTagZei
         If sTagType(i).IndexOf(cRec) > -1 Then
            'find tag-level ==1 tag-name / delemiter to next tag-level 1
            For j = 1 To iBuff - 1
               If sBuff(j).StartsWith("1 ") Then 'Name ist ok => check Merkmal
                  Base.SplitTagMerkmal(sTag, sMerkm, sBuff(j), True)
                  boSw = False
                  If sTagSrchN(i, 0, 1) = "-" Then '!!! SKIP Subcriteria if "notfound"
                     iBfnd = 0
                     sAus(0) = ""
                     sAus(1) = ""
                     sAus(2) = ""
                     sAus(3) = ""
                     ' CheckMissTag and CheckMultiTag read from the line after j, so j steps back one
                     ' line for them to see this first level-1 line too.
                     j -= 1
                     CheckMissTag(i, sTagSrchN(i, 0, 0), j)
                     ' An iBfnd of -1 after CheckMissTag ends this row's search in the record; any
                     ' other value continues the line loop from j.
                     If iBfnd <> -1 Then Continue For
                     Exit For
                  ElseIf sTagSrchN(i, 0, 1) = "+" Then
                     iBfnd = 0
                     sAus(0) = sTagSrchN(i, 0, 0)
                     sAus(1) = ""
                     sAus(2) = ""
                     sAus(3) = ""
                     j -= 1
                     CheckMultiTag(i, sTagSrchN(i, 0, 0), j)
                  ElseIf s1TagSkip(i) = "" OrElse s1TagSkip(i).IndexOf(";" & sTag & ";") <= -1 Then   ''' not in SKIP-list
                     ' "1 *" matches every level-1 tag that is not in the skip list.
                     If sTag = sTagSrchN(i, 0, 0) OrElse sTagSrchN(i, 0, 0) = "1 *" Then
                        ' A "+" criterion in box 2 hands the level-2 repeat check, starting from
                        ' this line, to CheckMultiTag2.
                        If sTagSrchN(i, 1, 1) = "+" Then '!!! Suchmustbestanden Multi BIRT LvL2
                           iBfnd = 0
                           sAus(0) = sTagSrchN(i, 0, 0)
                           sAus(1) = sTagSrchN(i, 1, 0)
                           sAus(2) = ""
                           sAus(3) = ""
                           CheckMultiTag2(i, sTagSrchN(i, 1, 0), j)
                        Else
                           sAus(0) = GetTagAttr(sBuff(j).TrimEnd())
                           sAus(1) = ""
                           sAus(2) = ""
                           sAus(3) = ""
                           ' With the criterion "%", an empty value becomes "%" and matches; a
                           ' non-empty value must then pass Like "%", which only the literal text
                           ' "%" does, so "%" selects empty values.
                           If sTagSrchN(i, 0, 1) = "%" AndAlso sMerkm = "" Then sMerkm = "%"
                           '### hier erst einmal nur leere Attributwerte finden
                           If 0 < sTagSrchN(i, 0, 1).Length Then   'Merkmal(Attribut) ist angegeben
                              ' Other criteria use the Like operator, e.g. "18*" matches "1850"
                              ' but not "1950".
                              If sMerkm = "%" OrElse sMerkm Like sTagSrchN(i, 0, 1) Then
                                 If 0 < sTagSrchN(i, 1, 0).Length Then
                                    boSw = CheckLvl2(i, j)   'LEVEL "2" searches - Merkmalablage in CheckLvl2
                                 Else
                                    boSw = True
                                    iBfnd = j
                                 End If
                              End If
                           End If
                           ' An empty criterion accepts any value; iBfnd marks the matched line
                           ' for output.
                           If sTagSrchN(i, 0, 1).Length = 0 Then
                              If 0 < sTagSrchN(i, 1, 0).Length Then
                                 boSw = CheckLvl2(i, j)   'LEVEL "2" searches - Merkmalablage in CheckLvl2
                              Else
                                 boSw = True
                                 iBfnd = j
                              End If
                           End If
                           ' After a CheckLvl2 call boSw is False, so output for level-2 searches
                           ' comes from CheckLvl2 itself.
                           If boSw Then PrepAusgabe(i)   'Ausgabe vorbereiten
                        End If
                     End If
                  End If
               End If
            Next
         End If
      Next
   End Sub

   ''' <summary>
   ''' Tests the lines after iB for the row's box-2 tag. Because iB is ByRef, the caller's loop
   ''' resumes after the lines read here. Each level-2 line that passes the criterion and any
   ''' level-3 check is reported through PrepAusgabe at once, so one level-1 line can give several
   ''' hits; every assignment to the result is False.
   ''' </summary>
   Private Function CheckLvl2(idx As Integer, ByRef iB As Integer) As Boolean
      'start with the next line from tag-level=="2"
      'return = true => Ausgabe LvL1 vorbereiten
      Dim sTag As String = ""   'get from ReadSatz
      Dim sMerkm As String = "" 'get from ReadSatz
      Dim boSw2 As Boolean

      CheckLvl2 = False
      ' For a "-" criterion in box 2, iBfnd is set to the level-1 line before CheckMissTag looks
      ' for the level-2 tag.
      If sTagSrchN(idx, 1, 1) = "-" Then
         iBfnd = iB
         CheckMissTag(idx, sTagSrchN(idx, 1, 0), iB)
      Else
         ' Stops at the end of the buffer or at the next line whose level digit is below 2; lines
         ' of level 3 and deeper are stepped over, and only level-2 lines are tested.
         Do While iB < iBuff - 1 AndAlso "2" <= sBuff(iB + 1)(0)
            iB += 1
            If sBuff(iB).StartsWith("2 ") Then
               CheckLvl2 = False
               Base.SplitTagMerkmal(sTag, sMerkm, sBuff(iB), True)
               If sTag = sTagSrchN(idx, 1, 0) Then
                  If sTagSrchN(idx, 2, 1) = "+" Then
                     iBfnd = 0
                     sAus(0) = sTagSrchN(idx, 0, 0)
                     sAus(1) = sTagSrchN(idx, 1, 0)
                     sAus(2) = sTagSrchN(idx, 2, 0)
                     sAus(3) = ""
                     CheckMultiTag2(idx, sTagSrchN(idx, 2, 0), iB)
                  Else
                     ' sAus(0) keeps the level-1 text set by ScanRec; only the level-2 text and
                     ' deeper is replaced here.
                     sAus(1) = GetTagAttr(sBuff(iB).TrimEnd())
                     sAus(2) = ""
                     sAus(3) = ""
                     iBfnd = iB
                     ' The same "%" rule for empty values as at level 1.
                     If sTagSrchN(idx, 1, 1) = "%" AndAlso sMerkm = "" Then sMerkm = "%"
                     If 0 < sTagSrchN(idx, 1, 1).Length Then
                        If sMerkm = "%" OrElse sMerkm Like sTagSrchN(idx, 1, 1) Then
                           boSw2 = True
                        Else
                           boSw2 = False
                        End If
                     ElseIf sTagSrchN(idx, 1, 1).Length = 0 Then
                        boSw2 = True
                     End If
                     ' A filled box 3 adds a level-3 test through CheckLvl3N.
                     If boSw2 AndAlso sTagSrchN(idx, 2, 0).Length > 0 Then   'Merkmalablage innerhalb des Levels
                        boSw2 = CheckLvl3N(idx, iB)
                     End If
                     If boSw2 Then
                        ' iBfnd is taken from iB again after the level-3 check, and boSw2 is
                        ' cleared so that the next level-2 line starts unmatched.
                        iBfnd = iB
                        PrepAusgabe(idx)   'Ausgabe vorbereiten
                        boSw2 = False
                     End If
                  End If
               End If
            End If
         Loop
      End If
   End Function

#End Region

End Class
