Imports System.Text.RegularExpressions

''' <summary>The tag search, on Data/test.ged, and the rules it rests on.</summary>
Public Class SearchTests

    ''' <summary>The xrefs of the hit lines, in the order found.</summary>
    Private Shared Function Hits(sOut As String) As String()
        ' Picks the xref after each "=> ", so "    20: 1 SEX U  => @I2@  [Bert /Bau/]" gives
        ' "@I2@". Count lines contain no "=>" and give nothing.
        Return Regex.Matches(sOut, "=> (@\w+@)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>A form that lists each hit with its line number (rdbZeilNr), options as given.</summary>
    Private Shared Function NewForm(Optional boAsso As Boolean = False) As TestForm
        ' Line-number output makes each hit a "=> @xref@" line that Hits can read. chkAsso is off
        ' unless asked for.
        Dim frm As New TestForm
        frm("rdbZeilNr").Checked = True
        frm("chkAsso").Checked = boAsso
        Return frm
    End Function

    <Fact>
    Sub Search_ScansCheckedFilesIntoResultListAndLog()
        Using frm = NewForm()
            ' A second copy of test.ged means both checked files give the same hit, so @I2@
            ' appears twice and the totals read 2 and 2.
            frm.UseGed("zwei.ged|" & File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "test.ged")))
            frm.Row(1, "I", " ", "1 SEX U")
            frm.Search("*")
            frm.Press("CmdCheck_Click")
            frm.Press("CmdSrch_Click")
            Assert.Equal(2, frm("tabMain").SelectedIndex)
            Assert.Equal({"@I2@", "@I2@"}, Hits(frm.Results))
            Assert.Contains("    20: 1 SEX U  => @I2@  [Bert /Bau/]", frm.Results)
            Assert.Contains(frm("Base").InsDat(frm.Ms(34), 2, 2), frm.Results)
            Assert.Contains("    20: 1 SEX U  => @I2@", File.ReadAllText(frm.Dir & "/ged/GedTagSearch.log"))
        End Using
    End Sub

    ''' <summary>Each example of the Beispiele tab, typed in as lblTagXmp1 shows it, finds what its label says.</summary>
    <Fact>
    Sub Examples_FindWhatTheirTextSays()
        ' Label number mapped to the xrefs its example must find, in file order.
        Dim expected As New Dictionary(Of Integer, String()) From {
            {21, {"@F1@"}}, {22, {"@I3@", "@F1@"}}, {23, {"@I1@", "@I2@", "@I3@", "@I4@"}}, {24, {"@I2@"}},
            {25, {"@I3@"}}, {29, {"@I1@"}}, {26, {"@I1@"}}, {27, {"@I3@", "@F2@"}}, {28, {"@S1@"}}}
        Using frmXmp As New TestForm
            Dim sLines() As String = frmXmp("lblTagXmp1").Text.Replace(vbCr, "").Split(ChrW(10))
            ' Sorting the labels by Top pairs them with the input lines of lblTagXmp1 in the order
            ' they appear. The loop then moves down the text in step.
            Dim iLabels = expected.Keys.OrderBy(Function(n) frmXmp("lblTagXmp" & n).Top).ToArray()
            Dim iLine As Integer = 0
            For Each n As Integer In iLabels
                Do Until Regex.IsMatch(sLines(iLine), "^[IFSL]( [IFSL])? +1 ")
                    iLine += 1
                Loop
                ' The letters before "1 " are the record types, so "I F   1 *" gives {"I","F"}.
                ' Indented lines that follow hold the deeper tags of the same example.
                Dim sRec() As String = sLines(iLine).Substring(0, sLines(iLine).IndexOf("1 ")).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim sTags As New List(Of String) From {sLines(iLine).Substring(sLines(iLine).IndexOf("1 "))}
                iLine += 1
                Do While iLine < sLines.Length AndAlso sLines(iLine).StartsWith(" ")
                    sTags.Add(sLines(iLine).Trim())
                    iLine += 1
                Loop
                Using frm = NewForm()
                    frm.Row(1, sRec(0), If(sRec.Length > 1, sRec(1), " "), sTags.ToArray())
                    Assert.True(expected(n).SequenceEqual(Hits(frm.Search())), frmXmp("lblTagXmp" & n).Text & ": " & String.Join(" ", Hits(frm.Results)))
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Sub Level1_MissingAndRepeatedTags_CountTheRecordsFirstLine()
        Using frm = NewForm()
            ' Row 1 looks for a missing NAME and row 2 for a repeated one. @I3@ has two NAME
            ' lines, reported at 30 with Ms(43) and 31, and @I4@ has none.
            frm.Row(1, "I", " ", "1 NAME -")
            frm.Row(2, "I", " ", "1 NAME +")
            Assert.Equal({"@I3@", "@I4@"}, Hits(frm.Search()))
            Assert.Contains("    30: 1 NAME +  => @I3@  [Carl /Cu/] - NAME: 2" & frm.Ms(43) & "31", frm.Results)
            Assert.Contains("    37: 1 NAME -  => @I4@", frm.Results)
        End Using
    End Sub

    <Fact>
    Sub Rows5And6_CountAsTheOthers()
        Using frm = NewForm()
            ' Rows 5 and 6 must search like row 1. Setting nudFunde to 1 must then add Ms(39) with
            ' "1" to the results.
            frm.Row(5, "I", " ", "1 SEX U")
            frm.Row(6, "S", " ", "1 NOTE +")
            Assert.Equal({"@I2@", "@S1@"}, Hits(frm.Search()))
            frm("nudFunde").Value = 1
            frm.Search()
            Assert.Contains(frm("Base").InsDat(frm.Ms(39), "1"), frm.Results)
        End Using
    End Sub

    <Fact>
    Sub OneFileFound_IsScannedAtOnce()
        Using frm = NewForm()
            frm.Row(1, "I", " ", "1 SEX U")
            ' A leftover entry in aFileSel must not stop the single found file from being scanned
            ' at once, with the results tab (index 2) opened.
            frm("aFileSel").Add("/gibt/es/nicht.ged")
            Assert.Equal({"@I2@"}, Hits(frm.Search()))
            Assert.Equal(2, frm("tabMain").SelectedIndex)
        End Using
    End Sub

    <Fact>
    Sub Level1Star_SkipsListedTagsAndCountsEachTag()
        Using frm = NewForm()
            frm("rdbAnz").Checked = True
            ' In count mode, "1 *" with "1 CHAN;1 BIRT" counts every other level-1 tag of INDI
            ' records. The same block appears twice, once with 6-wide counters and once with
            ' 7-wide ones, and neither contains CHAN or BIRT.
            frm.Row(1, "I", " ", "1 *;1 CHAN;1 BIRT")
            Dim sOut As String = frm.Search()
            Assert.Contains(vbLf & "     13 x  INDI: 1 *;1 CHAN;1 BIRT" & vbLf & "      2 x EVEN      4 x NAME      2 x OCCU      1 x RESI      4 x SEX " & vbLf, sOut)
            Assert.Contains(vbLf & "      13 x  INDI: 1 *;1 CHAN;1 BIRT" & vbLf & "       2 x EVEN       4 x NAME       2 x OCCU       1 x RESI       4 x SEX " & vbLf, sOut)
            Assert.DoesNotContain(" x CHAN", sOut)
            Assert.DoesNotContain(" x BIRT", sOut)
            ' Without chkOutJo1Tag the per-tag counts disappear.
            frm("chkOutJo1Tag").Checked = False
            Assert.DoesNotContain(" x NAME", frm.Search())
        End Using
    End Sub

    <Fact>
    Sub OutputModes_LinesCountsOrTotals()
        Using frm = NewForm()
            frm.Row(1, "I", " ", "1 SEX U")
            ' chkTagOut appends the hit's tag line. chkSuppText cuts it down to its level and tag,
            ' dropping the value "U".
            frm("chkTagOut").Checked = True
            frm("chkSuppText").Checked = False
            Assert.Contains("    20: 1 SEX U  => @I2@  [Bert /Bau/],  1 SEX U", frm.Search())
            frm("chkSuppText").Checked = True
            Assert.Contains("  [Bert /Bau/],  1 SEX" & vbLf, frm.Search())
            ' Count mode prints no hit lines, only counts. Output off then drops the 6-wide count
            ' and the Ms(45) text but keeps the 7-wide total.
            frm("rdbAnz").Checked = True
            Dim sOut As String = frm.Search()
            Assert.Empty(Hits(sOut))
            Assert.Contains(vbLf & "      1 x  INDI: 1 SEX U" & vbLf, sOut)
            Assert.Contains(vbLf & "       1 x  INDI: 1 SEX U" & vbLf, sOut)
            frm("rdbNoOut").Checked = True
            sOut = frm.Search()
            Assert.DoesNotContain(vbLf & "      1 x  INDI", sOut)
            Assert.DoesNotContain(frm("Base").InsDat(frm.Ms(45), ""), sOut)
            Assert.Contains(vbLf & "       1 x  INDI: 1 SEX U" & vbLf, sOut)
        End Using
    End Sub

    <Fact>
    Sub Options_AssoHeadRecordCountsAndBirthDate()
        Using frm = NewForm(boAsso:=True)
            ' With ASSO on, this example finds @I2@, @I3@ and @F2@. The header options add one
            ' summary line of SOUR, CHAR, GEDC.VERS and the record counts, plus Ms(37) with 4 and
            ' 2.
            frm.Row(1, "I", "F", "1 *", "2 ASSO", "3 RELA -")
            frm("chkHeadChar").Checked = True
            frm("chkHeadSour").Checked = True
            frm("chkLinesInFile").Checked = True
            frm("chkBirt").Checked = False
            Dim sOut As String = frm.Search()
            Assert.Equal({"@I2@", "@I3@", "@F2@"}, Hits(sOut))
            Assert.Contains("  -> SOUR: TESTPROG, CHAR: UTF-8, GEDC.VERS: 5.5.1, INDI: 4, FAM: 2, SOUR: 2", sOut)
            Assert.Contains(frm("Base").InsDat(frm.Ms(37), "4", "2") & ", SOUR: 2", sOut)
            ' With chkBirt set, the name in brackets gains the birth date.
            frm.Press("CmdLoeTag1_Click")
            frm.Row(1, "I", " ", "1 SEX F")
            frm("chkBirt").Checked = True
            Assert.Contains("=> @I1@  [Anna /Alt/ * 1 JAN 1900]", frm.Search())
        End Using
    End Sub

    <Fact>
    Sub EmptyAndNonGedcomFiles_AreListed()
        Using frm = NewForm()
            ' An empty file and one holding only "Hallo" are each listed under Ms(19) or Ms(20),
            ' with the file on the next line. Neither appears under Ms(53), and the totals read
            ' Ms(34) with 1 and 3.
            frm.UseGed("leer.ged|", "text.ged|Hallo")
            frm.Row(1, "I", " ", "1 SEX U")
            frm.Search("*")
            frm.Press("CmdCheck_Click")
            frm.Press("CmdSrch_Click")
            Dim sOut As String = frm.Results
            Assert.Matches(Regex.Escape(frm("Base").InsDat(frm.Ms(19), 1)) & "\n   \S*leer.ged", sOut)
            Assert.Matches(Regex.Escape(frm("Base").InsDat(frm.Ms(20), 1)) & "\n   \S*text.ged", sOut)
            Assert.DoesNotContain(frm("Base").InsDat(frm.Ms(53), 1), sOut)
            Assert.Contains(frm("Base").InsDat(frm.Ms(34), 1, 3), sOut)
        End Using
    End Sub

End Class
