' Handles input on a tag-search form with six levels, each holding two record-type combo boxes and
' four tag text boxes. Choosing a record type in a level enables its first tag box, and each
' filled, enabled tag box enables the next one; the chain runs through EnabledChanged events.
' SetCmbRecColor and SetTxtTagColor turn invalid entries pink. bStdFocus is shared state: the
' focus handlers of each level's first tag box set it, and the sort-up button reads it to swap
' that level with the one above through Move_To. The file also handles resize layout, output
' options, the log editor, closing with a save prompt and choosing the start folder.
Imports System.Math
Imports OFB_Base
Partial Public Class FrmGedTagSearch
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Swaps the level whose first tag box last had focus with the level above it. Values 0 and 1
   ''' match no case and do nothing, since the top level has nothing above it.
   ''' </summary>
   Private Sub CmdSortColUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSortColUp.Click
      'tauscht die Tag Ebene nach oben

      Select Case bStdFocus

         Case 2 ' Focus ist auf Tag2...
            ' The fr arguments are the level that has focus and the to arguments are the level
            ' above it. Each text assignment in Move_To fires that box's TextChanged handler, so
            ' colors and the enabled chain are recomputed for both levels.
            Move_To(cmbRec21, cmbRec22, txtTag21, txtTag22, txtTag23, txtTag24,
                    cmbRec11, cmbRec12, txtTag11, txtTag12, txtTag13, txtTag14)

         Case 3 ' Focus ist auf Tag3...
            Move_To(cmbRec31, cmbRec32, txtTag31, txtTag32, txtTag33, txtTag34,
                    cmbRec21, cmbRec22, txtTag21, txtTag22, txtTag23, txtTag24)

         Case 4 ' Focus ist auf Tag4...
            Move_To(cmbRec41, cmbRec42, txtTag41, txtTag42, txtTag43, txtTag44,
                    cmbRec31, cmbRec32, txtTag31, txtTag32, txtTag33, txtTag34)

         Case 5 ' Focus ist auf Tag5...
            Move_To(cmbRec51, cmbRec52, txtTag51, txtTag52, txtTag53, txtTag54,
                    cmbRec41, cmbRec42, txtTag41, txtTag42, txtTag43, txtTag44)

         Case 6 ' Focus ist auf Tag6...
            Move_To(cmbRec61, cmbRec62, txtTag61, txtTag62, txtTag63, txtTag64,
                    cmbRec51, cmbRec52, txtTag51, txtTag52, txtTag53, txtTag54)
      End Select
   End Sub

   ''' <summary>
   ''' Swaps the text of two levels, two combo boxes and four tag boxes each. No other property
   ''' moves, so enabled state and colors come only from the handlers that the text changes trigger.
   ''' </summary>
   Private Sub Move_To(ByRef cmbfr1 As ComboBox, ByRef cmbfr2 As ComboBox, ByRef fr1 As TextBox, ByRef fr2 As TextBox, ByRef fr3 As TextBox, ByRef fr4 As TextBox,
                       ByRef cmbto1 As ComboBox, ByRef cmbto2 As ComboBox, ByRef to1 As TextBox, ByRef to2 As TextBox, ByRef to3 As TextBox, ByRef to4 As TextBox)
      ' The upper level's values are copied first. Without these copies, writing the lower values
      ' upward would leave both levels holding the lower level's text.
      Dim tmp1() As String = {cmbto1.Text, cmbto2.Text}
      Dim tmp2() As String = {to1.Text, to2.Text, to3.Text, to4.Text}
      cmbto1.Text = cmbfr1.Text
      cmbto2.Text = cmbfr2.Text
      cmbfr1.Text = tmp1(0)
      cmbfr2.Text = tmp1(1)
      to1.Text = fr1.Text
      to2.Text = fr2.Text
      to3.Text = fr3.Text
      to4.Text = fr4.Text
      fr1.Text = tmp2(0)
      fr2.Text = tmp2(1)
      fr3.Text = tmp2(2)
      fr4.Text = tmp2(3)
   End Sub

   ''' <summary>
   ''' Only the first tag box of each level sets bStdFocus. Focusing any other tag box or a combo
   ''' box leaves the old value, so sort-up acts on the level whose first box last had focus.
   ''' </summary>
   Private Sub TxtTag11_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTag11.GotFocus
      bStdFocus = 1
   End Sub

   Private Sub TxtTag21_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTag21.GotFocus
      bStdFocus = 2
   End Sub

   Private Sub TxtTag31_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTag31.GotFocus
      bStdFocus = 3
   End Sub

   Private Sub TxtTag41_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTag41.GotFocus
      bStdFocus = 4
   End Sub

   Private Sub TxtTag51_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTag51.GotFocus
      bStdFocus = 5
   End Sub

   Private Sub TxtTag61_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTag61.GotFocus
      bStdFocus = 6
   End Sub

   ''' <summary>
   ''' Clears the status text, then opens the log file sFiLog for editing through Base.EditFile with
   ''' the given message texts. Focus goes back to the start button afterwards.
   ''' </summary>
   Private Sub CmdEditLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditLog.Click
      WriteTss("")
      Base.EditFile(sFiLog, sLogTxtEdit, lMs(8), lMs(6) + vbNewLine)
      cmdStart.Focus()
   End Sub

   Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

      ' The save prompt runs first, then the settings are written, and only then does the form
      ' close. If the order changed, the prompt could appear after the settings were already
      ' stored.
      Check4Save()
      WriteIniFile()
      ' After Close, the unnumbered End statement stops the whole application at once, not just
      ' this form.
      Me.Close()
      End

   End Sub

   Private Function Check4Save() As Boolean
      'prüft ob eine Ugts-Daten geändert wurden, speichert und gibt Rückmeldung ob gespeichert wurde
      Check4Save = False
      ' Detects changes by comparing two strings built by TransMaskUgtsData. sMaskOld is only read
      ' here, so it must already hold the reference mask before this runs.
      sMaskNew = TransMaskUgtsData()
      ' Data is saved through UgtsSpeicher only when the user answers Yes. With No, nothing is
      ' saved, and CmdClose_Click still goes on to close the program.
      If sMaskOld <> sMaskNew Then
         'soll die UgtsMaske geändert werden?
         If MessageBox.Show(Base.InsDat(lMs(57), "ugts"),
                            lMs(58) + " ugts-" + lMs(14),
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            'Eingabe in UgtsMaske übernehmen, wenn YES
            UgtsSpeicher()
         Else
            Check4Save = False
         End If
      End If
   End Function

   ''' <summary>
   ''' Lays out the four tag columns to fit the group width. The width change is spread evenly over
   ''' the four boxes of every level, the boxes are placed one after another with a 9-pixel gap, and
   ''' the column labels are kept above them. Each row's Y position and the first box's X position
   ''' are not changed.
   ''' </summary>
   Private Sub GrpTags_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpTags.SizeChanged
      'ändert bei Änderung der Größe des GruppPanels die Größe der TextBoxen
      Dim iTestLength As Integer = 828 'feste Startwidth (- evtl. scrollbar, Ränder ...)
      Dim iSingleLength1 As Integer = 170 ' die Größe bei der Mindeswidth
      Dim iSingleSpacing As Integer = 9 ' width des 'Tag splitt' zwischen den SubTags
      Dim iBoxLeft As Integer = 88 'die Pos.X des Panels
      Dim iWidth As Integer = grpTags.Width
      ' The / operator gives a Double, which is rounded to the nearest Integer on assignment. For
      ' example, a width of 900 gives (828 - 900) / 4 = -18, so each box becomes 170 + 18 = 188
      ' wide. A width of 700 gives 32, so each box is 138 wide.
      Dim mv1 As Integer = (iTestLength - iWidth) / 4 ' um wieviel muss die Boxwidth gekürzt werden
      Dim iSingleLength As Integer = iSingleLength1 - mv1 'neue Boxwidth
      ' The column X position is iBoxLeft + n * (width + gap). With a box width of 188, columns 2,
      ' 3 and 4 start at 285, 482 and 679.
      lblTagT2.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, lblTagT1.Location.Y)
      lblTagT3.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), lblTagT1.Location.Y)
      lblTagT4.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), lblTagT1.Location.Y)
      txtTag11.Width = iSingleLength
      txtTag12.Width = iSingleLength
      txtTag13.Width = iSingleLength
      txtTag14.Width = iSingleLength
      txtTag12.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, txtTag11.Location.Y)
      txtTag13.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), txtTag11.Location.Y)
      txtTag14.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), txtTag11.Location.Y)
      txtTag21.Width = iSingleLength
      txtTag22.Width = iSingleLength
      txtTag23.Width = iSingleLength
      txtTag24.Width = iSingleLength
      txtTag22.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, txtTag21.Location.Y)
      txtTag23.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), txtTag21.Location.Y)
      txtTag24.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), txtTag21.Location.Y)
      txtTag31.Width = iSingleLength
      txtTag32.Width = iSingleLength
      txtTag33.Width = iSingleLength
      txtTag34.Width = iSingleLength
      txtTag32.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, txtTag31.Location.Y)
      txtTag33.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), txtTag31.Location.Y)
      txtTag34.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), txtTag31.Location.Y)
      txtTag41.Width = iSingleLength
      txtTag42.Width = iSingleLength
      txtTag43.Width = iSingleLength
      txtTag44.Width = iSingleLength
      txtTag42.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, txtTag41.Location.Y)
      txtTag43.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), txtTag41.Location.Y)
      txtTag44.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), txtTag41.Location.Y)
      txtTag51.Width = iSingleLength
      txtTag52.Width = iSingleLength
      txtTag53.Width = iSingleLength
      txtTag54.Width = iSingleLength
      txtTag52.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, txtTag51.Location.Y)
      txtTag53.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), txtTag51.Location.Y)
      txtTag54.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), txtTag51.Location.Y)
      txtTag61.Width = iSingleLength
      txtTag62.Width = iSingleLength
      txtTag63.Width = iSingleLength
      txtTag64.Width = iSingleLength
      txtTag62.Location = New Point(iBoxLeft + iSingleLength + iSingleSpacing, txtTag61.Location.Y)
      txtTag63.Location = New Point(iBoxLeft + 2 * (iSingleLength + iSingleSpacing), txtTag61.Location.Y)
      txtTag64.Location = New Point(iBoxLeft + 3 * (iSingleLength + iSingleSpacing), txtTag61.Location.Y)
   End Sub

   ''' <summary>
   ''' chkTagOut and pnlOut are usable only while rdbZeilNr is checked.
   ''' </summary>
   Private Sub RdbZeilNr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZeilNr.CheckedChanged
      chkTagOut.Enabled = rdbZeilNr.Checked
      pnlOut.Enabled = rdbZeilNr.Checked
   End Sub

   ''' <summary>
   ''' pnlOut.Enabled is written both here and in RdbZeilNr_CheckedChanged, so its final value comes
   ''' from whichever handler ran last.
   ''' </summary>
   Private Sub RdbNoOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNoOut.CheckedChanged
      pnlOut.Enabled = Not rdbNoOut.Checked
   End Sub

   ''' <summary>
   ''' An empty file name shows pink as a prompt for input. Any text at all restores the normal
   ''' window color.
   ''' </summary>
   Private Sub TxtFiNa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiNa.TextChanged
      'muss druch den Anwender verändert werden
      If txtFiNa.Text.Length > 0 Then
         txtFiNa.BackColor = SystemColors.Window
      Else
         txtFiNa.BackColor = Color.Pink
      End If
   End Sub

   ''' <summary>
   ''' Handles both combo boxes of level 1. The level's first tag box is enabled only if the joined
   ''' combo texts contain at least one character from sRecCode. Changing Enabled fires TxtTag11's
   ''' EnabledChanged handler, which then enables or disables the rest of the row's tag boxes in
   ''' turn.
   ''' </summary>
   Private Sub CmbRec11_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRec11.SelectedIndexChanged, cmbRec12.SelectedIndexChanged
      txtTag11.Enabled = (cmbRec11.Text + cmbRec12.Text).IndexOfAny(sRecCode) > -1
      SetCmbRecColor()
   End Sub

   Private Sub CmbRec21_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRec21.SelectedIndexChanged, cmbRec22.SelectedIndexChanged
      txtTag21.Enabled = (cmbRec21.Text + cmbRec22.Text).IndexOfAny(sRecCode) > -1
      SetCmbRecColor()
   End Sub

   Private Sub CmbRec31_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRec31.SelectedIndexChanged, cmbRec32.SelectedIndexChanged
      txtTag31.Enabled = (cmbRec31.Text + cmbRec32.Text).IndexOfAny(sRecCode) > -1
      SetCmbRecColor()
   End Sub

   Private Sub CmbRec41_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRec41.SelectedIndexChanged, cmbRec42.SelectedIndexChanged
      txtTag41.Enabled = (cmbRec41.Text + cmbRec42.Text).IndexOfAny(sRecCode) > -1
      SetCmbRecColor()
   End Sub

   Private Sub CmbRec51_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRec51.SelectedIndexChanged, cmbRec52.SelectedIndexChanged
      txtTag51.Enabled = (cmbRec51.Text + cmbRec52.Text).IndexOfAny(sRecCode) > -1
      SetCmbRecColor()
   End Sub

   Private Sub CmbRec61_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRec61.SelectedIndexChanged, cmbRec62.SelectedIndexChanged
      'nur wenn Satztypen existieren, kann hier ein Tag angegeben werden
      txtTag61.Enabled = (cmbRec61.Text + cmbRec62.Text).IndexOfAny(sRecCode) > -1
      SetCmbRecColor()
   End Sub

   ''' <summary>
   ''' Recomputes the record-type colors for all levels after any combo box change, because the
   ''' cmbRec11 check depends on every level.
   ''' </summary>
   Private Sub SetCmbRecColor()
      ' cmbRec11 acts as the form-wide indicator. It turns pink when none of the twelve combo
      ' boxes holds a record-type character, so at least one level somewhere must name a record
      ' type.
      cmbRec11.BackColor = IIf((cmbRec11.Text + cmbRec12.Text + cmbRec21.Text + cmbRec22.Text +
                                cmbRec31.Text + cmbRec32.Text + cmbRec41.Text + cmbRec42.Text + cmbRec51.Text + cmbRec52.Text + cmbRec61.Text + cmbRec62.Text).IndexOfAny(sRecCode) > -1,
                                SystemColors.Window, Color.Pink)
      ' The second combo box of a level turns pink when it repeats the first one. For example, "I"
      ' and "I" gives pink, "I" and "F" gives window, and a first box holding a single space
      ' always gives window.
      cmbRec12.BackColor = IIf((cmbRec11.Text = " " AndAlso cmbRec11.Text = " ") OrElse cmbRec11.Text <> cmbRec12.Text, SystemColors.Window, Color.Pink)
      cmbRec22.BackColor = IIf((cmbRec21.Text = " " AndAlso cmbRec21.Text = " ") OrElse cmbRec21.Text <> cmbRec22.Text, SystemColors.Window, Color.Pink)
      cmbRec32.BackColor = IIf((cmbRec31.Text = " " AndAlso cmbRec31.Text = " ") OrElse cmbRec31.Text <> cmbRec32.Text, SystemColors.Window, Color.Pink)
      cmbRec42.BackColor = IIf((cmbRec41.Text = " " AndAlso cmbRec41.Text = " ") OrElse cmbRec41.Text <> cmbRec42.Text, SystemColors.Window, Color.Pink)
      cmbRec52.BackColor = IIf((cmbRec51.Text = " " AndAlso cmbRec51.Text = " ") OrElse cmbRec51.Text <> cmbRec52.Text, SystemColors.Window, Color.Pink)
      cmbRec62.BackColor = IIf((cmbRec61.Text = " " AndAlso cmbRec61.Text = " ") OrElse cmbRec61.Text <> cmbRec62.Text, SystemColors.Window, Color.Pink)
   End Sub

   ''' <summary>
   ''' Runs on both text and enabled changes, so disabling the box from its combo handler also
   ''' resets its color. An enabled but empty first box is pink because a tag is required. When it
   ''' has text, the shared check with idx 1 also colors boxes 2 to 4.
   ''' </summary>
   Private Sub TxtTag11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag11.TextChanged, txtTag11.EnabledChanged
      If Not txtTag11.Enabled Then
         txtTag11.BackColor = SystemColors.Window
      Else
         If txtTag11.Text.Length > 0 Then
            SetTxtTagColor(txtTag11, 1, txtTag12, txtTag13, txtTag14)
         Else
            txtTag11.BackColor = Color.Pink
         End If
      End If
      ' The next box is enabled only when this one has text and is enabled itself. Its
      ' EnabledChanged handler continues the chain, so clearing box 1 disables boxes 2, 3 and 4
      ' one after another.
      txtTag12.Enabled = (txtTag11.Text.Length > 0 AndAlso txtTag11.Enabled)
   End Sub

   ''' <summary>
   ''' With idx 2, box 1's color is left alone, so the pink that box 1's own handler sets for an
   ''' empty field stays.
   ''' </summary>
   Private Sub TxtTag12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag12.TextChanged, txtTag12.EnabledChanged
      SetTxtTagColor(txtTag11, 2, txtTag12, txtTag13, txtTag14)
      txtTag13.Enabled = (txtTag12.Text.Length > 0 AndAlso txtTag12.Enabled)
   End Sub

   Private Sub TxtTag13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag13.TextChanged, txtTag13.EnabledChanged
      SetTxtTagColor(txtTag11, 3, txtTag12, txtTag13, txtTag14)
      txtTag14.Enabled = (txtTag13.Text.Length > 0 AndAlso txtTag13.Enabled)
   End Sub

   ''' <summary>
   ''' Box 4 is the last in the chain and has nothing to enable, so it reacts only to text changes.
   ''' </summary>
   Private Sub TxtTag14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag14.TextChanged
      SetTxtTagColor(txtTag11, 4, txtTag12, txtTag13, txtTag14)
   End Sub

   ''' <summary>
   ''' Levels 2 to 6 repeat the level 1 handlers with their own boxes. Any change to the rules has
   ''' to be made in all six copies.
   ''' </summary>
   Private Sub TxtTag21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag21.TextChanged, txtTag21.EnabledChanged
      If Not txtTag21.Enabled Then
         txtTag21.BackColor = SystemColors.Window
      Else
         If txtTag21.Text.Length > 0 Then
            SetTxtTagColor(txtTag21, 1, txtTag22, txtTag23, txtTag24)
         Else
            txtTag21.BackColor = Color.Pink
         End If
      End If
      txtTag22.Enabled = (txtTag21.Text.Length > 0 AndAlso txtTag21.Enabled)
   End Sub

   Private Sub TxtTag22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag22.TextChanged, txtTag22.EnabledChanged
      SetTxtTagColor(txtTag21, 2, txtTag22, txtTag23, txtTag24)
      txtTag23.Enabled = (txtTag22.Text.Length > 0 AndAlso txtTag22.Enabled)
   End Sub

   Private Sub TxtTag23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag23.TextChanged, txtTag23.EnabledChanged
      SetTxtTagColor(txtTag21, 3, txtTag22, txtTag23, txtTag24)
      txtTag24.Enabled = (txtTag23.Text.Length > 0 AndAlso txtTag23.Enabled)
   End Sub

   Private Sub TxtTag24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag24.TextChanged
      SetTxtTagColor(txtTag21, 4, txtTag22, txtTag23, txtTag24)
   End Sub

   Private Sub TxtTag31_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag31.TextChanged, txtTag31.EnabledChanged
      If Not txtTag31.Enabled Then
         txtTag31.BackColor = SystemColors.Window
      Else
         If txtTag31.Text.Length > 0 Then
            SetTxtTagColor(txtTag31, 1, txtTag32, txtTag33, txtTag34)
         Else
            txtTag31.BackColor = Color.Pink
         End If
      End If
      txtTag32.Enabled = (txtTag31.Text.Length > 0 AndAlso txtTag31.Enabled)
   End Sub

   Private Sub TxtTag32_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag32.TextChanged, txtTag32.EnabledChanged
      SetTxtTagColor(txtTag31, 2, txtTag32, txtTag33, txtTag34)
      txtTag33.Enabled = (txtTag32.Text.Length > 0 AndAlso txtTag32.Enabled)
   End Sub

   Private Sub TxtTag33_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag33.TextChanged, txtTag33.EnabledChanged
      SetTxtTagColor(txtTag31, 3, txtTag32, txtTag33, txtTag34)
      txtTag34.Enabled = (txtTag33.Text.Length > 0 AndAlso txtTag33.Enabled)
   End Sub

   Private Sub TxtTag34_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag34.TextChanged
      SetTxtTagColor(txtTag31, 4, txtTag32, txtTag33, txtTag34)
   End Sub

   Private Sub TxtTag41_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag41.TextChanged, txtTag41.EnabledChanged
      If Not txtTag41.Enabled Then
         txtTag41.BackColor = SystemColors.Window
      Else
         If txtTag41.Text.Length > 0 Then
            SetTxtTagColor(txtTag41, 1, txtTag42, txtTag43, txtTag44)
         Else
            txtTag41.BackColor = Color.Pink
         End If
      End If
      txtTag42.Enabled = (txtTag41.Text.Length > 0 AndAlso txtTag41.Enabled)
   End Sub

   Private Sub TxtTag42_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag42.TextChanged, txtTag42.EnabledChanged
      SetTxtTagColor(txtTag41, 2, txtTag42, txtTag43, txtTag44)
      txtTag43.Enabled = (txtTag42.Text.Length > 0 AndAlso txtTag42.Enabled)
   End Sub

   Private Sub TxtTag43_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag43.TextChanged, txtTag43.EnabledChanged
      SetTxtTagColor(txtTag41, 3, txtTag42, txtTag43, txtTag44)
      txtTag44.Enabled = (txtTag43.Text.Length > 0 AndAlso txtTag43.Enabled)
   End Sub

   Private Sub TxtTag44_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag44.TextChanged
      SetTxtTagColor(txtTag41, 4, txtTag42, txtTag43, txtTag44)
   End Sub

   Private Sub TxtTag51_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag51.TextChanged, txtTag51.EnabledChanged
      If Not txtTag51.Enabled Then
         txtTag51.BackColor = SystemColors.Window
      Else
         If txtTag51.Text.Length > 0 Then
            SetTxtTagColor(txtTag51, 1, txtTag52, txtTag53, txtTag54)
         Else
            txtTag51.BackColor = Color.Pink
         End If
      End If
      txtTag52.Enabled = (txtTag51.Text.Length > 0 AndAlso txtTag51.Enabled)
   End Sub

   Private Sub TxtTag52_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag52.TextChanged, txtTag52.EnabledChanged
      SetTxtTagColor(txtTag51, 2, txtTag52, txtTag53, txtTag54)
      txtTag53.Enabled = (txtTag52.Text.Length > 0 AndAlso txtTag52.Enabled)
   End Sub

   Private Sub TxtTag53_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag53.TextChanged, txtTag53.EnabledChanged
      SetTxtTagColor(txtTag51, 3, txtTag52, txtTag53, txtTag54)
      txtTag54.Enabled = (txtTag53.Text.Length > 0 AndAlso txtTag53.Enabled)
   End Sub

   Private Sub TxtTag54_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag54.TextChanged
      SetTxtTagColor(txtTag51, 4, txtTag52, txtTag53, txtTag54)
   End Sub

   Private Sub TxtTag61_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag61.TextChanged, txtTag61.EnabledChanged
      If Not txtTag61.Enabled Then
         txtTag61.BackColor = SystemColors.Window
      Else
         If txtTag61.Text.Length > 0 Then
            SetTxtTagColor(txtTag61, 1, txtTag62, txtTag63, txtTag64)
         Else
            txtTag61.BackColor = Color.Pink
         End If
      End If
      txtTag62.Enabled = (txtTag61.Text.Length > 0 AndAlso txtTag61.Enabled)
   End Sub

   Private Sub TxtTag62_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag62.TextChanged, txtTag62.EnabledChanged
      SetTxtTagColor(txtTag61, 2, txtTag62, txtTag63, txtTag64)
      txtTag63.Enabled = (txtTag62.Text.Length > 0 AndAlso txtTag62.Enabled)
   End Sub

   Private Sub TxtTag63_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag63.TextChanged, txtTag63.EnabledChanged
      SetTxtTagColor(txtTag61, 3, txtTag62, txtTag63, txtTag64)
      txtTag64.Enabled = (txtTag63.Text.Length > 0 AndAlso txtTag63.Enabled)
   End Sub

   Private Sub TxtTag64_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTag64.TextChanged
      SetTxtTagColor(txtTag61, 4, txtTag62, txtTag63, txtTag64)
   End Sub

   ''' <summary>
   ''' Checks the four tag boxes of one level. At most one of them may end in '-' or '+', and only
   ''' the second and later ones that do are marked pink. Box 1 is checked separately against one
   ''' fixed literal, and only when idx is 1.
   ''' </summary>
   Private Sub SetTxtTagColor(ByVal txt1 As TextBox, ByVal idx As Integer, ByVal txt2 As TextBox, ByVal txt3 As TextBox, ByVal txt4 As TextBox)
      'bestimmt und kontrolliert die Farbe von Tag-Eingaben
      Dim ac(3) As Byte
      ' ac(i) counts how many of boxes 1 to i end in '-' or '+'. IndexOf returns 1 or 2 for those
      ' characters and 0 for a trailing space. It also returns 0 for an empty box, where
      ' Substring(Max(0, -1)) gives "", so spaces and empty boxes are not counted.
      ac(0) = IIf(" -+".IndexOf(txt1.Text.Substring(Max(0, txt1.Text.Length - 1))) > 0, 1, 0)
      ac(1) = ac(0) + IIf(" -+".IndexOf(txt2.Text.Substring(Max(0, txt2.Text.Length - 1))) > 0, 1, 0)
      ac(2) = ac(1) + IIf(" -+".IndexOf(txt3.Text.Substring(Max(0, txt3.Text.Length - 1))) > 0, 1, 0)
      ac(3) = ac(2) + IIf(" -+".IndexOf(txt4.Text.Substring(Max(0, txt4.Text.Length - 1))) > 0, 1, 0)

      ' Only the idx 1 caller recolors box 1, and that caller runs only when box 1 has text.
      If idx = 1 Then txt1.BackColor = IIf(txt1.Text = "1 * -", Color.Pink, SystemColors.Window)
      If idx < 5 Then
         ' A box is pink when it ends in '-' or '+' itself (its count rose compared with the box
         ' before) and an earlier box already did. For example, "A+", "B", "C-", "" gives ac = 1,
         ' 1, 2, 2. Box 2 stays window, box 3 turns pink, and box 4 stays window because its count
         ' did not rise.
         txt2.BackColor = IIf(ac(1) > 1, Color.Pink, SystemColors.Window)
         txt3.BackColor = IIf(ac(2) > 1 AndAlso ac(2) <> ac(1), Color.Pink, SystemColors.Window)
         txt4.BackColor = IIf(ac(3) > 1 AndAlso ac(3) <> ac(2), Color.Pink, SystemColors.Window)
         Exit Sub
      End If
      txt1.BackColor = SystemColors.Window
      txt2.BackColor = SystemColors.Window
      txt3.BackColor = SystemColors.Window
      txt4.BackColor = SystemColors.Window
      WriteTss("")
   End Sub

   ''' <summary>
   ''' Lets the user pick the start folder, then runs the existence check on whatever the text box
   ''' now holds, whether the dialog was confirmed or cancelled.
   ''' </summary>
   Private Sub CmdStartFold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartFold.Click
      SelStartVerz()
      CheckStartFolderExists()
   End Sub

   ''' <summary>
   ''' Clears the status line, starts the folder dialog at the current entry when there is one, and
   ''' stores the choice with a trailing backslash.
   ''' </summary>
   Private Sub SelStartVerz()
      'wählt den PfadFilter
      WriteTss("")
      If txtStartFold.Text.Length > 0 Then
         fbdStartFold.SelectedPath = Base.BuildPath(txtStartFold.Text)
      End If
      ' OK stores the chosen path and gives the box the normal control color. Cancel leaves the
      ' old text in place but marks the box pink and shows message 9 on the status line.
      If fbdStartFold.ShowDialog() = Windows.Forms.DialogResult.OK Then
         txtStartFold.Text = fbdStartFold.SelectedPath + "\"
         txtStartFold.BackColor = SystemColors.Control
      Else
         WriteTss(lMs(9))
         txtStartFold.BackColor = Color.Pink
      End If
   End Sub

End Class
