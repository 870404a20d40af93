' Sets up the main form's working area once. After moving controls into spcMain.Panel2, it docks a
' fixed-height console strip at the bottom, stacks eleven task panels at the same spot below
' pnlTop, and hides all of them while pnlTop stays visible. Panel heights come from
' spcMain.Panel2.Height, pnlTop.Height and pnlConsole.Height, so the console block must run before
' the panel blocks; pnlE2ExcelMergeToCsv and pnlE3ExcelAnalysis copy
' pnlE1ExcelConvertToCsv.Height. Each combo box is cleared and refilled with strings fetched from
' StringLookup.GetString2 by integer key, and lists meant to match share the same keys in the same
' order. Header and comment-removal choices start disabled and custom-entry text boxes start
' hidden.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out pnlConsole and the task panels inside spcMain.Panel2, fills their option
    ''' lists from StringLookup with index 0 selected, and hides every task panel. The order of the
    ''' size steps matters: pnlConsole.Height and pnlE1ExcelConvertToCsv.Height are read by later blocks.
    ''' </summary>
    Private Sub InitializeLayout()
        ' Runs before any size is read from spcMain.Panel2 or the controls below. The
        ' measurements that follow are taken after it returns.
        MoveControlsToPanel2()
        ' Every later Height formula that subtracts pnlConsole.Height depends on this value.
        ' Changing it moves the bottom edge of each console-aware task panel by the same amount.
        pnlConsole.Height = 100
        ' The height is set before docking. Bottom docking keeps the panel's height and stretches
        ' its width to the parent, and txtConsoleDisplay.Width below is computed from that width.
        pnlConsole.Dock = DockStyle.Bottom
        ' This reads pnlConsole.Left after docking, so it follows wherever the dock put the
        ' panel's left edge. With that edge at 0, the text box gets a 1 pixel margin that matches
        ' Top = 1 below.
        txtConsoleDisplay.Left = pnlConsole.Left + 1
        txtConsoleDisplay.Top = 1
        ' The text box is 98 high when pnlConsole is 100, with a 1 pixel margin above and below.
        txtConsoleDisplay.Height = pnlConsole.Height - 2
        ' Leaves 120 pixels at the right for the two buttons. Example: pnlConsole 800 wide gives
        ' a text box 680 wide, and the 115 pixel buttons start 5 pixels past its right edge.
        txtConsoleDisplay.Width = pnlConsole.Width - 120
        ' Right is Left + Width, so this needs txtConsoleDisplay.Width from the line above. Moving
        ' this line earlier would place the button against the old width. cmdConsoleRun.Top is not
        ' set here and keeps its current value.
        cmdConsoleRun.Left = txtConsoleDisplay.Right + 5
        cmdConsoleRun.Width = 115
        ' This stacks Reset All 5 pixels under Run. Example: Run at Top 1 and 40 high gives Bottom
        ' 41, so Reset All starts at 46.
        cmdConsoleResetAll.Top = cmdConsoleRun.Bottom + 5
        cmdConsoleResetAll.Left = txtConsoleDisplay.Right + 5
        ' Both buttons get the same Left and Width, so they form one 115 pixel column to the right
        ' of the text box.
        cmdConsoleResetAll.Width = 115
        ' pnlConsole is hidden, but its Height still counts. Most task panels below subtract
        ' pnlConsole.Height, so the 100 pixels at the bottom stay free for it when it is shown.
        ' Visible does not change Height, so the hidden panel still reserves the space.
        pnlConsole.Visible = False

        ' Left 0 together with Width = spcMain.Panel2.Width below makes the panel span Panel2 from
        ' edge to edge. The same pair is repeated for every task panel.
        pnlE1ExcelConvertToCsv.Left = 0
        ' Every task panel uses pnlTop.Height as its Top, so the panels start
        ' directly below that grid. The panels are stacked in the same area, and only one should
        ' be shown at a time.
        pnlE1ExcelConvertToCsv.Top = pnlTop.Height
        ' The width is read once, here. This method sets fixed sizes and does not track later
        ' changes to Panel2's size.
        pnlE1ExcelConvertToCsv.Width = spcMain.Panel2.Width
        ' This is the height of the area between pnlTop and pnlConsole, less a 5
        ' pixel gap. Example: Panel2 600, grid 150 and pnlConsole 100 give 600 - 150 - 100 - 5 =
        ' 345. pnlConsole.Height must already be set when this runs, so keep it after the
        ' pnlConsole block.
        pnlE1ExcelConvertToCsv.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        ' No line in this method shows any task panel, so each one starts hidden while pnlTop is
        ' made visible at the end.
        pnlE1ExcelConvertToCsv.Visible = False

        ' Black text with AliceBlue alternating rows gives banded rows. The same two settings are
        ' applied to the Files and Folders grids of every task panel.
        dgvE1Files.DefaultCellStyle.ForeColor = Color.Black
        dgvE1Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        dgvE1Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvE1Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Clearing before adding makes the fill repeatable. A second call to InitializeLayout
        ' rebuilds the list instead of appending duplicates.
        cboE1ExcelFileType.Items.Clear()
        ' The display text comes from StringLookup.GetString2 by integer key. Lists that should
        ' line up do so because they pass the same keys in the same order.
        cboE1ExcelFileType.Items.Add(StringLookup.GetString2(-871710781))
        cboE1ExcelFileType.Items.Add(StringLookup.GetString2(-871710758))
        cboE1ExcelFileType.Items.Add(StringLookup.GetString2(-871710737))
        ' After Clear the selection is -1, so this changes it and raises SelectedIndexChanged for
        ' any attached handler at this point, before later panels are laid out. It must follow the
        ' Add calls: index 0 on an empty list throws ArgumentOutOfRangeException.
        cboE1ExcelFileType.SelectedIndex = 0

        cboE1ConvertSheets.Items.Clear()
        ' These two keys belong to this list only. cboE2MergeSheets and cboE3AnalyseSheets use
        ' different key pairs, so their indexes are not interchangeable with this one.
        cboE1ConvertSheets.Items.Add(StringLookup.GetString2(-871710733))
        cboE1ConvertSheets.Items.Add(StringLookup.GetString2(-871710813))
        cboE1ConvertSheets.SelectedIndex = 0

        ' The same six keys, in the same order, fill cboE2DelimitChar, cboC1DelimitChar, cboC4DelimitChar
        ' and cboC5DelimitChar. Reordering one list alone changes what its indexes mean compared
        ' with the rest.
        cboE1DelimitChar.Items.Clear()
        cboE1DelimitChar.Items.Add(StringLookup.GetString2(-871712674))
        cboE1DelimitChar.Items.Add(StringLookup.GetString2(-871712658))
        cboE1DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboE1DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboE1DelimitChar.Items.Add(StringLookup.GetString2(-871712750))
        cboE1DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        ' Index 0 of this list has the same key as index 0 of cboE2DelimitChar, cboC1DelimitChar,
        ' cboC4DelimitChar and cboC5DelimitChar.
        cboE1DelimitChar.SelectedIndex = 0

        cboE1Linefeed.Items.Clear()
        ' These three keys, in this order, are shared with cboE2Linefeed, so E1 and E2 line-feed
        ' indexes match one to one.
        cboE1Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboE1Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboE1Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboE1Linefeed.SelectedIndex = 0

        cboE1Header.Items.Clear()
        ' These two keys fill every Header list in this method (E1, E2, C1, C2, C3, C4) in the
        ' same order.
        cboE1Header.Items.Add(StringLookup.GetString2(-871712533))
        cboE1Header.Items.Add(StringLookup.GetString2(-871712620))
        cboE1Header.SelectedIndex = 0
        ' Assigning False raises CheckedChanged only when the box was checked. The next lines
        ' therefore disable the header combo and label directly instead of relying on a handler.
        chkE1Header.Checked = False

        cboE1Header.Enabled = False

        lblE1Header.Enabled = False

        cboE1FieldEnclosure.Items.Clear()
        ' These two keys appear only in the E1 and E2 FieldEnclosure lists.
        cboE1FieldEnclosure.Items.Add(StringLookup.GetString2(-871712580))
        cboE1FieldEnclosure.Items.Add(StringLookup.GetString2(-871712407))
        cboE1FieldEnclosure.SelectedIndex = 0

        cboE1FieldEnclosureChar.Items.Clear()
        ' The first key here is also the first key of every EscapeEnclosureChar list. At index 0
        ' this list and its escape partner both show that same entry.
        cboE1FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboE1FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        cboE1FieldEnclosureChar.SelectedIndex = 0
        ' Set visible explicitly here. The matching E2 lists below do not set Visible, so they
        ' keep whatever value they already had.
        cboE1FieldEnclosureChar.Visible = True

        cboE1EscapeEnclosureChar.Items.Clear()
        cboE1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        ' The second key differs from cboE1FieldEnclosureChar's second key, so only index 0 means
        ' the same entry in both lists.
        cboE1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboE1EscapeEnclosureChar.SelectedIndex = 0
        cboE1EscapeEnclosureChar.Visible = True

        ' Same placement rule as pnlE1ExcelConvertToCsv: flush left, directly below pnlTop, full
        ' Panel2 width.
        pnlE2ExcelMergeToCsv.Left = 0
        pnlE2ExcelMergeToCsv.Top = pnlTop.Height
        pnlE2ExcelMergeToCsv.Width = spcMain.Panel2.Width
        ' This copies pnlE1ExcelConvertToCsv.Height instead of recomputing it, so it must stay after the
        ' pnlE1ExcelConvertToCsv block. The result equals the same Panel2 formula.
        pnlE2ExcelMergeToCsv.Height = pnlE1ExcelConvertToCsv.Height
        ' Hidden like every other task panel. It occupies the same rectangle as
        ' pnlE1ExcelConvertToCsv, so showing both at once would overlap them.
        pnlE2ExcelMergeToCsv.Visible = False

        ' Same grid styling as the E1 grids.
        dgvE2Files.DefaultCellStyle.ForeColor = Color.Black
        dgvE2Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        dgvE2Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvE2Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Same lookup keys in the same order as cboE1ExcelFileType and cboE3ExcelFileType. A given
        ' index means the same entry in all three only while the three lists stay identical.
        cboE2ExcelFileType.Items.Clear()
        cboE2ExcelFileType.Items.Add(StringLookup.GetString2(-871710781))
        cboE2ExcelFileType.Items.Add(StringLookup.GetString2(-871710758))
        cboE2ExcelFileType.Items.Add(StringLookup.GetString2(-871710737))
        cboE2ExcelFileType.SelectedIndex = 0

        cboE2MergeSheets.Items.Clear()
        ' These two keys are used by this list only and differ from the E1 ConvertSheets pair.
        cboE2MergeSheets.Items.Add(StringLookup.GetString2(-871712275))
        cboE2MergeSheets.Items.Add(StringLookup.GetString2(-871712365))
        cboE2MergeSheets.SelectedIndex = 0

        cboE2DelimitChar.Items.Clear()
        cboE2DelimitChar.Items.Add(StringLookup.GetString2(-871712674))
        cboE2DelimitChar.Items.Add(StringLookup.GetString2(-871712658))
        cboE2DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboE2DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboE2DelimitChar.Items.Add(StringLookup.GetString2(-871712750))
        cboE2DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        cboE2DelimitChar.SelectedIndex = 0

        ' Matches cboE1Linefeed key for key, unlike the four-entry C lists that put an extra key
        ' first.
        cboE2Linefeed.Items.Clear()
        cboE2Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboE2Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboE2Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboE2Linefeed.SelectedIndex = 0

        cboE2Header.Items.Clear()
        cboE2Header.Items.Add(StringLookup.GetString2(-871712533))
        cboE2Header.Items.Add(StringLookup.GetString2(-871712620))
        cboE2Header.SelectedIndex = 0
        ' As with E1, the header combo and label are disabled on the following lines rather than
        ' through a CheckedChanged handler.
        chkE2Header.Checked = False

        cboE2Header.Enabled = False
        lblE2Header.Enabled = False

        ' Same two keys as cboE1FieldEnclosure, in the same order.
        cboE2FieldEnclosure.Items.Clear()
        cboE2FieldEnclosure.Items.Add(StringLookup.GetString2(-871712580))
        cboE2FieldEnclosure.Items.Add(StringLookup.GetString2(-871712407))
        cboE2FieldEnclosure.SelectedIndex = 0

        cboE2FieldEnclosureChar.Items.Clear()
        cboE2FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboE2FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        ' Unlike cboE1FieldEnclosureChar, Visible is not set here or for cboE2EscapeEnclosureChar.
        cboE2FieldEnclosureChar.SelectedIndex = 0

        cboE2EscapeEnclosureChar.Items.Clear()
        cboE2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboE2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboE2EscapeEnclosureChar.SelectedIndex = 0

        ' Third panel stacked in the same area below pnlTop.
        pnlE3ExcelAnalysis.Left = 0
        pnlE3ExcelAnalysis.Top = pnlTop.Height
        pnlE3ExcelAnalysis.Width = spcMain.Panel2.Width
        ' This also takes pnlE1ExcelConvertToCsv.Height and depends on that block running first.
        pnlE3ExcelAnalysis.Height = pnlE1ExcelConvertToCsv.Height
        pnlE3ExcelAnalysis.Visible = False

        ' Same grid styling as the E1 and E2 grids.
        dgvE3Files.DefaultCellStyle.ForeColor = Color.Black
        dgvE3Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvE3Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvE3Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        cboE3ExcelFileType.Items.Clear()
        cboE3ExcelFileType.Items.Add(StringLookup.GetString2(-871710781))
        cboE3ExcelFileType.Items.Add(StringLookup.GetString2(-871710758))
        cboE3ExcelFileType.Items.Add(StringLookup.GetString2(-871710737))
        cboE3ExcelFileType.SelectedIndex = 0

        cboE3AnalyseSheets.Items.Clear()
        ' This list's two keys appear nowhere else in this method.
        cboE3AnalyseSheets.Items.Add(StringLookup.GetString2(-871712180))
        cboE3AnalyseSheets.Items.Add(StringLookup.GetString2(-871712132))
        cboE3AnalyseSheets.SelectedIndex = 0

        ' The all-sheets list, the target common-sheets list, their labels and the add/remove
        ' buttons all start hidden, and this method does not show them.
        lblE3AllSheets.Visible = False
        lstE3AllSheets.Visible = False
        lblE3TargetCommonSheets.Visible = False
        lstE3TargetCommonSheets.Visible = False
        cmdE3RemoveCommonSheet.Visible = False
        cmdE3AddCommonSheet.Visible = False

        ' Same placement as the E panels.
        pnlC1CsvMergeToCsv.Left = 0
        pnlC1CsvMergeToCsv.Top = pnlTop.Height
        pnlC1CsvMergeToCsv.Width = spcMain.Panel2.Width
        ' Recomputed from the formula rather than copied from pnlE1ExcelConvertToCsv.Height. With
        ' Panel2, pnlTop and pnlConsole unchanged in between, both give the same value, e.g. 345
        ' for the 600/150/100 example.
        pnlC1CsvMergeToCsv.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        pnlC1CsvMergeToCsv.Visible = False

        dgvC1Files.DefaultCellStyle.ForeColor = Color.Black
        dgvC1Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvC1Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvC1Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Same header keys as the E lists. The box starts unchecked, and the combo and label are
        ' disabled directly below.
        cboC1Header.Items.Clear()
        cboC1Header.Items.Add(StringLookup.GetString2(-871712533))
        cboC1Header.Items.Add(StringLookup.GetString2(-871712620))
        cboC1Header.SelectedIndex = 0
        chkC1Header.Checked = False

        cboC1Header.Enabled = False

        lblC1Header.Enabled = False

        cboC1CommentChars.Items.Clear()
        ' Five keys, shared in this order with cboC2CommentChars through cboC5CommentChars. The
        ' last key is the same as the last key of every DelimitChar list and of cboC21SheetName.
        cboC1CommentChars.Items.Add(StringLookup.GetString2(-871712209))
        cboC1CommentChars.Items.Add(StringLookup.GetString2(-871712206))
        cboC1CommentChars.Items.Add(StringLookup.GetString2(-871712063))
        cboC1CommentChars.Items.Add(StringLookup.GetString2(-871712035))
        cboC1CommentChars.Items.Add(StringLookup.GetString2(-871712798))
        cboC1CommentChars.SelectedIndex = 0
        cboC1CommentChars.Visible = True

        ' The free-text comment box starts hidden while the comment combo is shown at index 0.
        txtC1CommentChars.Visible = False

        cboC1DelimitChar.Items.Clear()
        cboC1DelimitChar.Items.Add(StringLookup.GetString2(-871712674))
        cboC1DelimitChar.Items.Add(StringLookup.GetString2(-871712658))
        cboC1DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboC1DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboC1DelimitChar.Items.Add(StringLookup.GetString2(-871712750))
        cboC1DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        cboC1DelimitChar.SelectedIndex = 0
        cboC1DelimitChar.Visible = True

        cboC1TargetFileType.Items.Clear()
        ' These two keys fill every TargetFileType list (C1 to C5) in the same order.
        cboC1TargetFileType.Items.Add(StringLookup.GetString2(-871712012))
        cboC1TargetFileType.Items.Add(StringLookup.GetString2(-871712008))
        cboC1TargetFileType.SelectedIndex = 0

        cboC1FieldEnclosureChar.Items.Clear()
        cboC1FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC1FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        cboC1FieldEnclosureChar.SelectedIndex = 0
        cboC1FieldEnclosureChar.Visible = True

        cboC1EscapeEnclosureChar.Items.Clear()
        cboC1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC1EscapeEnclosureChar.SelectedIndex = 0
        cboC1EscapeEnclosureChar.Visible = True

        ' This list puts one extra key before the three used by cboE1Linefeed. Index n here matches index
        ' n - 1 in cboE1Linefeed. cboC2Linefeed, cboC3Linefeed and both cboC5Linefeed lists have the
        ' same layout.
        cboC1Linefeed.Items.Clear()
        cboC1Linefeed.Items.Add(StringLookup.GetString2(-871712116))
        cboC1Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboC1Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboC1Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboC1Linefeed.SelectedIndex = 0
        cboC1Linefeed.Visible = True

        ' The custom line-feed text box starts hidden while cboC1Linefeed shows index 0.
        txtC1CustomLinefeed.Visible = False

        cboC1RemoveCommentLines.Items.Clear()
        ' Two keys, the same pair as cboC3RemoveCommentLines. The combo and its label start
        ' disabled.
        cboC1RemoveCommentLines.Items.Add(StringLookup.GetString2(-871707245))
        cboC1RemoveCommentLines.Items.Add(StringLookup.GetString2(-871712098))
        cboC1RemoveCommentLines.SelectedIndex = 0
        cboC1RemoveCommentLines.Enabled = False

        lblC1RemoveCommentLines.Enabled = False

        ' Same placement and console-aware height formula as pnlC1CsvMergeToCsv.
        pnlC2CsvConvertToExcel.Left = 0
        pnlC2CsvConvertToExcel.Top = pnlTop.Height
        pnlC2CsvConvertToExcel.Width = spcMain.Panel2.Width
        pnlC2CsvConvertToExcel.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        pnlC2CsvConvertToExcel.Visible = False

        dgvC2Files.DefaultCellStyle.ForeColor = Color.Black
        dgvC2Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvC2Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvC2Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Same header setup as C1: unchecked, with combo and label disabled directly.
        cboC2Header.Items.Clear()
        cboC2Header.Items.Add(StringLookup.GetString2(-871712533))
        cboC2Header.Items.Add(StringLookup.GetString2(-871712620))
        cboC2Header.SelectedIndex = 0
        chkC2Header.Checked = False

        cboC2Header.Enabled = False

        lblC2Header.Enabled = False

        cboC2Linefeed.Items.Clear()
        ' Same four-key layout as cboC1Linefeed, with the extra key at index 0.
        cboC2Linefeed.Items.Add(StringLookup.GetString2(-871712116))
        cboC2Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboC2Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboC2Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboC2Linefeed.SelectedIndex = 0
        cboC2Linefeed.Visible = True

        txtC2CustomLinefeed.Visible = False

        ' Same five comment keys as cboC1CommentChars.
        cboC2CommentChars.Items.Clear()
        cboC2CommentChars.Items.Add(StringLookup.GetString2(-871712209))
        cboC2CommentChars.Items.Add(StringLookup.GetString2(-871712206))
        cboC2CommentChars.Items.Add(StringLookup.GetString2(-871712063))
        cboC2CommentChars.Items.Add(StringLookup.GetString2(-871712035))
        cboC2CommentChars.Items.Add(StringLookup.GetString2(-871712798))
        cboC2CommentChars.SelectedIndex = 0
        cboC2CommentChars.Visible = True

        ' This shares keys with cboE1DelimitChar at positions 2, 3 and 5, but positions 0, 1 and 4
        ' differ. The two lists are not interchangeable by index.
        cboC2DelimitChar.Items.Clear()
        cboC2DelimitChar.Items.Add(StringLookup.GetString2(-871712073))
        cboC2DelimitChar.Items.Add(StringLookup.GetString2(-871711930))
        cboC2DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboC2DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboC2DelimitChar.Items.Add(StringLookup.GetString2(-871711919))
        cboC2DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        cboC2DelimitChar.SelectedIndex = 0

        ' Same two keys as the E1 and C1 FieldEnclosureChar lists.
        cboC2FieldEnclosureChar.Items.Clear()
        cboC2FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC2FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        cboC2FieldEnclosureChar.SelectedIndex = 0
        cboC2FieldEnclosureChar.Visible = True

        ' Same escape keys as the other EscapeEnclosureChar lists except cboC3's partner list,
        ' which has its own field keys.
        cboC2EscapeEnclosureChar.Items.Clear()
        cboC2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC2EscapeEnclosureChar.SelectedIndex = 0
        cboC2EscapeEnclosureChar.Visible = True

        ' Same target-type keys as cboC1TargetFileType.
        cboC2TargetFileType.Items.Clear()
        cboC2TargetFileType.Items.Add(StringLookup.GetString2(-871712012))
        cboC2TargetFileType.Items.Add(StringLookup.GetString2(-871712008))
        cboC2TargetFileType.SelectedIndex = 0

        ' Unlike the other check boxes in this method, this one starts checked. cboC2RemoveCommentLines
        ' and lblC2RemoveCommentLines below are still disabled directly.
        optC2ConvertToXls.Checked = True

        ' Holds only the first of the two keys used by cboC1RemoveCommentLines, so index 0 is its
        ' only selectable entry.
        cboC2RemoveCommentLines.Items.Clear()
        cboC2RemoveCommentLines.Items.Add(StringLookup.GetString2(-871707245))
        cboC2RemoveCommentLines.SelectedIndex = 0
        cboC2RemoveCommentLines.Enabled = False

        lblC2RemoveCommentLines.Enabled = False

        cboC21SheetName.Items.Clear()
        ' This list's first key is its own; its second key is the one that ends the DelimitChar
        ' and CommentChars lists.
        cboC21SheetName.Items.Add(StringLookup.GetString2(-871711903))
        cboC21SheetName.Items.Add(StringLookup.GetString2(-871712798))
        cboC21SheetName.SelectedIndex = 0

        cboC3RemoveRecords.Items.Clear()
        ' Two keys used only by this list. It is filled before pnlC3CsvSubtractTocsv is placed,
        ' which has no effect because no size is read here.
        cboC3RemoveRecords.Items.Add(StringLookup.GetString2(-871711882))
        cboC3RemoveRecords.Items.Add(StringLookup.GetString2(-871711976))
        cboC3RemoveRecords.SelectedIndex = 0

        ' Visible is set here, while this combo's items, selection and Enabled = False are set
        ' further down in the C3 block.
        cboC3RemoveCommentLines.Visible = True

        ' Same placement and console-aware height as the other C panels.
        pnlC3CsvSubtractTocsv.Left = 0
        pnlC3CsvSubtractTocsv.Top = pnlTop.Height
        pnlC3CsvSubtractTocsv.Width = spcMain.Panel2.Width
        pnlC3CsvSubtractTocsv.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        pnlC3CsvSubtractTocsv.Visible = False

        dgvC3Files.DefaultCellStyle.ForeColor = Color.Black
        dgvC3Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvC3Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvC3Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Uses the cboC2DelimitChar keys, not the cboE1DelimitChar ones, so C2 and C3 indexes
        ' match each other but not E1's.
        cboC3DelimitChar.Items.Clear()
        cboC3DelimitChar.Items.Add(StringLookup.GetString2(-871712073))
        cboC3DelimitChar.Items.Add(StringLookup.GetString2(-871711930))
        cboC3DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboC3DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboC3DelimitChar.Items.Add(StringLookup.GetString2(-871711919))
        cboC3DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        cboC3DelimitChar.SelectedIndex = 0

        ' Cleared and hidden. It is the only custom delimiter text box this method touches.
        txtC3CustomDelimitChar.Clear()
        txtC3CustomDelimitChar.Visible = False

        cboC3TargetFileType.Items.Clear()
        cboC3TargetFileType.Items.Add(StringLookup.GetString2(-871712012))
        cboC3TargetFileType.Items.Add(StringLookup.GetString2(-871712008))
        cboC3TargetFileType.SelectedIndex = 0

        ' Same header setup as the other C panels.
        cboC3Header.Items.Clear()
        cboC3Header.Items.Add(StringLookup.GetString2(-871712533))
        cboC3Header.Items.Add(StringLookup.GetString2(-871712620))
        cboC3Header.SelectedIndex = 0
        chkC3Header.Checked = False

        cboC3Header.Enabled = False

        lblC3Header.Enabled = False

        ' Same four-key line-feed layout as C1 and C2.
        cboC3Linefeed.Items.Clear()
        cboC3Linefeed.Items.Add(StringLookup.GetString2(-871712116))
        cboC3Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboC3Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboC3Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboC3Linefeed.SelectedIndex = 0
        cboC3Linefeed.Visible = True

        txtC3CustomLinefeed.Visible = False

        cboC3FieldEnclosureChar.Items.Clear()
        ' Both keys here are unique to this list, so index 0 is a different entry from index 0 of
        ' the other FieldEnclosureChar lists.
        cboC3FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871711793))
        cboC3FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871711771))
        cboC3FieldEnclosureChar.SelectedIndex = 0

        ' Same escape keys as the other EscapeEnclosureChar lists.
        cboC3EscapeEnclosureChar.Items.Clear()
        cboC3EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC3EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC3EscapeEnclosureChar.SelectedIndex = 0

        cboC3RemoveCommentLines.Items.Clear()
        cboC3RemoveCommentLines.Items.Add(StringLookup.GetString2(-871707245))
        cboC3RemoveCommentLines.Items.Add(StringLookup.GetString2(-871712098))
        cboC3RemoveCommentLines.SelectedIndex = 0
        cboC3RemoveCommentLines.Enabled = False

        lblC3RemoveCommentLines.Enabled = False

        ' Same five comment keys as C1 and C2. Unlike those, Visible is not set for this combo.
        cboC3CommentChars.Items.Clear()
        cboC3CommentChars.Items.Add(StringLookup.GetString2(-871712209))
        cboC3CommentChars.Items.Add(StringLookup.GetString2(-871712206))
        cboC3CommentChars.Items.Add(StringLookup.GetString2(-871712063))
        cboC3CommentChars.Items.Add(StringLookup.GetString2(-871712035))
        cboC3CommentChars.Items.Add(StringLookup.GetString2(-871712798))
        cboC3CommentChars.SelectedIndex = 0

        ' Fourth C panel, placed and sized like the others.
        pnlC4CsvRemoveRowsCols.Left = 0
        pnlC4CsvRemoveRowsCols.Top = pnlTop.Height
        pnlC4CsvRemoveRowsCols.Width = spcMain.Panel2.Width
        pnlC4CsvRemoveRowsCols.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        pnlC4CsvRemoveRowsCols.Visible = False

        dgvC4Files.DefaultCellStyle.ForeColor = Color.Black
        dgvC4Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvC4Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvC4Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Same header setup as the other C panels.
        cboC4Header.Items.Clear()
        cboC4Header.Items.Add(StringLookup.GetString2(-871712533))
        cboC4Header.Items.Add(StringLookup.GetString2(-871712620))
        cboC4Header.SelectedIndex = 0
        chkC4Header.Checked = False

        cboC4Header.Enabled = False

        lblC4Header.Enabled = False

        ' Same five comment keys; the free-text box below starts hidden.
        cboC4CommentChars.Items.Clear()
        cboC4CommentChars.Items.Add(StringLookup.GetString2(-871712209))
        cboC4CommentChars.Items.Add(StringLookup.GetString2(-871712206))
        cboC4CommentChars.Items.Add(StringLookup.GetString2(-871712063))
        cboC4CommentChars.Items.Add(StringLookup.GetString2(-871712035))
        cboC4CommentChars.Items.Add(StringLookup.GetString2(-871712798))
        cboC4CommentChars.SelectedIndex = 0
        cboC4CommentChars.Visible = True

        txtC4CommentChars.Visible = False

        cboC4DelimitChar.Items.Clear()
        cboC4DelimitChar.Items.Add(StringLookup.GetString2(-871712674))
        cboC4DelimitChar.Items.Add(StringLookup.GetString2(-871712658))
        cboC4DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboC4DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboC4DelimitChar.Items.Add(StringLookup.GetString2(-871712750))
        cboC4DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        cboC4DelimitChar.SelectedIndex = 0
        cboC4DelimitChar.Visible = True

        ' Same target-type keys as the other C panels.
        cboC4TargetFileType.Items.Clear()
        cboC4TargetFileType.Items.Add(StringLookup.GetString2(-871712012))
        cboC4TargetFileType.Items.Add(StringLookup.GetString2(-871712008))
        cboC4TargetFileType.SelectedIndex = 0

        cboC4FieldEnclosureChar.Items.Clear()
        cboC4FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC4FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        cboC4FieldEnclosureChar.SelectedIndex = 0
        cboC4FieldEnclosureChar.Visible = True

        cboC4EscapeEnclosureChar.Items.Clear()
        cboC4EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC4EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC4EscapeEnclosureChar.SelectedIndex = 0
        cboC4EscapeEnclosureChar.Visible = True

        ' Same four-key line-feed layout; the custom text box below starts hidden.
        cboC4Linefeed.Items.Clear()
        cboC4Linefeed.Items.Add(StringLookup.GetString2(-871712116))
        cboC4Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboC4Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboC4Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboC4Linefeed.SelectedIndex = 0
        cboC4Linefeed.Visible = True

        txtC4CustomLinefeed.Visible = False

        ' Fifth C panel, same rectangle as the other task panels.
        pnlC5CsvAnalysis.Left = 0
        pnlC5CsvAnalysis.Top = pnlTop.Height
        pnlC5CsvAnalysis.Width = spcMain.Panel2.Width
        pnlC5CsvAnalysis.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        pnlC5CsvAnalysis.Visible = False

        dgvC5Files.DefaultCellStyle.ForeColor = Color.Black
        dgvC5Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvC5Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvC5Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Only the check box is reset. This method fills and disables no C5 header combo.
        chkC5Header.Checked = False

        ' Same five comment keys as the other CommentChars lists.
        cboC5CommentChars.Items.Clear()
        cboC5CommentChars.Items.Add(StringLookup.GetString2(-871712209))
        cboC5CommentChars.Items.Add(StringLookup.GetString2(-871712206))
        cboC5CommentChars.Items.Add(StringLookup.GetString2(-871712063))
        cboC5CommentChars.Items.Add(StringLookup.GetString2(-871712035))
        cboC5CommentChars.Items.Add(StringLookup.GetString2(-871712798))
        cboC5CommentChars.SelectedIndex = 0
        cboC5CommentChars.Visible = True

        txtC5CommentChars.Visible = False

        cboC5DelimitChar.Items.Clear()
        cboC5DelimitChar.Items.Add(StringLookup.GetString2(-871712674))
        cboC5DelimitChar.Items.Add(StringLookup.GetString2(-871712658))
        cboC5DelimitChar.Items.Add(StringLookup.GetString2(-871712646))
        cboC5DelimitChar.Items.Add(StringLookup.GetString2(-871712756))
        cboC5DelimitChar.Items.Add(StringLookup.GetString2(-871712750))
        cboC5DelimitChar.Items.Add(StringLookup.GetString2(-871712798))
        cboC5DelimitChar.SelectedIndex = 0
        cboC5DelimitChar.Visible = True

        ' Same target-type keys as C1 to C4.
        cboC5TargetFileType.Items.Clear()
        cboC5TargetFileType.Items.Add(StringLookup.GetString2(-871712012))
        cboC5TargetFileType.Items.Add(StringLookup.GetString2(-871712008))
        cboC5TargetFileType.SelectedIndex = 0

        cboC5FieldEnclosureChar.Items.Clear()
        cboC5FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC5FieldEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        cboC5FieldEnclosureChar.SelectedIndex = 0
        cboC5FieldEnclosureChar.Visible = True

        cboC5EscapeEnclosureChar.Items.Clear()
        cboC5EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        cboC5EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC5EscapeEnclosureChar.SelectedIndex = 0
        cboC5EscapeEnclosureChar.Visible = True

        ' Same four-key line-feed layout as the other C panels.
        cboC5Linefeed.Items.Clear()
        cboC5Linefeed.Items.Add(StringLookup.GetString2(-871712116))
        cboC5Linefeed.Items.Add(StringLookup.GetString2(-871712733))
        cboC5Linefeed.Items.Add(StringLookup.GetString2(-871712572))
        cboC5Linefeed.Items.Add(StringLookup.GetString2(-871712551))
        cboC5Linefeed.SelectedIndex = 0
        cboC5Linefeed.Visible = True

        txtC5CustomLinefeed.Visible = False

        ' File-operation panel, same rectangle and console-aware height as the others.
        pnlF1FileOperation.Left = 0
        pnlF1FileOperation.Top = pnlTop.Height
        pnlF1FileOperation.Width = spcMain.Panel2.Width
        pnlF1FileOperation.Height = spcMain.Panel2.Height - pnlTop.Height - pnlConsole.Height - 5
        pnlF1FileOperation.Visible = False

        dgvF1Files.DefaultCellStyle.ForeColor = Color.Black
        dgvF1Files.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        dgvF1Folders.DefaultCellStyle.ForeColor = Color.Black
        dgvF1Folders.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Four keys with no SelectedIndex set, so after Clear this list starts with no selection
        ' (-1) and no SelectedIndexChanged is raised here.
        cboF1Operation.Items.Clear()
        cboF1Operation.Items.Add(StringLookup.GetString2(-871711757))
        cboF1Operation.Items.Add(StringLookup.GetString2(-871711860))
        cboF1Operation.Items.Add(StringLookup.GetString2(-871711843))
        cboF1Operation.Items.Add(StringLookup.GetString2(-871711832))

        ' All condition and value inputs start hidden; this method shows none of them.
        lblF1ConditionNote.Visible = False
        cboF1Condition2.Visible = False
        lblF1Value1.Visible = False
        txtF1Value.Visible = False
        chkF1CaseSensitive.Visible = False
        dtpF1DateValue.Visible = False
        lblF1RenameApproach.Visible = False

        ' Three keys with no selection set, and the list starts hidden.
        cboF1RenameApproach.Items.Clear()
        cboF1RenameApproach.Items.Add(StringLookup.GetString2(-871711813))
        cboF1RenameApproach.Items.Add(StringLookup.GetString2(-871725992))
        cboF1RenameApproach.Items.Add(StringLookup.GetString2(-871726066))
        cboF1RenameApproach.Visible = False

        ' The delete warning, the rename inputs and the output-folder row all start hidden.
        lblF1DeleteWarning.Visible = False
        chkF1RenIncExt.Visible = False
        lblF1Rename1.Visible = False
        lblF1Rename2.Visible = False
        txtF1Rename1.Visible = False
        chkF1RenCaseSensitive.Visible = False
        txtF1Rename2.Visible = False
        lblF1OutputFolder.Visible = False
        txtF1OutputFolder.Visible = False
        cmdF1OutputFolderPath.Visible = False
        cmdF1ViewOutputFolder.Visible = False

        ' Same Top, Left and Width as the task panels, but its height differs (see below).
        pnlLicense.Left = 0
        pnlLicense.Top = pnlTop.Height
        pnlLicense.Width = spcMain.Panel2.Width
        ' pnlLicense leaves out pnlConsole.Height, so it reaches 100 pixels lower than the
        ' other task panels and covers the strip kept for pnlConsole. With Panel2 600 high and
        ' pnlTop 150 high it is 445 high, against 345 for the others.
        pnlLicense.Height = spcMain.Panel2.Height - pnlTop.Height - 5
        pnlLicense.Visible = False

        pnlSettings.Left = 0
        pnlSettings.Top = pnlTop.Height
        pnlSettings.Width = spcMain.Panel2.Width
        ' pnlSettings uses the same formula as pnlLicense. It also runs down over the
        ' pnlConsole strip, unlike pnlE1ExcelConvertToCsv and its siblings.
        pnlSettings.Height = spcMain.Panel2.Height - pnlTop.Height - 5
        pnlSettings.Visible = False

        ' Cleared so a repeated call does not append a second copy of the encoding list.
        cboSEncodingOther.Items.Clear()

        ' Adds one item per EncodingInfo in the array from System.Text.Encoding.GetEncodings, in
        ' that array's order. No item is selected afterwards.
        For i As Int32 = 0 To System.Text.Encoding.GetEncodings().Length - 1
            ' Each item joins the encoding's DisplayName, a StringLookup string, its Name, and
            ' another StringLookup string. Items that share a DisplayName still differ by Name.
            cboSEncodingOther.Items.Add(System.Text.Encoding.GetEncodings()(i).DisplayName & StringLookup.GetString2(-871701065) & System.Text.Encoding.GetEncodings()(i).Name & StringLookup.GetString2(-871701264))
        Next

        ' The whole settings tab control starts disabled, along with every control inside it.
        tabSettings.Enabled = False

        ' Matching pnlE1ExcelConvertToCsv.Width makes the grid span the full width of Panel2, the same width
        ' given to every task panel.
        pnlTop.Width = pnlE1ExcelConvertToCsv.Width
        ' The only panel this method makes visible; all task panels and pnlConsole stay hidden.
        pnlTop.Visible = True

    End Sub


End Class
