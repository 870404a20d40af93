Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out ResultPanel and the task panels inside MainSplitter.Panel2, fills their option
    ''' lists from StringLookup with index 0 selected, and hides every task panel. The order of the
    ''' size steps matters: ResultPanel.Height and ContentPanel.Height are read by later blocks.
    ''' </summary>
    Private Sub InitializeLayout()
        ' Runs before any size is read from MainSplitter.Panel2 or the controls below. The
        ' measurements that follow are taken after it returns.
        MoveControlsToPanel2()
        ResultPanel.Height = 100
        ' The height is set before docking. Bottom docking keeps the panel's height and stretches
        ' its width to the parent, and OutputTextBox.Width below is computed from that width.
        ResultPanel.Dock = DockStyle.Bottom
        OutputTextBox.Left = ResultPanel.Left + 1
        OutputTextBox.Top = 1
        ' The text box is 98 high when ResultPanel is 100, with a 1 pixel margin above and below.
        OutputTextBox.Height = ResultPanel.Height - 2
        ' Leaves 110 pixels at the right for the two buttons. Example: ResultPanel 800 wide gives
        ' a text box 690 wide, and the buttons start 5 pixels past its right edge.
        OutputTextBox.Width = ResultPanel.Width - 110
        GetExportButton.Left = OutputTextBox.Right + 5
        GetExportButton.Width = 115
        ' Only the import button's Top is set. The export button keeps its designer Top, and the
        ' import button sits 5 pixels below it.
        GetImportButton.Top = GetExportButton.Bottom + 5
        GetImportButton.Left = OutputTextBox.Right + 5
        GetImportButton.Width = 115
        ' ResultPanel is hidden, but its Height still counts. Most task panels below subtract
        ' ResultPanel.Height, so the 100 pixels at the bottom stay free for it when it is shown.
        ' Visible does not change Height, so the hidden panel still reserves the space.
        ResultPanel.Visible = False

        ContentPanel.Left = 0
        ' Every task panel uses columnprovider_grid1.Height as its Top, so the panels start
        ' directly below that grid. The panels are stacked in the same area, and only one should
        ' be shown at a time.
        ContentPanel.Top = columnprovider_grid1.Height
        ContentPanel.Width = MainSplitter.Panel2.Width
        ' This is the height of the area between columnprovider_grid1 and ResultPanel, less a 5
        ' pixel gap. Example: Panel2 600, grid 150 and ResultPanel 100 give 600 - 150 - 100 - 5 =
        ' 345. ResultPanel.Height must already be set when this runs, so keep it after the
        ' ResultPanel block.
        ContentPanel.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        ContentPanel.Visible = False

        ' Fixed black text and AliceBlue alternating rows, applied the same way to every grid
        ' here.
        FileGrid.DefaultCellStyle.ForeColor = Color.Black
        FileGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        GetFifthGridView.DefaultCellStyle.ForeColor = Color.Black
        GetFifthGridView.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Clearing first means a second run of this method rebuilds the list instead of adding
        ' duplicates. Setting SelectedIndex to 0 needs at least one item, or it throws
        ' ArgumentOutOfRangeException. It also raises SelectedIndexChanged, so any handler
        ' attached by then runs during layout.
        GetFirstComboBox.Items.Clear()
        GetFirstComboBox.Items.Add(StringLookup.GetString2(-871710781))
        GetFirstComboBox.Items.Add(StringLookup.GetString2(-871710758))
        GetFirstComboBox.Items.Add(StringLookup.GetString2(-871710737))
        GetFirstComboBox.SelectedIndex = 0

        GetComboBox7.Items.Clear()
        GetComboBox7.Items.Add(StringLookup.GetString2(-871710733))
        GetComboBox7.Items.Add(StringLookup.GetString2(-871710813))
        GetComboBox7.SelectedIndex = 0

        ' The same six keys, in the same order, fill GetThirdComboBox, GetComboBox08, SourceCombo
        ' and CategoryComboBox. Reordering one list alone changes what its indexes mean compared
        ' with the rest.
        SortComboBox.Items.Clear()
        SortComboBox.Items.Add(StringLookup.GetString2(-871712674))
        SortComboBox.Items.Add(StringLookup.GetString2(-871712658))
        SortComboBox.Items.Add(StringLookup.GetString2(-871712646))
        SortComboBox.Items.Add(StringLookup.GetString2(-871712756))
        SortComboBox.Items.Add(StringLookup.GetString2(-871712750))
        SortComboBox.Items.Add(StringLookup.GetString2(-871712798))
        SortComboBox.SelectedIndex = 0

        ProjDb.Items.Clear()
        ProjDb.Items.Add(StringLookup.GetString2(-871712733))
        ProjDb.Items.Add(StringLookup.GetString2(-871712572))
        ProjDb.Items.Add(StringLookup.GetString2(-871712551))
        ProjDb.SelectedIndex = 0

        FilterComboBox.Items.Clear()
        FilterComboBox.Items.Add(StringLookup.GetString2(-871712533))
        FilterComboBox.Items.Add(StringLookup.GetString2(-871712620))
        FilterComboBox.SelectedIndex = 0
        ' Checked is set to False, but a check box raises CheckedChanged only when the value
        ' actually changes. The explicit Enabled = False lines below therefore set the disabled
        ' state of the dependent combo and label. They cannot be left to a handler.
        accessGroupCheck.Checked = False

        FilterComboBox.Enabled = False

        NameLabel.Enabled = False

        GetComboBox02.Items.Clear()
        GetComboBox02.Items.Add(StringLookup.GetString2(-871712580))
        GetComboBox02.Items.Add(StringLookup.GetString2(-871712407))
        GetComboBox02.SelectedIndex = 0

        GetComboBox032.Items.Clear()
        GetComboBox032.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox032.Items.Add(StringLookup.GetString2(-871712454))
        GetComboBox032.SelectedIndex = 0
        ' Visible is forced to True whatever the designer set.
        GetComboBox032.Visible = True

        GetComboBox4.Items.Clear()
        GetComboBox4.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox4.Items.Add(StringLookup.GetString2(-871712303))
        GetComboBox4.SelectedIndex = 0
        GetComboBox4.Visible = True

        GRP_LoginCreds.Left = 0
        GRP_LoginCreds.Top = columnprovider_grid1.Height
        GRP_LoginCreds.Width = MainSplitter.Panel2.Width
        ' This copies ContentPanel.Height instead of recomputing it, so it must stay after the
        ' ContentPanel block. The result equals the same Panel2 formula.
        GRP_LoginCreds.Height = ContentPanel.Height
        GRP_LoginCreds.Visible = False

        GetSecondGridView.DefaultCellStyle.ForeColor = Color.Black
        GetSecondGridView.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        GetFirstGridView.DefaultCellStyle.ForeColor = Color.Black
        GetFirstGridView.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Same lookup keys in the same order as GetFirstComboBox and GetSourceComboBox. A given
        ' index means the same entry in all three only while the three lists stay identical.
        GetSecondComboBox.Items.Clear()
        GetSecondComboBox.Items.Add(StringLookup.GetString2(-871710781))
        GetSecondComboBox.Items.Add(StringLookup.GetString2(-871710758))
        GetSecondComboBox.Items.Add(StringLookup.GetString2(-871710737))
        GetSecondComboBox.SelectedIndex = 0

        GetComboBox8.Items.Clear()
        GetComboBox8.Items.Add(StringLookup.GetString2(-871712275))
        GetComboBox8.Items.Add(StringLookup.GetString2(-871712365))
        GetComboBox8.SelectedIndex = 0

        GetThirdComboBox.Items.Clear()
        GetThirdComboBox.Items.Add(StringLookup.GetString2(-871712674))
        GetThirdComboBox.Items.Add(StringLookup.GetString2(-871712658))
        GetThirdComboBox.Items.Add(StringLookup.GetString2(-871712646))
        GetThirdComboBox.Items.Add(StringLookup.GetString2(-871712756))
        GetThirdComboBox.Items.Add(StringLookup.GetString2(-871712750))
        GetThirdComboBox.Items.Add(StringLookup.GetString2(-871712798))
        GetThirdComboBox.SelectedIndex = 0

        GetFifthComboBox.Items.Clear()
        GetFifthComboBox.Items.Add(StringLookup.GetString2(-871712733))
        GetFifthComboBox.Items.Add(StringLookup.GetString2(-871712572))
        GetFifthComboBox.Items.Add(StringLookup.GetString2(-871712551))
        GetFifthComboBox.SelectedIndex = 0

        ModeComboBox2.Items.Clear()
        ModeComboBox2.Items.Add(StringLookup.GetString2(-871712533))
        ModeComboBox2.Items.Add(StringLookup.GetString2(-871712620))
        ModeComboBox2.SelectedIndex = 0
        GetEnableCheckBox.Checked = False

        ModeComboBox2.Enabled = False
        GetThirdLabel.Enabled = False

        GetComboBox052.Items.Clear()
        GetComboBox052.Items.Add(StringLookup.GetString2(-871712580))
        GetComboBox052.Items.Add(StringLookup.GetString2(-871712407))
        GetComboBox052.SelectedIndex = 0

        GetComboBox04.Items.Clear()
        GetComboBox04.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox04.Items.Add(StringLookup.GetString2(-871712454))
        GetComboBox04.SelectedIndex = 0

        LevelComboBox2.Items.Clear()
        LevelComboBox2.Items.Add(StringLookup.GetString2(-871712477))
        LevelComboBox2.Items.Add(StringLookup.GetString2(-871712303))
        LevelComboBox2.SelectedIndex = 0

        GetOptionsPanel.Left = 0
        GetOptionsPanel.Top = columnprovider_grid1.Height
        GetOptionsPanel.Width = MainSplitter.Panel2.Width
        ' This also takes ContentPanel.Height and depends on that block running first.
        GetOptionsPanel.Height = ContentPanel.Height
        GetOptionsPanel.Visible = False

        GetRowsGrid.DefaultCellStyle.ForeColor = Color.Black
        GetRowsGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        Grid2OffScnGrid_Login.DefaultCellStyle.ForeColor = Color.Black
        Grid2OffScnGrid_Login.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        GetSourceComboBox.Items.Clear()
        GetSourceComboBox.Items.Add(StringLookup.GetString2(-871710781))
        GetSourceComboBox.Items.Add(StringLookup.GetString2(-871710758))
        GetSourceComboBox.Items.Add(StringLookup.GetString2(-871710737))
        GetSourceComboBox.SelectedIndex = 0

        GetPresetComboBox.Items.Clear()
        GetPresetComboBox.Items.Add(StringLookup.GetString2(-871712180))
        GetPresetComboBox.Items.Add(StringLookup.GetString2(-871712132))
        GetPresetComboBox.SelectedIndex = 0

        ' These controls start hidden.
        GetPreviewLabel.Visible = False
        GetTargetList.Visible = False
        GetTotalLabel.Visible = False
        GetSourceList.Visible = False
        GetMoveUpButton.Visible = False
        GetAddButton.Visible = False

        DropPanel.Left = 0
        DropPanel.Top = columnprovider_grid1.Height
        DropPanel.Width = MainSplitter.Panel2.Width
        DropPanel.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        DropPanel.Visible = False

        GetFourthGridView.DefaultCellStyle.ForeColor = Color.Black
        GetFourthGridView.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        GetThirdGridView.DefaultCellStyle.ForeColor = Color.Black
        GetThirdGridView.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ModeComboBox.Items.Clear()
        ModeComboBox.Items.Add(StringLookup.GetString2(-871712533))
        ModeComboBox.Items.Add(StringLookup.GetString2(-871712620))
        ModeComboBox.SelectedIndex = 0
        ArchiveCheck.Checked = False

        ModeComboBox.Enabled = False

        HeaderLabel.Enabled = False

        GetComboBox09.Items.Clear()
        GetComboBox09.Items.Add(StringLookup.GetString2(-871712209))
        GetComboBox09.Items.Add(StringLookup.GetString2(-871712206))
        GetComboBox09.Items.Add(StringLookup.GetString2(-871712063))
        GetComboBox09.Items.Add(StringLookup.GetString2(-871712035))
        GetComboBox09.Items.Add(StringLookup.GetString2(-871712798))
        GetComboBox09.SelectedIndex = 0
        GetComboBox09.Visible = True

        GetTextBox06.Visible = False

        GetComboBox08.Items.Clear()
        GetComboBox08.Items.Add(StringLookup.GetString2(-871712674))
        GetComboBox08.Items.Add(StringLookup.GetString2(-871712658))
        GetComboBox08.Items.Add(StringLookup.GetString2(-871712646))
        GetComboBox08.Items.Add(StringLookup.GetString2(-871712756))
        GetComboBox08.Items.Add(StringLookup.GetString2(-871712750))
        GetComboBox08.Items.Add(StringLookup.GetString2(-871712798))
        GetComboBox08.SelectedIndex = 0
        GetComboBox08.Visible = True

        GetSixthComboBox.Items.Clear()
        GetSixthComboBox.Items.Add(StringLookup.GetString2(-871712012))
        GetSixthComboBox.Items.Add(StringLookup.GetString2(-871712008))
        GetSixthComboBox.SelectedIndex = 0

        UnitComboBox2.Items.Clear()
        UnitComboBox2.Items.Add(StringLookup.GetString2(-871712477))
        UnitComboBox2.Items.Add(StringLookup.GetString2(-871712454))
        UnitComboBox2.SelectedIndex = 0
        UnitComboBox2.Visible = True

        GetComboBox10.Items.Clear()
        GetComboBox10.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox10.Items.Add(StringLookup.GetString2(-871712303))
        GetComboBox10.SelectedIndex = 0
        GetComboBox10.Visible = True

        ' This list puts one extra key before the three used by ProjDb. Index n here matches index
        ' n - 1 in ProjDb. GetComboBox022, GetComboBox07 and both PageSizeComboBox lists have the
        ' same layout.
        GetComboBox072.Items.Clear()
        GetComboBox072.Items.Add(StringLookup.GetString2(-871712116))
        GetComboBox072.Items.Add(StringLookup.GetString2(-871712733))
        GetComboBox072.Items.Add(StringLookup.GetString2(-871712572))
        GetComboBox072.Items.Add(StringLookup.GetString2(-871712551))
        GetComboBox072.SelectedIndex = 0
        GetComboBox072.Visible = True

        GetTextBox07.Visible = False

        LocationComboBox.Items.Clear()
        LocationComboBox.Items.Add(StringLookup.GetString2(-871707245))
        LocationComboBox.Items.Add(StringLookup.GetString2(-871712098))
        LocationComboBox.SelectedIndex = 0
        LocationComboBox.Enabled = False

        GetLabel172.Enabled = False

        BottomPanel.Left = 0
        BottomPanel.Top = columnprovider_grid1.Height
        BottomPanel.Width = MainSplitter.Panel2.Width
        BottomPanel.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        BottomPanel.Visible = False

        GetDataGrid01.DefaultCellStyle.ForeColor = Color.Black
        GetDataGrid01.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        GetSixthGridView.DefaultCellStyle.ForeColor = Color.Black
        GetSixthGridView.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        EncodingComboBox.Items.Clear()
        EncodingComboBox.Items.Add(StringLookup.GetString2(-871712533))
        EncodingComboBox.Items.Add(StringLookup.GetString2(-871712620))
        EncodingComboBox.SelectedIndex = 0
        ExportCheck.Checked = False

        EncodingComboBox.Enabled = False

        VersionLabel2.Enabled = False

        GetComboBox022.Items.Clear()
        GetComboBox022.Items.Add(StringLookup.GetString2(-871712116))
        GetComboBox022.Items.Add(StringLookup.GetString2(-871712733))
        GetComboBox022.Items.Add(StringLookup.GetString2(-871712572))
        GetComboBox022.Items.Add(StringLookup.GetString2(-871712551))
        GetComboBox022.SelectedIndex = 0
        GetComboBox022.Visible = True

        GetTextBox012.Visible = False

        GetComboBox05.Items.Clear()
        GetComboBox05.Items.Add(StringLookup.GetString2(-871712209))
        GetComboBox05.Items.Add(StringLookup.GetString2(-871712206))
        GetComboBox05.Items.Add(StringLookup.GetString2(-871712063))
        GetComboBox05.Items.Add(StringLookup.GetString2(-871712035))
        GetComboBox05.Items.Add(StringLookup.GetString2(-871712798))
        GetComboBox05.SelectedIndex = 0
        GetComboBox05.Visible = True

        ' This shares keys with SortComboBox at positions 2, 3 and 5, but positions 0, 1 and 4
        ' differ. The two lists are not interchangeable by index.
        ThemeComboBox.Items.Clear()
        ThemeComboBox.Items.Add(StringLookup.GetString2(-871712073))
        ThemeComboBox.Items.Add(StringLookup.GetString2(-871711930))
        ThemeComboBox.Items.Add(StringLookup.GetString2(-871712646))
        ThemeComboBox.Items.Add(StringLookup.GetString2(-871712756))
        ThemeComboBox.Items.Add(StringLookup.GetString2(-871711919))
        ThemeComboBox.Items.Add(StringLookup.GetString2(-871712798))
        ThemeComboBox.SelectedIndex = 0

        GetComboBox042.Items.Clear()
        GetComboBox042.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox042.Items.Add(StringLookup.GetString2(-871712454))
        GetComboBox042.SelectedIndex = 0
        GetComboBox042.Visible = True

        GetComboBox03.Items.Clear()
        GetComboBox03.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox03.Items.Add(StringLookup.GetString2(-871712303))
        GetComboBox03.SelectedIndex = 0
        GetComboBox03.Visible = True

        OrderComboBox.Items.Clear()
        OrderComboBox.Items.Add(StringLookup.GetString2(-871712012))
        OrderComboBox.Items.Add(StringLookup.GetString2(-871712008))
        OrderComboBox.SelectedIndex = 0

        ' Unlike the other check boxes in this method, this one starts checked. OffScnGrid_Projdb
        ' and GetLabel09 below are still disabled directly.
        chk_Y_UserDtls_OFf.Checked = True

        ' This list gets a single entry, so index 0 is its only possible selection.
        OffScnGrid_Projdb.Items.Clear()
        OffScnGrid_Projdb.Items.Add(StringLookup.GetString2(-871707245))
        OffScnGrid_Projdb.SelectedIndex = 0
        OffScnGrid_Projdb.Enabled = False

        GetLabel09.Enabled = False

        GetComboBox012.Items.Clear()
        GetComboBox012.Items.Add(StringLookup.GetString2(-871711903))
        GetComboBox012.Items.Add(StringLookup.GetString2(-871712798))
        GetComboBox012.SelectedIndex = 0

        GetComboBox6.Items.Clear()
        GetComboBox6.Items.Add(StringLookup.GetString2(-871711882))
        GetComboBox6.Items.Add(StringLookup.GetString2(-871711976))
        GetComboBox6.SelectedIndex = 0

        ' This is made visible here, while its items are filled and it is disabled further down.
        ' The order has no effect on the result.
        GetComboBox082.Visible = True

        GetPanel02.Left = 0
        GetPanel02.Top = columnprovider_grid1.Height
        GetPanel02.Width = MainSplitter.Panel2.Width
        GetPanel02.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        GetPanel02.Visible = False

        GetDataGridView2.DefaultCellStyle.ForeColor = Color.Black
        GetDataGridView2.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        GetDataGridView1.DefaultCellStyle.ForeColor = Color.Black
        GetDataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        GetComboBox2.Items.Clear()
        GetComboBox2.Items.Add(StringLookup.GetString2(-871712073))
        GetComboBox2.Items.Add(StringLookup.GetString2(-871711930))
        GetComboBox2.Items.Add(StringLookup.GetString2(-871712646))
        GetComboBox2.Items.Add(StringLookup.GetString2(-871712756))
        GetComboBox2.Items.Add(StringLookup.GetString2(-871711919))
        GetComboBox2.Items.Add(StringLookup.GetString2(-871712798))
        GetComboBox2.SelectedIndex = 0

        GetTextBox1.Clear()
        GetTextBox1.Visible = False

        GetComboBox1.Items.Clear()
        GetComboBox1.Items.Add(StringLookup.GetString2(-871712012))
        GetComboBox1.Items.Add(StringLookup.GetString2(-871712008))
        GetComboBox1.SelectedIndex = 0

        GetComboBox3.Items.Clear()
        GetComboBox3.Items.Add(StringLookup.GetString2(-871712533))
        GetComboBox3.Items.Add(StringLookup.GetString2(-871712620))
        GetComboBox3.SelectedIndex = 0
        EnableCheckBox2.Checked = False

        GetComboBox3.Enabled = False

        GetLabel4.Enabled = False

        GetComboBox07.Items.Clear()
        GetComboBox07.Items.Add(StringLookup.GetString2(-871712116))
        GetComboBox07.Items.Add(StringLookup.GetString2(-871712733))
        GetComboBox07.Items.Add(StringLookup.GetString2(-871712572))
        GetComboBox07.Items.Add(StringLookup.GetString2(-871712551))
        GetComboBox07.SelectedIndex = 0
        GetComboBox07.Visible = True

        GetTextBox03.Visible = False

        GetComboBox11.Items.Clear()
        GetComboBox11.Items.Add(StringLookup.GetString2(-871711793))
        GetComboBox11.Items.Add(StringLookup.GetString2(-871711771))
        GetComboBox11.SelectedIndex = 0

        GetComboBox102.Items.Clear()
        GetComboBox102.Items.Add(StringLookup.GetString2(-871712477))
        GetComboBox102.Items.Add(StringLookup.GetString2(-871712303))
        GetComboBox102.SelectedIndex = 0

        GetComboBox082.Items.Clear()
        GetComboBox082.Items.Add(StringLookup.GetString2(-871707245))
        GetComboBox082.Items.Add(StringLookup.GetString2(-871712098))
        GetComboBox082.SelectedIndex = 0
        GetComboBox082.Enabled = False

        GetLabel112.Enabled = False

        GetComboBox092.Items.Clear()
        GetComboBox092.Items.Add(StringLookup.GetString2(-871712209))
        GetComboBox092.Items.Add(StringLookup.GetString2(-871712206))
        GetComboBox092.Items.Add(StringLookup.GetString2(-871712063))
        GetComboBox092.Items.Add(StringLookup.GetString2(-871712035))
        GetComboBox092.Items.Add(StringLookup.GetString2(-871712798))
        GetComboBox092.SelectedIndex = 0

        GetPanel1.Left = 0
        GetPanel1.Top = columnprovider_grid1.Height
        GetPanel1.Width = MainSplitter.Panel2.Width
        GetPanel1.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        GetPanel1.Visible = False

        ItemGrid.DefaultCellStyle.ForeColor = Color.Black
        ItemGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        GetDataGridView3.DefaultCellStyle.ForeColor = Color.Black
        GetDataGridView3.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ModeComboBox3.Items.Clear()
        ModeComboBox3.Items.Add(StringLookup.GetString2(-871712533))
        ModeComboBox3.Items.Add(StringLookup.GetString2(-871712620))
        ModeComboBox3.SelectedIndex = 0
        EnableCheckBox3.Checked = False

        ModeComboBox3.Enabled = False

        NoteLabel.Enabled = False

        PriorityCombo.Items.Clear()
        PriorityCombo.Items.Add(StringLookup.GetString2(-871712209))
        PriorityCombo.Items.Add(StringLookup.GetString2(-871712206))
        PriorityCombo.Items.Add(StringLookup.GetString2(-871712063))
        PriorityCombo.Items.Add(StringLookup.GetString2(-871712035))
        PriorityCombo.Items.Add(StringLookup.GetString2(-871712798))
        PriorityCombo.SelectedIndex = 0
        PriorityCombo.Visible = True

        PriceTextBox.Visible = False

        SourceCombo.Items.Clear()
        SourceCombo.Items.Add(StringLookup.GetString2(-871712674))
        SourceCombo.Items.Add(StringLookup.GetString2(-871712658))
        SourceCombo.Items.Add(StringLookup.GetString2(-871712646))
        SourceCombo.Items.Add(StringLookup.GetString2(-871712756))
        SourceCombo.Items.Add(StringLookup.GetString2(-871712750))
        SourceCombo.Items.Add(StringLookup.GetString2(-871712798))
        SourceCombo.SelectedIndex = 0
        SourceCombo.Visible = True

        GetComboBox9.Items.Clear()
        GetComboBox9.Items.Add(StringLookup.GetString2(-871712012))
        GetComboBox9.Items.Add(StringLookup.GetString2(-871712008))
        GetComboBox9.SelectedIndex = 0

        UnitCombo.Items.Clear()
        UnitCombo.Items.Add(StringLookup.GetString2(-871712477))
        UnitCombo.Items.Add(StringLookup.GetString2(-871712454))
        UnitCombo.SelectedIndex = 0
        UnitCombo.Visible = True

        RegionCombo.Items.Clear()
        RegionCombo.Items.Add(StringLookup.GetString2(-871712477))
        RegionCombo.Items.Add(StringLookup.GetString2(-871712303))
        RegionCombo.SelectedIndex = 0
        RegionCombo.Visible = True

        PageSizeComboBox2.Items.Clear()
        PageSizeComboBox2.Items.Add(StringLookup.GetString2(-871712116))
        PageSizeComboBox2.Items.Add(StringLookup.GetString2(-871712733))
        PageSizeComboBox2.Items.Add(StringLookup.GetString2(-871712572))
        PageSizeComboBox2.Items.Add(StringLookup.GetString2(-871712551))
        PageSizeComboBox2.SelectedIndex = 0
        PageSizeComboBox2.Visible = True

        NameTextBox.Visible = False

        GetFooterPanel.Left = 0
        GetFooterPanel.Top = columnprovider_grid1.Height
        GetFooterPanel.Width = MainSplitter.Panel2.Width
        GetFooterPanel.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        GetFooterPanel.Visible = False

        HistoryGrid.DefaultCellStyle.ForeColor = Color.Black
        HistoryGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        ItemsGrid.DefaultCellStyle.ForeColor = Color.Black
        ItemsGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        GetAutoCheckBox.Checked = False

        GetFormatComboBox.Items.Clear()
        GetFormatComboBox.Items.Add(StringLookup.GetString2(-871712209))
        GetFormatComboBox.Items.Add(StringLookup.GetString2(-871712206))
        GetFormatComboBox.Items.Add(StringLookup.GetString2(-871712063))
        GetFormatComboBox.Items.Add(StringLookup.GetString2(-871712035))
        GetFormatComboBox.Items.Add(StringLookup.GetString2(-871712798))
        GetFormatComboBox.SelectedIndex = 0
        GetFormatComboBox.Visible = True

        SearchTextBox.Visible = False

        CategoryComboBox.Items.Clear()
        CategoryComboBox.Items.Add(StringLookup.GetString2(-871712674))
        CategoryComboBox.Items.Add(StringLookup.GetString2(-871712658))
        CategoryComboBox.Items.Add(StringLookup.GetString2(-871712646))
        CategoryComboBox.Items.Add(StringLookup.GetString2(-871712756))
        CategoryComboBox.Items.Add(StringLookup.GetString2(-871712750))
        CategoryComboBox.Items.Add(StringLookup.GetString2(-871712798))
        CategoryComboBox.SelectedIndex = 0
        CategoryComboBox.Visible = True

        SortComboBox2.Items.Clear()
        SortComboBox2.Items.Add(StringLookup.GetString2(-871712012))
        SortComboBox2.Items.Add(StringLookup.GetString2(-871712008))
        SortComboBox2.SelectedIndex = 0

        StatusComboBox.Items.Clear()
        StatusComboBox.Items.Add(StringLookup.GetString2(-871712477))
        StatusComboBox.Items.Add(StringLookup.GetString2(-871712454))
        StatusComboBox.SelectedIndex = 0
        StatusComboBox.Visible = True

        FilterComboBox2.Items.Clear()
        FilterComboBox2.Items.Add(StringLookup.GetString2(-871712477))
        FilterComboBox2.Items.Add(StringLookup.GetString2(-871712303))
        FilterComboBox2.SelectedIndex = 0
        FilterComboBox2.Visible = True

        PageSizeComboBox.Items.Clear()
        PageSizeComboBox.Items.Add(StringLookup.GetString2(-871712116))
        PageSizeComboBox.Items.Add(StringLookup.GetString2(-871712733))
        PageSizeComboBox.Items.Add(StringLookup.GetString2(-871712572))
        PageSizeComboBox.Items.Add(StringLookup.GetString2(-871712551))
        PageSizeComboBox.SelectedIndex = 0
        PageSizeComboBox.Visible = True

        SearchBox.Visible = False

        SidePanel.Left = 0
        SidePanel.Top = columnprovider_grid1.Height
        SidePanel.Width = MainSplitter.Panel2.Width
        SidePanel.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - ResultPanel.Height - 5
        SidePanel.Visible = False

        ArchiveGrid.DefaultCellStyle.ForeColor = Color.Black
        ArchiveGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        ResultsGrid.DefaultCellStyle.ForeColor = Color.Black
        ResultsGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' No SelectedIndex is set here, so the combo starts with no selection (SelectedIndex -1).
        ' Code reading SelectedItem gets Nothing until the user picks an entry.
        ArchiveComboBox.Items.Clear()
        ArchiveComboBox.Items.Add(StringLookup.GetString2(-871711757))
        ArchiveComboBox.Items.Add(StringLookup.GetString2(-871711860))
        ArchiveComboBox.Items.Add(StringLookup.GetString2(-871711843))
        ArchiveComboBox.Items.Add(StringLookup.GetString2(-871711832))

        ' These controls are hidden here whatever the designer set.
        GetLblF1ConditionNote.Visible = False
        SortOrderComboBox.Visible = False
        GetLblF1Value1.Visible = False
        GetTxtF1Value.Visible = False
        GetChkF1CaseSensitive.Visible = False
        GetDtpF1DateValue.Visible = False
        GetLblF1RenameApproach.Visible = False

        ' No SelectedIndex is set here either. The rename choice stays unselected until it is
        ' picked.
        GetCboF1RenameApproach.Items.Clear()
        GetCboF1RenameApproach.Items.Add(StringLookup.GetString2(-871711813))
        GetCboF1RenameApproach.Items.Add(StringLookup.GetString2(-871725992))
        GetCboF1RenameApproach.Items.Add(StringLookup.GetString2(-871726066))
        GetCboF1RenameApproach.Visible = False

        GetLblF1DeleteWarning.Visible = False
        GetChkF1RenIncExt.Visible = False
        GetLblF1Rename1.Visible = False
        lblF1Rename2.Visible = False
        GetTxtF1Rename1.Visible = False
        GetChkF1RenCaseSensitive.Visible = False
        GetTxtF1Rename2.Visible = False
        lblF1OutputFolder.Visible = False
        ArchiveTextBox.Visible = False
        GetCmdF1OutputFolderPath.Visible = False
        GetCmdF1ViewOutputFolder.Visible = False

        FunctionPanel.Left = 0
        FunctionPanel.Top = columnprovider_grid1.Height
        FunctionPanel.Width = MainSplitter.Panel2.Width
        ' FunctionPanel leaves out ResultPanel.Height, so it reaches 100 pixels lower than the
        ' other task panels and covers the strip kept for ResultPanel. With Panel2 600 high and
        ' columnprovider_grid1 150 high it is 445 high, against 345 for the others.
        FunctionPanel.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - 5
        FunctionPanel.Visible = False

        GetPanel01.Left = 0
        GetPanel01.Top = columnprovider_grid1.Height
        GetPanel01.Width = MainSplitter.Panel2.Width
        ' GetPanel01 uses the same formula as FunctionPanel. It also runs down over the
        ' ResultPanel strip, unlike ContentPanel and its siblings.
        GetPanel01.Height = MainSplitter.Panel2.Height - columnprovider_grid1.Height - 5
        GetPanel01.Visible = False

        ' The encoding list gets no default selection.
        GetComboBox01.Items.Clear()

        ' Item i is built from GetEncodings()(i), so its index matches the position in that array.
        ' Each entry is DisplayName, one lookup string, Name, then another. Code that recovers
        ' Name from the item text must use the same two strings.
        For j11 As Int32 = 0 To System.Text.Encoding.GetEncodings().Length - 1
            GetComboBox01.Items.Add(System.Text.Encoding.GetEncodings()(j11).DisplayName & StringLookup.GetString2(-871701065) & System.Text.Encoding.GetEncodings()(j11).Name & StringLookup.GetString2(-871701264))
        Next

        ' Disabled until a task is chosen.
        GetTabControl01.Enabled = False

        ' Matching ContentPanel.Width makes the grid span the full width of Panel2, the same width
        ' given to every task panel.
        columnprovider_grid1.Width = ContentPanel.Width
        columnprovider_grid1.Visible = True

    End Sub


End Class
