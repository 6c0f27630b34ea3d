<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsSubItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.StoreSelectMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PriceOptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarcodeTypeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageEditorMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsFiveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsFormMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm48MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsSubItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsSubItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm36MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartupChecksMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsTwoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm45MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsThreeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentSettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemTwelve = New System.Windows.Forms.ToolStripMenuItem()
        Me.MappingMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsSubItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorkMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsSubItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsSubItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderConfirmationMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm05MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemFive = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemSix = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm18MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemEight = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemNine = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMenuItemTen = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountMenuItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountMenuItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemFive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm06MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemSeven = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemEight = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSubItemNine = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoticeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogSubItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogSubItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogSubItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagesMenuItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagesMenuItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagesMenuItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemFive = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemSix = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemSeven = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemEight = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemNine = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubMenuItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScreenForm54MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemTen = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemEleven = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemFourteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemFifteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemSixteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemSeventeen = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSubItemEighteen = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusRecordNumbers = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ErrorCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.InternetStatsus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LastEntry = New System.Windows.Forms.ToolStripStatusLabel()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.StatusMessageLabel = New System.Windows.Forms.Label()
        Me.MainMenu.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ToolsMenu, Me.ReportsMenu, Me.OptionsMenu, Me.SetupMenu, Me.LogMenuItem, Me.PagesMenuItemOne, Me.PagesMenuItemTwo, Me.PagesMenuItemThree, Me.WindowMenu})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(564, 24)
        Me.MainMenu.TabIndex = 1
        Me.MainMenu.Text = "MenuStrip1"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileMenu.Text = "&File"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExitMenuItem.Size = New System.Drawing.Size(93, 22)
        Me.ExitMenuItem.Text = "E&xit  "
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsSubItemOne, Me.StoreSelectMenuItem, Me.PriceOptionsMenuItem, Me.BarcodeTypeMenuItem, Me.PageEditorMenuItem, Me.SettingsFiveMenuItem, Me.OptionsFormMenuItem, Me.ScreenForm48MenuItem, Me.ToolsSubItemThree, Me.ToolsSubItemFour, Me.ScreenForm36MenuItem, Me.StartupChecksMenuItem, Me.SettingsTwoMenuItem, Me.SettingsMenuItem, Me.ScreenForm45MenuItem, Me.SettingsThreeMenuItem, Me.PaymentSettingsMenuItem, Me.WindowSubItemTwelve, Me.MappingMenuItem})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(49, 20)
        Me.ToolsMenu.Text = StringTable.ewh(-1302962458)
        '
        'ToolsSubItemOne
        '
        Me.ToolsSubItemOne.Name = "ToolsSubItemOne"
        Me.ToolsSubItemOne.Size = New System.Drawing.Size(230, 22)
        Me.ToolsSubItemOne.Text = StringTable.ewh(-1302860558)
        '
        'StoreSelectMenuItem
        '
        Me.StoreSelectMenuItem.Name = "StoreSelectMenuItem"
        Me.StoreSelectMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.StoreSelectMenuItem.Text = StringTable.ewh(-1302860614)
        '
        'PriceOptionsMenuItem
        '
        Me.PriceOptionsMenuItem.Name = "PriceOptionsMenuItem"
        Me.PriceOptionsMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PriceOptionsMenuItem.Text = StringTable.ewh(-1302860664)
        '
        'BarcodeTypeMenuItem
        '
        Me.BarcodeTypeMenuItem.Name = "BarcodeTypeMenuItem"
        Me.BarcodeTypeMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.BarcodeTypeMenuItem.Text = StringTable.ewh(-1302863016)
        '
        'PageEditorMenuItem
        '
        Me.PageEditorMenuItem.Name = "PageEditorMenuItem"
        Me.PageEditorMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PageEditorMenuItem.Text = StringTable.ewh(-1302863068)
        '
        'SettingsFiveMenuItem
        '
        Me.SettingsFiveMenuItem.Name = "SettingsFiveMenuItem"
        Me.SettingsFiveMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.SettingsFiveMenuItem.Text = StringTable.ewh(-1302915673)
        '
        'OptionsFormMenuItem
        '
        Me.OptionsFormMenuItem.Name = "OptionsFormMenuItem"
        Me.OptionsFormMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.OptionsFormMenuItem.Text = StringTable.ewh(-1302862928)
        '
        'ScreenForm48MenuItem
        '
        Me.ScreenForm48MenuItem.Name = "ScreenForm48MenuItem"
        Me.ScreenForm48MenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ScreenForm48MenuItem.Text = StringTable.ewh(-1302863235)
        '
        'ToolsSubItemThree
        '
        Me.ToolsSubItemThree.Name = "ToolsSubItemThree"
        Me.ToolsSubItemThree.Size = New System.Drawing.Size(230, 22)
        Me.ToolsSubItemThree.Text = StringTable.ewh(-1302863310)
        '
        'ToolsSubItemFour
        '
        Me.ToolsSubItemFour.Name = "ToolsSubItemFour"
        Me.ToolsSubItemFour.Size = New System.Drawing.Size(230, 22)
        Me.ToolsSubItemFour.Text = StringTable.ewh(-1302863122)
        '
        'ScreenForm36MenuItem
        '
        Me.ScreenForm36MenuItem.Name = "ScreenForm36MenuItem"
        Me.ScreenForm36MenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ScreenForm36MenuItem.Text = StringTable.ewh(-1302863197)
        '
        'StartupChecksMenuItem
        '
        Me.StartupChecksMenuItem.Name = "StartupChecksMenuItem"
        Me.StartupChecksMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.StartupChecksMenuItem.Text = StringTable.ewh(-1302863509)
        Me.StartupChecksMenuItem.Visible = False
        '
        'SettingsTwoMenuItem
        '
        Me.SettingsTwoMenuItem.Name = "SettingsTwoMenuItem"
        Me.SettingsTwoMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.SettingsTwoMenuItem.Text = StringTable.ewh(-1302863573)
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        Me.SettingsMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.SettingsMenuItem.Text = StringTable.ewh(-1302863375)
        '
        'ScreenForm45MenuItem
        '
        Me.ScreenForm45MenuItem.Name = "ScreenForm45MenuItem"
        Me.ScreenForm45MenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ScreenForm45MenuItem.Text = StringTable.ewh(-1302863417)
        '
        'SettingsThreeMenuItem
        '
        Me.SettingsThreeMenuItem.Name = "SettingsThreeMenuItem"
        Me.SettingsThreeMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.SettingsThreeMenuItem.Text = StringTable.ewh(-1302860143)
        '
        'PaymentSettingsMenuItem
        '
        Me.PaymentSettingsMenuItem.Name = "PaymentSettingsMenuItem"
        Me.PaymentSettingsMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PaymentSettingsMenuItem.Text = StringTable.ewh(-1302863773)
        '
        'WindowSubItemTwelve
        '
        Me.WindowSubItemTwelve.Name = "WindowSubItemTwelve"
        Me.WindowSubItemTwelve.Size = New System.Drawing.Size(230, 22)
        Me.WindowSubItemTwelve.Text = StringTable.ewh(-1302914398)
        '
        'MappingMenuItem
        '
        Me.MappingMenuItem.Name = "MappingMenuItem"
        Me.MappingMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.MappingMenuItem.Text = StringTable.ewh(-1302916189)
        '
        'ReportsMenu
        '
        Me.ReportsMenu.Name = "ReportsMenu"
        Me.ReportsMenu.Size = New System.Drawing.Size(82, 20)
        Me.ReportsMenu.Text = StringTable.ewh(-1302861578)
        '
        'OptionsMenu
        '
        Me.OptionsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsSubItemOne, Me.BackgroundWorkMenuItem, Me.OptionsSubItemThree, Me.OptionsSubItemFour, Me.OrderConfirmationMenuItem, Me.DataMenuItemOne, Me.DataMenuItemTwo, Me.ScreenForm05MenuItem, Me.DataMenuItemFour, Me.DataMenuItemFive, Me.DataMenuItemSix, Me.ScreenForm18MenuItem, Me.DataMenuItemEight, Me.DataMenuItemNine, Me.DataMenuItemTen, Me.AccountMenuItemOne, Me.AccountMenuItemTwo})
        Me.OptionsMenu.Name = "OptionsMenu"
        Me.OptionsMenu.Size = New System.Drawing.Size(71, 20)
        Me.OptionsMenu.Text = StringTable.ewh(-1302863693)
        '
        'OptionsSubItemOne
        '
        Me.OptionsSubItemOne.Name = "OptionsSubItemOne"
        Me.OptionsSubItemOne.Size = New System.Drawing.Size(251, 22)
        Me.OptionsSubItemOne.Text = StringTable.ewh(-1302861958)
        '
        'BackgroundWorkMenuItem
        '
        Me.BackgroundWorkMenuItem.Name = "BackgroundWorkMenuItem"
        Me.BackgroundWorkMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.BackgroundWorkMenuItem.Text = StringTable.ewh(-1302862017)
        '
        'OptionsSubItemThree
        '
        Me.OptionsSubItemThree.Name = "OptionsSubItemThree"
        Me.OptionsSubItemThree.Size = New System.Drawing.Size(251, 22)
        Me.OptionsSubItemThree.Text = StringTable.ewh(-1302862075)
        Me.OptionsSubItemThree.Visible = False
        '
        'OptionsSubItemFour
        '
        Me.OptionsSubItemFour.Name = "OptionsSubItemFour"
        Me.OptionsSubItemFour.Size = New System.Drawing.Size(251, 22)
        Me.OptionsSubItemFour.Text = StringTable.ewh(-1302861037)
        '
        'OrderConfirmationMenuItem
        '
        Me.OrderConfirmationMenuItem.Name = "OrderConfirmationMenuItem"
        Me.OrderConfirmationMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.OrderConfirmationMenuItem.Text = StringTable.ewh(-1302861916)
        Me.OrderConfirmationMenuItem.Visible = False
        '
        'DataMenuItemOne
        '
        Me.DataMenuItemOne.Name = "DataMenuItemOne"
        Me.DataMenuItemOne.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemOne.Text = StringTable.ewh(-1302862247)
        '
        'DataMenuItemTwo
        '
        Me.DataMenuItemTwo.Name = "DataMenuItemTwo"
        Me.DataMenuItemTwo.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemTwo.Text = StringTable.ewh(-1302860378)
        '
        'ScreenForm05MenuItem
        '
        Me.ScreenForm05MenuItem.Name = "ScreenForm05MenuItem"
        Me.ScreenForm05MenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ScreenForm05MenuItem.Text = StringTable.ewh(-1302914839)
        '
        'DataMenuItemFour
        '
        Me.DataMenuItemFour.Name = "DataMenuItemFour"
        Me.DataMenuItemFour.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemFour.Text = StringTable.ewh(-1302919290)
        Me.DataMenuItemFour.Visible = False
        '
        'DataMenuItemFive
        '
        Me.DataMenuItemFive.Name = "DataMenuItemFive"
        Me.DataMenuItemFive.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemFive.Text = StringTable.ewh(-1302862183)
        '
        'DataMenuItemSix
        '
        Me.DataMenuItemSix.Name = "DataMenuItemSix"
        Me.DataMenuItemSix.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemSix.Text = StringTable.ewh(-1302862520)
        '
        'ScreenForm18MenuItem
        '
        Me.ScreenForm18MenuItem.Name = "ScreenForm18MenuItem"
        Me.ScreenForm18MenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ScreenForm18MenuItem.Text = StringTable.ewh(-1302915352)
        '
        'DataMenuItemEight
        '
        Me.DataMenuItemEight.Name = "DataMenuItemEight"
        Me.DataMenuItemEight.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemEight.Text = StringTable.ewh(-1302915768)
        '
        'DataMenuItemNine
        '
        Me.DataMenuItemNine.Name = "DataMenuItemNine"
        Me.DataMenuItemNine.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.DataMenuItemNine.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemNine.Text = StringTable.ewh(-1302862418)
        Me.DataMenuItemNine.Visible = False
        '
        'DataMenuItemTen
        '
        Me.DataMenuItemTen.Name = "DataMenuItemTen"
        Me.DataMenuItemTen.Size = New System.Drawing.Size(251, 22)
        Me.DataMenuItemTen.Text = StringTable.ewh(-1302862759)
        '
        'AccountMenuItemOne
        '
        Me.AccountMenuItemOne.Name = "AccountMenuItemOne"
        Me.AccountMenuItemOne.Size = New System.Drawing.Size(251, 22)
        Me.AccountMenuItemOne.Text = StringTable.ewh(-1302862818)
        '
        'AccountMenuItemTwo
        '
        Me.AccountMenuItemTwo.Name = "AccountMenuItemTwo"
        Me.AccountMenuItemTwo.Size = New System.Drawing.Size(251, 22)
        Me.AccountMenuItemTwo.Text = StringTable.ewh(-1302862634)
        '
        'SetupMenu
        '
        Me.SetupMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupSubItemOne, Me.SetupSubItemTwo, Me.SetupSubItemThree, Me.SetupSubItemFour, Me.SetupSubItemFive, Me.ScreenForm06MenuItem, Me.SetupSubItemSeven, Me.SetupSubItemEight, Me.SetupSubItemNine, Me.NoticeMenuItem})
        Me.SetupMenu.Name = "SetupMenu"
        Me.SetupMenu.Size = New System.Drawing.Size(94, 20)
        Me.SetupMenu.Text = StringTable.ewh(-1302862702)
        Me.SetupMenu.Visible = False
        '
        'SetupSubItemOne
        '
        Me.SetupSubItemOne.Name = "SetupSubItemOne"
        Me.SetupSubItemOne.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemOne.Text = StringTable.ewh(-1302856871)
        '
        'SetupSubItemTwo
        '
        Me.SetupSubItemTwo.Name = "SetupSubItemTwo"
        Me.SetupSubItemTwo.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemTwo.Text = StringTable.ewh(-1302856917)
        '
        'SetupSubItemThree
        '
        Me.SetupSubItemThree.Name = "SetupSubItemThree"
        Me.SetupSubItemThree.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemThree.Text = StringTable.ewh(-1302856723)
        '
        'SetupSubItemFour
        '
        Me.SetupSubItemFour.Name = "SetupSubItemFour"
        Me.SetupSubItemFour.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemFour.Text = StringTable.ewh(-1302856776)
        '
        'SetupSubItemFive
        '
        Me.SetupSubItemFive.Name = "SetupSubItemFive"
        Me.SetupSubItemFive.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemFive.Text = StringTable.ewh(-1302856828)
        '
        'ScreenForm06MenuItem
        '
        Me.ScreenForm06MenuItem.Name = "ScreenForm06MenuItem"
        Me.ScreenForm06MenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ScreenForm06MenuItem.Text = StringTable.ewh(-1302857149)
        '
        'SetupSubItemSeven
        '
        Me.SetupSubItemSeven.Name = "SetupSubItemSeven"
        Me.SetupSubItemSeven.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemSeven.Text = StringTable.ewh(-1302919827)
        Me.SetupSubItemSeven.Visible = False
        '
        'SetupSubItemEight
        '
        Me.SetupSubItemEight.Name = "SetupSubItemEight"
        Me.SetupSubItemEight.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemEight.Text = StringTable.ewh(-1302914812)
        '
        'SetupSubItemNine
        '
        Me.SetupSubItemNine.Name = "SetupSubItemNine"
        Me.SetupSubItemNine.Size = New System.Drawing.Size(256, 22)
        Me.SetupSubItemNine.Text = StringTable.ewh(-1302857062)
        Me.SetupSubItemNine.Visible = False
        '
        'NoticeMenuItem
        '
        Me.NoticeMenuItem.Name = "NoticeMenuItem"
        Me.NoticeMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.NoticeMenuItem.Text = StringTable.ewh(-1302913757)
        '
        'LogMenuItem
        '
        Me.LogMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogSubItemOne, Me.LogSubItemTwo, Me.LogSubItemThree})
        Me.LogMenuItem.Name = "LogMenuItem"
        Me.LogMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.LogMenuItem.Text = StringTable.ewh(-1302897380)
        '
        'LogSubItemOne
        '
        Me.LogSubItemOne.Name = "LogSubItemOne"
        Me.LogSubItemOne.Size = New System.Drawing.Size(110, 22)
        Me.LogSubItemOne.Text = StringTable.ewh(-1302857464)
        '
        'LogSubItemTwo
        '
        Me.LogSubItemTwo.Name = "LogSubItemTwo"
        Me.LogSubItemTwo.Size = New System.Drawing.Size(110, 22)
        Me.LogSubItemTwo.Text = StringTable.ewh(-1302857246)
        '
        'LogSubItemThree
        '
        Me.LogSubItemThree.Name = "LogSubItemThree"
        Me.LogSubItemThree.Size = New System.Drawing.Size(110, 22)
        Me.LogSubItemThree.Text = StringTable.ewh(-1302919362)
        '
        'PagesMenuItemOne
        '
        Me.PagesMenuItemOne.Name = "PagesMenuItemOne"
        Me.PagesMenuItemOne.Size = New System.Drawing.Size(39, 20)
        Me.PagesMenuItemOne.Text = StringTable.ewh(-1302857314)
        '
        'PagesMenuItemTwo
        '
        Me.PagesMenuItemTwo.Name = "PagesMenuItemTwo"
        Me.PagesMenuItemTwo.Size = New System.Drawing.Size(52, 20)
        Me.PagesMenuItemTwo.Text = StringTable.ewh(-1302920826)
        '
        'PagesMenuItemThree
        '
        Me.PagesMenuItemThree.Name = "PagesMenuItemThree"
        Me.PagesMenuItemThree.Size = New System.Drawing.Size(12, 20)
        '
        'WindowMenu
        '
        Me.WindowMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowSubItemOne, Me.WindowSubItemTwo, Me.WindowSubItemThree, Me.WindowSubItemFour, Me.WindowSubItemFive, Me.WindowSubItemSix, Me.WindowSubItemSeven, Me.WindowSubItemEight, Me.WindowSubItemNine, Me.WindowSubMenu, Me.WindowSubItemTen, Me.WindowSubItemEleven, Me.WindowSubItemFourteen, Me.WindowSubItemFifteen, Me.WindowSubItemSixteen, Me.WindowSubItemSeventeen, Me.WindowSubItemEighteen})
        Me.WindowMenu.Name = "WindowMenu"
        Me.WindowMenu.Size = New System.Drawing.Size(58, 20)
        Me.WindowMenu.Text = StringTable.ewh(-1302857679)
        Me.WindowMenu.Visible = False
        '
        'WindowSubItemOne
        '
        Me.WindowSubItemOne.Name = "WindowSubItemOne"
        Me.WindowSubItemOne.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.WindowSubItemOne.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemOne.Text = StringTable.ewh(-1302857721)
        '
        'WindowSubItemTwo
        '
        Me.WindowSubItemTwo.Name = "WindowSubItemTwo"
        Me.WindowSubItemTwo.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.WindowSubItemTwo.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemTwo.Text = StringTable.ewh(-1302857527)
        '
        'WindowSubItemThree
        '
        Me.WindowSubItemThree.Name = "WindowSubItemThree"
        Me.WindowSubItemThree.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.WindowSubItemThree.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemThree.Text = StringTable.ewh(-1302962458)
        '
        'WindowSubItemFour
        '
        Me.WindowSubItemFour.Name = "WindowSubItemFour"
        Me.WindowSubItemFour.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.WindowSubItemFour.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemFour.Text = StringTable.ewh(-1302857600)
        '
        'WindowSubItemFive
        '
        Me.WindowSubItemFive.Name = "WindowSubItemFive"
        Me.WindowSubItemFive.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.WindowSubItemFive.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemFive.Text = StringTable.ewh(-1302855855)
        '
        'WindowSubItemSix
        '
        Me.WindowSubItemSix.Name = "WindowSubItemSix"
        Me.WindowSubItemSix.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.WindowSubItemSix.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemSix.Text = StringTable.ewh(-1302855908)
        '
        'WindowSubItemSeven
        '
        Me.WindowSubItemSeven.Name = "WindowSubItemSeven"
        Me.WindowSubItemSeven.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.WindowSubItemSeven.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemSeven.Text = StringTable.ewh(-1302855716)
        '
        'WindowSubItemEight
        '
        Me.WindowSubItemEight.Name = "WindowSubItemEight"
        Me.WindowSubItemEight.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.WindowSubItemEight.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemEight.Text = StringTable.ewh(-1302855782)
        '
        'WindowSubItemNine
        '
        Me.WindowSubItemNine.Name = "WindowSubItemNine"
        Me.WindowSubItemNine.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.WindowSubItemNine.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemNine.Text = StringTable.ewh(-1302856090)
        '
        'WindowSubMenu
        '
        Me.WindowSubMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowSubMenuItemOne, Me.ScreenForm54MenuItem})
        Me.WindowSubMenu.Name = "WindowSubMenu"
        Me.WindowSubMenu.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubMenu.Text = StringTable.ewh(-1302856158)
        '
        'WindowSubMenuItemOne
        '
        Me.WindowSubMenuItemOne.Name = "WindowSubMenuItemOne"
        Me.WindowSubMenuItemOne.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.WindowSubMenuItemOne.Size = New System.Drawing.Size(181, 22)
        Me.WindowSubMenuItemOne.Text = StringTable.ewh(-1302855957)
        '
        'ScreenForm54MenuItem
        '
        Me.ScreenForm54MenuItem.Name = "ScreenForm54MenuItem"
        Me.ScreenForm54MenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.ScreenForm54MenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ScreenForm54MenuItem.Text = StringTable.ewh(-1302855993)
        '
        'WindowSubItemTen
        '
        Me.WindowSubItemTen.Name = "WindowSubItemTen"
        Me.WindowSubItemTen.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.WindowSubItemTen.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemTen.Text = StringTable.ewh(-1302856042)
        '
        'WindowSubItemEleven
        '
        Me.WindowSubItemEleven.Name = "WindowSubItemEleven"
        Me.WindowSubItemEleven.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemEleven.Text = StringTable.ewh(-1302856378)
        '
        'WindowSubItemFourteen
        '
        Me.WindowSubItemFourteen.Name = "WindowSubItemFourteen"
        Me.WindowSubItemFourteen.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.WindowSubItemFourteen.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemFourteen.Text = StringTable.ewh(-1302856199)
        '
        'WindowSubItemFifteen
        '
        Me.WindowSubItemFifteen.Name = "WindowSubItemFifteen"
        Me.WindowSubItemFifteen.ShortcutKeys = CType((((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.WindowSubItemFifteen.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemFifteen.Text = StringTable.ewh(-1302856244)
        '
        'WindowSubItemSixteen
        '
        Me.WindowSubItemSixteen.Name = "WindowSubItemSixteen"
        Me.WindowSubItemSixteen.ShortcutKeys = CType(((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.WindowSubItemSixteen.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemSixteen.Text = StringTable.ewh(-1302856309)
        '
        'WindowSubItemSeventeen
        '
        Me.WindowSubItemSeventeen.Name = "WindowSubItemSeventeen"
        Me.WindowSubItemSeventeen.ShortcutKeys = CType(((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.WindowSubItemSeventeen.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemSeventeen.Text = StringTable.ewh(-1302856618)
        '
        'WindowSubItemEighteen
        '
        Me.WindowSubItemEighteen.Name = "WindowSubItemEighteen"
        Me.WindowSubItemEighteen.ShortcutKeys = CType(((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control) Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.WindowSubItemEighteen.Size = New System.Drawing.Size(317, 22)
        Me.WindowSubItemEighteen.Text = StringTable.ewh(-1302856694)
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.StatusRecordNumbers, Me.ErrorCount, Me.InternetStatsus, Me.LastEntry})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 179)
        Me.StatusStrip.Margin = New System.Windows.Forms.Padding(5)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(564, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'StatusRecordNumbers
        '
        Me.StatusRecordNumbers.Name = "StatusRecordNumbers"
        Me.StatusRecordNumbers.Size = New System.Drawing.Size(22, 17)
        Me.StatusRecordNumbers.Text = "ect"
        '
        'ErrorCount
        '
        Me.ErrorCount.Name = "ErrorCount"
        Me.ErrorCount.Size = New System.Drawing.Size(119, 17)
        Me.ErrorCount.Text = "ToolStripStatusLabel2"
        '
        'InternetStatsus
        '
        Me.InternetStatsus.Name = "InternetStatsus"
        Me.InternetStatsus.Size = New System.Drawing.Size(22, 17)
        Me.InternetStatsus.Text = "ect"
        '
        'LastEntry
        '
        Me.LastEntry.Name = "LastEntry"
        Me.LastEntry.Size = New System.Drawing.Size(119, 17)
        Me.LastEntry.Text = "ToolStripStatusLabel3"
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = StringTable.ewh(-1302921210)
        '
        'StatusMessageLabel
        '
        Me.StatusMessageLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusMessageLabel.Location = New System.Drawing.Point(12, 151)
        Me.StatusMessageLabel.Name = "StatusMessageLabel"
        Me.StatusMessageLabel.Size = New System.Drawing.Size(540, 13)
        Me.StatusMessageLabel.TabIndex = 3
        Me.StatusMessageLabel.Text = StringTable.ewh(-1302986223)
        Me.StatusMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.StatusMessageLabel.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 201)
        Me.Controls.Add(Me.StatusMessageLabel)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MainMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider.SetHelpKeyword(Me, "CoinCounter.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Text = "ZaldeVio Connect Coin Integration Manager"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsSubItemOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScreenForm48MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsSubItemThree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsSubItemFour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsSubItemOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorkMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsSubItemFour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderConfirmationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PagesMenuItemOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PagesMenuItemTwo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PagesMenuItemThree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusRecordNumbers As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ErrorCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents InternetStatsus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LastEntry As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents StoreSelectMenuItem As ToolStripMenuItem
    Friend WithEvents PageEditorMenuItem As ToolStripMenuItem
    Friend WithEvents StartupChecksMenuItem As ToolStripMenuItem
    Friend WithEvents WindowMenu As ToolStripMenuItem
    Friend WithEvents WindowSubItemOne As ToolStripMenuItem
    Friend WithEvents WindowSubItemTwo As ToolStripMenuItem
    Friend WithEvents WindowSubItemThree As ToolStripMenuItem
    Friend WithEvents WindowSubItemFour As ToolStripMenuItem
    Friend WithEvents PriceOptionsMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubItemFive As ToolStripMenuItem
    Friend WithEvents WindowSubItemSix As ToolStripMenuItem
    Friend WithEvents BarcodeTypeMenuItem As ToolStripMenuItem
    Friend WithEvents LogMenuItem As ToolStripMenuItem
    Friend WithEvents LogSubItemOne As ToolStripMenuItem
    Friend WithEvents LogSubItemTwo As ToolStripMenuItem
    Friend WithEvents LogSubItemThree As ToolStripMenuItem
    Friend WithEvents ScreenForm05MenuItem As ToolStripMenuItem
    Friend WithEvents SettingsTwoMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubItemSeven As ToolStripMenuItem
    Friend WithEvents SettingsFiveMenuItem As ToolStripMenuItem
    Friend WithEvents ScreenForm45MenuItem As ToolStripMenuItem
    Friend WithEvents OptionsFormMenuItem As ToolStripMenuItem
    Friend WithEvents ScreenForm18MenuItem As ToolStripMenuItem
    Friend WithEvents OptionsSubItemThree As ToolStripMenuItem
    Friend WithEvents DataMenuItemFour As ToolStripMenuItem
    Friend WithEvents SetupMenu As ToolStripMenuItem
    Friend WithEvents SetupSubItemOne As ToolStripMenuItem
    Friend WithEvents SetupSubItemTwo As ToolStripMenuItem
    Friend WithEvents SetupSubItemThree As ToolStripMenuItem
    Friend WithEvents SetupSubItemFive As ToolStripMenuItem
    Friend WithEvents SetupSubItemSeven As ToolStripMenuItem
    Friend WithEvents ScreenForm06MenuItem As ToolStripMenuItem
    Friend WithEvents SetupSubItemEight As ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As ToolStripMenuItem
    Friend WithEvents SetupSubItemFour As ToolStripMenuItem
    Friend WithEvents SetupSubItemNine As ToolStripMenuItem
    Friend WithEvents NoticeMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubItemEight As ToolStripMenuItem
    Friend WithEvents DataMenuItemNine As ToolStripMenuItem
    Friend WithEvents DataMenuItemTen As ToolStripMenuItem
    Friend WithEvents StatusMessageLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsThreeMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubItemNine As ToolStripMenuItem
    Friend WithEvents DataMenuItemOne As ToolStripMenuItem
    Friend WithEvents DataMenuItemTwo As ToolStripMenuItem
    Friend WithEvents DataMenuItemFive As ToolStripMenuItem
    Friend WithEvents DataMenuItemSix As ToolStripMenuItem
    Friend WithEvents ScreenForm36MenuItem As ToolStripMenuItem
    Friend WithEvents PaymentSettingsMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubMenu As ToolStripMenuItem
    Friend WithEvents WindowSubMenuItemOne As ToolStripMenuItem
    Friend WithEvents ScreenForm54MenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubItemTen As ToolStripMenuItem
    Friend WithEvents WindowSubItemEleven As ToolStripMenuItem
    Friend WithEvents WindowSubItemTwelve As ToolStripMenuItem
    Friend WithEvents DataMenuItemEight As ToolStripMenuItem
    Friend WithEvents WindowSubItemFourteen As ToolStripMenuItem
    Friend WithEvents MappingMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSubItemFifteen As ToolStripMenuItem
    Friend WithEvents WindowSubItemSixteen As ToolStripMenuItem
    Friend WithEvents WindowSubItemSeventeen As ToolStripMenuItem
    Friend WithEvents WindowSubItemEighteen As ToolStripMenuItem
    Friend WithEvents AccountMenuItemOne As ToolStripMenuItem
    Friend WithEvents AccountMenuItemTwo As ToolStripMenuItem
End Class
