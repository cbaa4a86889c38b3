' Matches the lines of one buffered GEDCOM record (sBuff, indices 0 to iBuff - 1, index 0 the
' level-0 header) against the search terms in sTagSrchN. Each term holds a tag with its level
' digit in front, and a second column with a value pattern or the markers "-" (tag must be
' absent), "%" and "+" (repeated tags). CheckLvl3N walks the subtree and hands off to CheckLvl4N,
' CheckMissTag or CheckMultiTag2. All of these share the cursor iB by reference and record the
' display line in iBfnd and the output columns in sAus. Hits become text lines in aFnd through
' PrepAusgabe, while FindRtyp starts each record and WriteTss and WriteScrnLog show status and log
' text.
Imports System.IO

Partial Public Class FrmGedTagSearch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every line that matches the tag, the value pattern and any level-4 condition is reported
    ''' through PrepAusgabe. The function value is set back to False after each report, so the scan
    ''' goes on and lists every match in the subtree. iB is advanced by reference, so the caller
    ''' continues after the scanned lines.
    ''' </summary>
    Private Function CheckLvl3N(idx As Integer, ByRef iB As Integer) As Boolean
        'ret: true=Suchstring matched
        Dim sTag As String = ""
        Dim sMerkm As String = ""
        ' When the level-1 entry starts with "2 TYPE" and the level-2 entry is itself a level-2
        ' tag, that tag is searched at level 2 (e.g. "2 TYPE" with "2 NOTE" gives "2 "). Otherwise
        ' the search is at level 3.
        Dim sLvl As String = IIf(sTagSrchN(idx, 1, 0).StartsWith("2 TYPE") AndAlso sTagSrchN(idx, 2, 0).StartsWith("2 "), "2 ", "3 ")
        Dim cLvl As Char = sLvl.Chars(0)
        CheckLvl3N = False

        ' "-" means the tag must be missing. iBfnd is set to the current line first, so a report
        ' from CheckMissTag points at the parent line.
        If sTagSrchN(idx, 2, 1) = "-" Then
            iBfnd = iB
            CheckMissTag(idx, sTagSrchN(idx, 2, 0), iB)
            Exit Function
        End If

        ' The scan stays inside the current subtree while the next line's level digit is at least
        ' cLvl. The digits are compared as characters, so levels must be single digits. Checking
        ' iB < iBuff - 1 keeps iB + 1 inside the buffer.
        While iB < iBuff - 1 AndAlso cLvl <= sBuff(iB + 1).Chars(0)
            iB += 1
            If sBuff(iB).StartsWith(sLvl) Then
                CheckLvl3N = False
                ' sTag receives the level plus the tag (GetDate compares it with "1 BIRT") and
                ' sMerkm receives the value, so the comparison below needs both level and tag to
                ' agree.
                Base.SplitTagMerkmal(sTag, sMerkm, sBuff(iB), True)

                If sTag = sTagSrchN(idx, 2, 0) Then
                    'zeile gefunden
                    If sTagSrchN(idx, 3, 1) = "+" Then
                        'multitag
                        iBfnd = 0
                        sAus(0) = sTagSrchN(idx, 0, 0)
                        sAus(1) = sTagSrchN(idx, 1, 0)
                        sAus(2) = sTagSrchN(idx, 2, 0)
                        sAus(3) = sTagSrchN(idx, 3, 0)
                        CheckMultiTag2(idx, sTagSrchN(idx, 3, 0), iB)
                        Continue While
                    End If

                    sAus(2) = GetTagAttr(sBuff(iB).TrimEnd)
                    sAus(3) = ""
                    iBfnd = iB

                    ' A "%" pattern selects an empty value: only then is sMerkm set to "%", and
                    ' Like treats % literally, so a non-empty value fails. Other patterns use Like
                    ' wildcards, and an empty pattern accepts any value.
                    If sTagSrchN(idx, 2, 1) = "%" AndAlso sMerkm = "" Then sMerkm = "%"
                    If sTagSrchN(idx, 2, 1).Length > 0 Then
                        If sMerkm = "%" OrElse sMerkm Like sTagSrchN(idx, 2, 1) Then
                            ' Merkmal vorhanden -> Stringvergleich notwendig
                            CheckLvl3N = True
                        End If
                    Else  ' Abfrage auf mit Merkmal 
                        If sTagSrchN(idx, 2, 1).Length = 0 Then
                            CheckLvl3N = True
                        End If
                    End If

                    ' CheckLvl4N consumes the lines after this one and reports a hit itself. It
                    ' returns False, so the report below is skipped and no line is listed twice.
                    If CheckLvl3N AndAlso sTagSrchN(idx, 3, 0).Length > 0 Then
                        ' zusätzliche Prüfung für Ebene 4
                        CheckLvl3N = CheckLvl4N(idx, iB)
                    End If

                    If CheckLvl3N Then
                        iBfnd = iB
                        PrepAusgabe(idx)
                        CheckLvl3N = False
                    End If
                End If
            End If
        End While

    End Function

    ''' <summary>
    ''' Only the first level-4 line carrying the searched tag is tested against the pattern, and the
    ''' scan stops there whether or not the pattern matches. On a match, iBfnd points at that line
    ''' and sAus(3) holds its text, and the report is made here.
    ''' </summary>
    Private Function CheckLvl4N(idx As Integer, ByRef iB As Integer) As Boolean
        ' Ebene 4

        Dim sTag As String = ""
        Dim sMerkm As String = ""
        Dim boFnd As Boolean

        CheckLvl4N = False

        If sTagSrchN(idx, 3, 1) = "-" Then
            iBfnd = iB
            CheckMissTag(idx, sTagSrchN(idx, 3, 0), iB)
            Exit Function
        End If

        ' Stops before the first line of level 3 or lower, so only the children of the current
        ' level-3 line are searched.
        While iB < iBuff - 1 AndAlso "4" <= sBuff(iB + 1).Chars(0)
            iB += 1
            If sBuff(iB).StartsWith("4 ") Then
                Base.SplitTagMerkmal(sTag, sMerkm, sBuff(iB), True)

                If sTag = sTagSrchN(idx, 3, 0) Then
                    'zeile gefunden
                    sAus(3) = GetTagAttr(sBuff(iB).TrimEnd)

                    boFnd = False
                    If sTagSrchN(idx, 3, 1) = "%" AndAlso sMerkm = "" Then sMerkm = "%"
                    If sTagSrchN(idx, 3, 1).Length > 0 Then
                        If sMerkm = "%" OrElse sMerkm Like sTagSrchN(idx, 3, 1) Then
                            ' Merkmal vorhanden -> Stringvergleich notwendig
                            boFnd = True
                        End If
                    Else  ' Abfrage auf mit Merkmal 
                        If sTagSrchN(idx, 3, 1).Length = 0 Then
                            boFnd = True
                        End If
                    End If

                    'ret
                    If boFnd Then
                        CheckLvl4N = True
                        iBfnd = iB   ' Anzeigezeile merken
                    End If
                    Exit While
                End If
            End If
        End While

        If CheckLvl4N Then
            ' Ebene 3 schon matched
            PrepAusgabe(idx)
            CheckLvl4N = False
        End If

    End Function

    ''' <summary>
    ''' A hit is a prefix match on the raw line and sets iBfnd to -1 without a report. An empty
    ''' subtree counts as missing because boFnd starts True.
    ''' </summary>
    Private Sub CheckMissTag(idx As Integer, sMissTag As String, ByRef iB As Integer)
        Dim cLvl As Char = sMissTag.Chars(0)
        Dim boFnd As Boolean = True

        While iB < iBuff - 1 AndAlso cLvl <= sBuff(iB + 1).Chars(0)
            iB += 1
            If sBuff(iB).StartsWith(sMissTag) Then
                boFnd = False
                iBfnd = -1
                Exit While
            Else
                boFnd = True
            End If
        End While

        If boFnd Then PrepAusgabe(idx)
    End Sub

    ''' <summary>
    ''' Counts the occurrences of each tag at the level of sMultiTag below the current line. One
    ''' result line is written for each tag seen more than once, and each such line adds 1 to
    ''' iTagFnd(idx).
    ''' </summary>
    Private Sub CheckMultiTag(idx As Integer, sMultiTag As String, ByRef iB As Integer)
        Dim iFnd As Integer
        Dim cLvl As Char = sMultiTag.Chars(0)
        Dim aTmp As New System.Collections.ArrayList
        Dim aAnz As New System.Collections.ArrayList
        Dim aZ As New System.Collections.ArrayList

        aTmp.Clear()
        aAnz.Clear()
        aZ.Clear()

        ' "1 *" stands for every level-1 tag; trimming it to "1 " makes StartsWith accept all of
        ' them.
        If sMultiTag = "1 *" Then sMultiTag = "1 "

        While iB < iBuff - 1 AndAlso cLvl <= sBuff(iB + 1).Chars(0)
            iB += 1
            If sBuff(iB).StartsWith(sMultiTag) Then
                Dim sTag = Base.GetTag(sBuff(iB))
                ' The skip list holds entries such as ";1 TAG;", so the tag is wrapped in the same
                ' delimiters and a tag that is only part of a longer name is not skipped.
                If s1TagSkip(idx) = "" OrElse s1TagSkip(idx).IndexOf(";1 " & sTag & ";") <= -1 Then
                    iFnd = aTmp.IndexOf(sTag)
                    If iFnd > -1 Then
                        aAnz(iFnd) = aAnz(iFnd) + 1
                        ' aZ starts as one number and grows into a space-separated list. iCntGed -
                        ' (iBuff - iB) turns the buffer index into the displayed number, e.g.
                        ' iCntGed 120, iBuff 10 and iB 3 give 113.
                        aZ(iFnd) &= " " & (iCntGed - (iBuff - iB)).ToString
                    Else
                        aTmp.Add(sTag)
                        aAnz.Add(1)
                        aZ.Add(iCntGed - (iBuff - iB))
                    End If
                End If
            End If
        End While

        For i = 0 To aTmp.Count - 1
            If aAnz(i) > 1 Then
                ' Only counts above 1 reach this point, so aZ holds at least two numbers and the
                ' split is valid. For example, "113 117 130" puts "113" in front and "117 130"
                ' after the lMs(43) text.
                Dim i1 As Integer = aZ(i).ToString.IndexOf(" ")
                aFnd.Add(
                    aZ(i).ToString.Substring(0, i1).PadLeft(10) & ": " & sTagKomb(idx) & "  => " & xRef & GetName() & " - " & aTmp(i) & ": " & aAnz(i) & lMs(43) & aZ(i).ToString.Substring(i1 + 1)
                    )
                iTagFnd(idx) += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Performs the same counting as CheckMultiTag but without the skip list; it serves the "+"
    ''' searches from CheckLvl3N.
    ''' </summary>
    Private Sub CheckMultiTag2(idx As Integer, sMultiTag As String, ByRef iB As Integer)
        Dim iFnd As Integer
        Dim cLvl As Char = sMultiTag.Chars(0)
        Dim iBSave As Integer = iB

        Dim aTmp As New System.Collections.ArrayList
        Dim aAnz As New System.Collections.ArrayList
        Dim aZ As New System.Collections.ArrayList

        aTmp.Clear()
        aAnz.Clear()
        aZ.Clear()

        While iB < iBuff - 1 AndAlso cLvl <= sBuff(iB + 1).Chars(0)
            iB += 1
            If sBuff(iB).StartsWith(sMultiTag) Then
                Dim sTag = Base.GetTag(sBuff(iB))
                iFnd = aTmp.IndexOf(sTag)
                If iFnd > -1 Then
                    aAnz(iFnd) += 1
                    aZ(iFnd) &= " " & (iCntGed - (iBuff - iB)).ToString()
                Else
                    aTmp.Add(sTag)
                    aAnz.Add(1)
                    aZ.Add(iCntGed - (iBuff - iB))
                End If
            End If
        End While

        For i = 0 To aTmp.Count - 1
            If aAnz(i) > 1 Then
                Dim i1 As Integer = aZ(i).ToString.IndexOf(" ")
                aFnd.Add(
                    aZ(i).ToString.Substring(0, i1).PadLeft(10) & ": " & sTagKomb(idx) & "  => " & xRef & GetName() & " - " & aTmp(i) & ": " & aAnz(i) & lMs(43) & aZ(i).ToString.Substring(i1 + 1)
                      )
                iTagFnd(idx) += 1
            End If
        Next

        iB = iBSave ' Anzeigezeile aus CheckLvl3 korrigieren (damit zeile mit Anzahl kommt, nicht letzte Instanz)
    End Sub

    ''' <summary>
    ''' The non-empty sAus columns are joined, each with ",  " in front, and added only when
    ''' boTagOut is set. The number comes from iBfnd, so callers set iBfnd first.
    ''' </summary>
    Private Sub PrepAusgabe(idx As Integer)
        Dim i As Integer
        Dim sAusgabeT As String = ""
        For i = 0 To sAus.Length - 1
            sAusgabeT = sAusgabeT & IIf(sAus(i) = "", "", ",  " & sAus(i))
        Next
        ' When both flags are set, the tag of sAus(0) is collected into sTagJo(idx) with "¤" as
        ' separator.
        If bo1TagJo(idx) AndAlso boTagJoOut Then
            sTagJo(idx) &= "¤" & Base.GetTag(sAus(0))
        End If
        aFnd.Add((iCntGed - (iBuff - iBfnd)).ToString.PadLeft(10) & ": " & sTagKomb(idx) & "  => " & xRef & GetName() & IIf(boTagOut, sAusgabeT, ""))
        iTagFnd(idx) += 1
    End Sub

    Private Function FindRtyp() As Char
        sBuff(0) = sFrst
        iBuff = 1
        If sFrst Like "0 @*@ INDI*" Then
            FindRtyp = "I"
        ElseIf sFrst Like "0 @*@ FAM*" Then
            FindRtyp = "F"
        ElseIf sFrst Like "0 @*@ SOUR*" Then
            FindRtyp = "S"
        ElseIf sFrst Like "0 @*@ _LOC*" Then
            FindRtyp = "L"
        ElseIf sFrst.StartsWith("0 TRLR") Then
            FindRtyp = "T"
        Else
            FindRtyp = "X"
        End If
    End Function

    Private Function GetName()
        GetName = ""
        For i = 1 To Math.Min(5, iBuff - 1)
            If sBuff(i).StartsWith("1 NAME ") Then
                GetName = "  [" & sBuff(i).Substring(7) & IIf(sBirt = "", "", " " & sBirt) & "]"
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns "* " plus the value of a "2 DATE" line under "1 BIRT" or "1 CHR". The outer scan
    ''' continues after a hit, so when both events carry a date the later one wins, and "" is
    ''' returned when there is none.
    ''' </summary>
    Private Function GetDate() As String
        Dim sTag As String = ""
        Dim sMerkm As String = ""
        Dim i As Integer = 1
        GetDate = ""
        While i < iBuff
            If sBuff(i).StartsWith("1 ") Then
                Base.SplitTagMerkmal(sTag, sMerkm, sBuff(i), True)
                If sTag <> "1 BIRT" AndAlso sTag <> "1 CHR" Then
                    i += 1
                    Continue While
                End If
                ' Möglichen Folgetag gefunden 
                While i < iBuff - 1 AndAlso "2" <= sBuff(i + 1).Chars(0)
                    ' Walks the lines of level 2 or deeper; deeper lines are split too but can
                    ' never equal "2 DATE".
                    i += 1
                    Base.SplitTagMerkmal(sTag, sMerkm, sBuff(i), True)
                    If sTag = "2 DATE" Then
                        ' gesuchter DATE gefunden
                        GetDate = "* " & sMerkm
                        Exit While
                    End If
                End While
            End If
            ' Moves past the level-1 line, or past the last line the inner loop reached.
            i += 1
        End While
    End Function

    ''' <summary>
    ''' Each message goes both to the log writer oFiLog and to the result list.
    ''' </summary>
    Private Sub WriteScrnLog(sTxt As String)
        oFiLog.WriteLine(sTxt)
        lstResult.Items.Add(sTxt)
    End Sub

    ''' <summary>
    ''' Editing the file name or the start folder clears the status bar.
    ''' </summary>
    Private Sub WriteTssClear(sender As Object, e As EventArgs) Handles txtFiNa.TextChanged, txtStartFold.TextChanged
        WriteTss("")
    End Sub

    ''' <summary>
    ''' "!" gives red and "?" gives highlight on tssLabel, while "|" gives red and "$" gives
    ''' highlight on tssLabelB with tssLabel hidden. The marker becomes a leading space, and other
    ''' text shows plainly on tssLabel.
    ''' </summary>
    Private Sub WriteTss(sTxt As String)
        tssLabel.Visible = True
        tssLabelB.Visible = False
        tssLabel.Text = ""
        tssLabel.ForeColor = SystemColors.ControlText
        tssLabelB.Text = ""
        tssLabelB.ForeColor = SystemColors.ControlText
        ' Both labels are reset first, so an empty string leaves the status bar cleared with
        ' tssLabel shown.
        If sTxt.Length = 0 Then Exit Sub

        If sTxt.StartsWith("!") Then
            ' Fehlermeldung
            tssLabel.ForeColor = Color.Red
            tssLabel.Text = " " & sTxt.Remove(0, 1)
        ElseIf sTxt.StartsWith("?") Then
            tssLabel.ForeColor = SystemColors.Highlight
            tssLabel.Text = " " & sTxt.Remove(0, 1)
        ElseIf sTxt.StartsWith("|") Then
            tssLabel.Visible = False
            tssLabelB.Visible = True
            tssLabelB.ForeColor = Color.Red
            tssLabelB.Text = " " & sTxt.Remove(0, 1)
        ElseIf sTxt.StartsWith("$") Then
            tssLabel.Visible = False
            tssLabelB.Visible = True
            tssLabelB.ForeColor = SystemColors.Highlight
            tssLabelB.Text = " " & sTxt.Remove(0, 1)
        Else
            tssLabel.Text = " " & sTxt
        End If

    End Sub

End Class
