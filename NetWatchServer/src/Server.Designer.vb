Partial Class Server
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Server))
        Me.MnuMain = New System.Windows.Forms.MenuStrip()
        Me.NetWorkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObtaZoNetwatchHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTotalAllowedClientNOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutUsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuyNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrpMain = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.activePanel = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lstActive = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnu_Lst_AllClient = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TstDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSendMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSendFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInventory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmallIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaskManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableTaskManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableTaskManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandPromptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LockCommandPromptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnlockCommandPromptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageRemoteCommandPromptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoftwareControlMNU = New System.Windows.Forms.ToolStripMenuItem()
        Me.IMage_Active_Large = New System.Windows.Forms.ImageList(Me.components)
        Me.imgActive_Comp = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lstAllClients = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConnectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripViewMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgComputer = New System.Windows.Forms.ImageList(Me.components)
        Me.lstClientLook = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.OutPutBox = New System.Windows.Forms.RichTextBox()
        Me.TblUpperTool = New System.Windows.Forms.ToolStrip()
        Me.tbl_btn_Config = New System.Windows.Forms.ToolStripButton()
        Me.tblFile = New System.Windows.Forms.ToolStripButton()
        Me.tbl_InvenTory = New System.Windows.Forms.ToolStripButton()
        Me.tblMessage = New System.Windows.Forms.ToolStripButton()
        Me.tbl_btn_Send_All = New System.Windows.Forms.ToolStripButton()
        Me.tbl_CMD = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LockCommandPromptToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnlockCommandPromptToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageCommandPromptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbnTask = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EnableTaskManagerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableTaskManagerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tblDeskView = New System.Windows.Forms.ToolStripButton()
        Me.TbsSoft = New System.Windows.Forms.ToolStripButton()
        Me.tblSidetool = New System.Windows.Forms.ToolStrip()
        Me.tbl_btn_All_Comp_Side = New System.Windows.Forms.ToolStripButton()
        Me.tbl_btn_All_Brose_Side = New System.Windows.Forms.ToolStripButton()
        Me.tbl_btn_All_Active_Side = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip3 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDt_time = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DrWorkGroup = New System.DirectoryServices.DirectoryEntry()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.MnuMain.SuspendLayout()
        Me.GrpMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.activePanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.mnu_Lst_AllClient.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TblUpperTool.SuspendLayout()
        Me.tblSidetool.SuspendLayout()
        Me.StatusStrip3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MnuMain
        '
        Me.MnuMain.BackColor = System.Drawing.Color.LightGray
        Me.MnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NetWorkToolStripMenuItem, Me.ClientToolStripMenuItem, Me.HelpToolStripMenuItem, Me.AboutUsToolStripMenuItem})
        Me.MnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MnuMain.Location = New System.Drawing.Point(0, 0)
        Me.MnuMain.Name = "MnuMain"
        Me.MnuMain.Size = New System.Drawing.Size(828, 24)
        Me.MnuMain.TabIndex = 2
        Me.MnuMain.Text = "MenuStrip1"
        '
        'NetWorkToolStripMenuItem
        '
        Me.NetWorkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseToolStripMenuItem, Me.ConfigureToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.NetWorkToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetWorkToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetWorkToolStripMenuItem.Name = "NetWorkToolStripMenuItem"
        Me.NetWorkToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.NetWorkToolStripMenuItem.Text = "Network"
        '
        'BrowseToolStripMenuItem
        '
        Me.BrowseToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.BrowseToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BrowseToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseToolStripMenuItem.Image = CType(resources.GetObject("BrowseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BrowseToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BrowseToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BrowseToolStripMenuItem.Name = "BrowseToolStripMenuItem"
        Me.BrowseToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.BrowseToolStripMenuItem.Text = "Browse"
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ConfigureToolStripMenuItem.Image = CType(resources.GetObject("ConfigureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ConfigureToolStripMenuItem.Text = "Settings"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ExitToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ClientToolStripMenuItem
        '
        Me.ClientToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.DisconnectToolStripMenuItem})
        Me.ClientToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientToolStripMenuItem.Name = "ClientToolStripMenuItem"
        Me.ClientToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ClientToolStripMenuItem.Text = "Client"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ConnectToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectToolStripMenuItem.Image = CType(resources.GetObject("ConnectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ConnectToolStripMenuItem.Text = "Connect"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.DisconnectToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisconnectToolStripMenuItem.Image = CType(resources.GetObject("DisconnectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ObtaZoNetwatchHelpToolStripMenuItem, Me.ShowTotalAllowedClientNOToolStripMenuItem})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ObtaZoNetwatchHelpToolStripMenuItem
        '
        Me.ObtaZoNetwatchHelpToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ObtaZoNetwatchHelpToolStripMenuItem.Image = CType(resources.GetObject("ObtaZoNetwatchHelpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ObtaZoNetwatchHelpToolStripMenuItem.Name = "ObtaZoNetwatchHelpToolStripMenuItem"
        Me.ObtaZoNetwatchHelpToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ObtaZoNetwatchHelpToolStripMenuItem.Text = "ObtaZo Netwatch Help"
        '
        'ShowTotalAllowedClientNOToolStripMenuItem
        '
        Me.ShowTotalAllowedClientNOToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ShowTotalAllowedClientNOToolStripMenuItem.Image = CType(resources.GetObject("ShowTotalAllowedClientNOToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShowTotalAllowedClientNOToolStripMenuItem.Name = "ShowTotalAllowedClientNOToolStripMenuItem"
        Me.ShowTotalAllowedClientNOToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ShowTotalAllowedClientNOToolStripMenuItem.Text = "Show Total Allowed Client NO"
        '
        'AboutUsToolStripMenuItem
        '
        Me.AboutUsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterToolStripMenuItem, Me.AboutUsToolStripMenuItem1, Me.BuyNowToolStripMenuItem})
        Me.AboutUsToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutUsToolStripMenuItem.Name = "AboutUsToolStripMenuItem"
        Me.AboutUsToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.AboutUsToolStripMenuItem.Text = "About Us"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.RegisterToolStripMenuItem.Image = CType(resources.GetObject("RegisterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'AboutUsToolStripMenuItem1
        '
        Me.AboutUsToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.AboutUsToolStripMenuItem1.Image = CType(resources.GetObject("AboutUsToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AboutUsToolStripMenuItem1.Name = "AboutUsToolStripMenuItem1"
        Me.AboutUsToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.AboutUsToolStripMenuItem1.Text = "About Us"
        '
        'BuyNowToolStripMenuItem
        '
        Me.BuyNowToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.BuyNowToolStripMenuItem.Image = CType(resources.GetObject("BuyNowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BuyNowToolStripMenuItem.Name = "BuyNowToolStripMenuItem"
        Me.BuyNowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BuyNowToolStripMenuItem.Text = "Buy Now"
        '
        'GrpMain
        '
        Me.GrpMain.Controls.Add(Me.Panel2)
        Me.GrpMain.Controls.Add(Me.Panel1)
        Me.GrpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMain.Location = New System.Drawing.Point(0, 24)
        Me.GrpMain.Name = "GrpMain"
        Me.GrpMain.Size = New System.Drawing.Size(828, 724)
        Me.GrpMain.TabIndex = 6
        Me.GrpMain.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.activePanel)
        Me.Panel2.Controls.Add(Me.lstAllClients)
        Me.Panel2.Controls.Add(Me.lstClientLook)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(185, 22)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(640, 699)
        Me.Panel2.TabIndex = 1
        '
        'activePanel
        '
        Me.activePanel.Controls.Add(Me.SplitContainer1)
        Me.activePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.activePanel.Location = New System.Drawing.Point(0, 0)
        Me.activePanel.Name = "activePanel"
        Me.activePanel.Size = New System.Drawing.Size(640, 699)
        Me.activePanel.TabIndex = 10
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstActive)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(640, 699)
        Me.SplitContainer1.SplitterDistance = 306
        Me.SplitContainer1.TabIndex = 0
        '
        'lstActive
        '
        Me.lstActive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstActive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lstActive.ContextMenuStrip = Me.mnu_Lst_AllClient
        Me.lstActive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstActive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstActive.ForeColor = System.Drawing.Color.Blue
        Me.lstActive.LargeImageList = Me.IMage_Active_Large
        Me.lstActive.Location = New System.Drawing.Point(0, 0)
        Me.lstActive.Name = "lstActive"
        Me.lstActive.Size = New System.Drawing.Size(306, 699)
        Me.lstActive.SmallImageList = Me.imgActive_Comp
        Me.lstActive.TabIndex = 4
        Me.lstActive.UseCompatibleStateImageBehavior = False
        Me.lstActive.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Computer Name"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "IP Address"
        Me.ColumnHeader4.Width = 200
        '
        'mnu_Lst_AllClient
        '
        Me.mnu_Lst_AllClient.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TstDisconnect, Me.tsmSendMsg, Me.tsmSendFile, Me.mnuInventory, Me.ViewToolStripMenuItem, Me.LogOffToolStripMenuItem, Me.RestartToolStripMenuItem, Me.ShutDownToolStripMenuItem, Me.TaskManagerToolStripMenuItem, Me.CommandPromptToolStripMenuItem, Me.DesktopToolStripMenuItem, Me.SoftwareControlMNU})
        Me.mnu_Lst_AllClient.Name = "mnu_Lst_AllClient"
        Me.mnu_Lst_AllClient.Size = New System.Drawing.Size(170, 268)
        '
        'TstDisconnect
        '
        Me.TstDisconnect.BackColor = System.Drawing.Color.White
        Me.TstDisconnect.Image = CType(resources.GetObject("TstDisconnect.Image"), System.Drawing.Image)
        Me.TstDisconnect.Name = "TstDisconnect"
        Me.TstDisconnect.Size = New System.Drawing.Size(169, 22)
        Me.TstDisconnect.Text = "Disconnect"
        Me.TstDisconnect.Visible = False
        '
        'tsmSendMsg
        '
        Me.tsmSendMsg.BackColor = System.Drawing.Color.White
        Me.tsmSendMsg.Image = CType(resources.GetObject("tsmSendMsg.Image"), System.Drawing.Image)
        Me.tsmSendMsg.Name = "tsmSendMsg"
        Me.tsmSendMsg.Size = New System.Drawing.Size(169, 22)
        Me.tsmSendMsg.Text = "Send Message"
        Me.tsmSendMsg.Visible = False
        '
        'tsmSendFile
        '
        Me.tsmSendFile.BackColor = System.Drawing.Color.White
        Me.tsmSendFile.Image = CType(resources.GetObject("tsmSendFile.Image"), System.Drawing.Image)
        Me.tsmSendFile.Name = "tsmSendFile"
        Me.tsmSendFile.Size = New System.Drawing.Size(169, 22)
        Me.tsmSendFile.Text = "Send File"
        Me.tsmSendFile.Visible = False
        '
        'mnuInventory
        '
        Me.mnuInventory.BackColor = System.Drawing.Color.White
        Me.mnuInventory.Image = CType(resources.GetObject("mnuInventory.Image"), System.Drawing.Image)
        Me.mnuInventory.Name = "mnuInventory"
        Me.mnuInventory.Size = New System.Drawing.Size(169, 22)
        Me.mnuInventory.Text = "Inventory"
        Me.mnuInventory.Visible = False
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LargeIconToolStripMenuItem, Me.SmallIconToolStripMenuItem, Me.DetailsToolStripMenuItem, Me.TileToolStripMenuItem, Me.ListToolStripMenuItem})
        Me.ViewToolStripMenuItem.Image = CType(resources.GetObject("ViewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'LargeIconToolStripMenuItem
        '
        Me.LargeIconToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.LargeIconToolStripMenuItem.Image = CType(resources.GetObject("LargeIconToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LargeIconToolStripMenuItem.Name = "LargeIconToolStripMenuItem"
        Me.LargeIconToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.LargeIconToolStripMenuItem.Text = "Large Icon"
        '
        'SmallIconToolStripMenuItem
        '
        Me.SmallIconToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.SmallIconToolStripMenuItem.Image = CType(resources.GetObject("SmallIconToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SmallIconToolStripMenuItem.Name = "SmallIconToolStripMenuItem"
        Me.SmallIconToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SmallIconToolStripMenuItem.Text = "Small Icon"
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.DetailsToolStripMenuItem.Image = CType(resources.GetObject("DetailsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.DetailsToolStripMenuItem.Text = "Details"
        '
        'TileToolStripMenuItem
        '
        Me.TileToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.TileToolStripMenuItem.Image = CType(resources.GetObject("TileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TileToolStripMenuItem.Name = "TileToolStripMenuItem"
        Me.TileToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.TileToolStripMenuItem.Text = "Tile"
        '
        'ListToolStripMenuItem
        '
        Me.ListToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ListToolStripMenuItem.Image = CType(resources.GetObject("ListToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ListToolStripMenuItem.Name = "ListToolStripMenuItem"
        Me.ListToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ListToolStripMenuItem.Text = "List"
        '
        'LogOffToolStripMenuItem
        '
        Me.LogOffToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.LogOffToolStripMenuItem.Image = CType(resources.GetObject("LogOffToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LogOffToolStripMenuItem.Name = "LogOffToolStripMenuItem"
        Me.LogOffToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.LogOffToolStripMenuItem.Text = "Log Off"
        Me.LogOffToolStripMenuItem.Visible = False
        '
        'RestartToolStripMenuItem
        '
        Me.RestartToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.RestartToolStripMenuItem.Image = CType(resources.GetObject("RestartToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RestartToolStripMenuItem.Name = "RestartToolStripMenuItem"
        Me.RestartToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RestartToolStripMenuItem.Text = "Restart"
        Me.RestartToolStripMenuItem.Visible = False
        '
        'ShutDownToolStripMenuItem
        '
        Me.ShutDownToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ShutDownToolStripMenuItem.Image = CType(resources.GetObject("ShutDownToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShutDownToolStripMenuItem.Name = "ShutDownToolStripMenuItem"
        Me.ShutDownToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ShutDownToolStripMenuItem.Text = "ShutDown"
        Me.ShutDownToolStripMenuItem.Visible = False
        '
        'TaskManagerToolStripMenuItem
        '
        Me.TaskManagerToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.TaskManagerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnableTaskManagerToolStripMenuItem, Me.DisableTaskManagerToolStripMenuItem})
        Me.TaskManagerToolStripMenuItem.Image = CType(resources.GetObject("TaskManagerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TaskManagerToolStripMenuItem.Name = "TaskManagerToolStripMenuItem"
        Me.TaskManagerToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TaskManagerToolStripMenuItem.Text = "Task Manager"
        Me.TaskManagerToolStripMenuItem.Visible = False
        '
        'EnableTaskManagerToolStripMenuItem
        '
        Me.EnableTaskManagerToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.EnableTaskManagerToolStripMenuItem.Image = CType(resources.GetObject("EnableTaskManagerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EnableTaskManagerToolStripMenuItem.Name = "EnableTaskManagerToolStripMenuItem"
        Me.EnableTaskManagerToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.EnableTaskManagerToolStripMenuItem.Text = "Enable Task Manager"
        '
        'DisableTaskManagerToolStripMenuItem
        '
        Me.DisableTaskManagerToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.DisableTaskManagerToolStripMenuItem.Image = CType(resources.GetObject("DisableTaskManagerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DisableTaskManagerToolStripMenuItem.Name = "DisableTaskManagerToolStripMenuItem"
        Me.DisableTaskManagerToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.DisableTaskManagerToolStripMenuItem.Text = "Disable Task Manager"
        '
        'CommandPromptToolStripMenuItem
        '
        Me.CommandPromptToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.CommandPromptToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LockCommandPromptToolStripMenuItem, Me.UnlockCommandPromptToolStripMenuItem, Me.ManageRemoteCommandPromptToolStripMenuItem})
        Me.CommandPromptToolStripMenuItem.Image = CType(resources.GetObject("CommandPromptToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CommandPromptToolStripMenuItem.Name = "CommandPromptToolStripMenuItem"
        Me.CommandPromptToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CommandPromptToolStripMenuItem.Text = "Command Prompt"
        Me.CommandPromptToolStripMenuItem.Visible = False
        '
        'LockCommandPromptToolStripMenuItem
        '
        Me.LockCommandPromptToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.LockCommandPromptToolStripMenuItem.Image = CType(resources.GetObject("LockCommandPromptToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LockCommandPromptToolStripMenuItem.Name = "LockCommandPromptToolStripMenuItem"
        Me.LockCommandPromptToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.LockCommandPromptToolStripMenuItem.Text = "Lock Command prompt"
        '
        'UnlockCommandPromptToolStripMenuItem
        '
        Me.UnlockCommandPromptToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.UnlockCommandPromptToolStripMenuItem.Image = CType(resources.GetObject("UnlockCommandPromptToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnlockCommandPromptToolStripMenuItem.Name = "UnlockCommandPromptToolStripMenuItem"
        Me.UnlockCommandPromptToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.UnlockCommandPromptToolStripMenuItem.Text = "Unlock Command Prompt"
        '
        'ManageRemoteCommandPromptToolStripMenuItem
        '
        Me.ManageRemoteCommandPromptToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ManageRemoteCommandPromptToolStripMenuItem.Image = CType(resources.GetObject("ManageRemoteCommandPromptToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManageRemoteCommandPromptToolStripMenuItem.Name = "ManageRemoteCommandPromptToolStripMenuItem"
        Me.ManageRemoteCommandPromptToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ManageRemoteCommandPromptToolStripMenuItem.Text = "Manage Remote Command Prompt"
        '
        'DesktopToolStripMenuItem
        '
        Me.DesktopToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.DesktopToolStripMenuItem.Image = CType(resources.GetObject("DesktopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DesktopToolStripMenuItem.Name = "DesktopToolStripMenuItem"
        Me.DesktopToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.DesktopToolStripMenuItem.Text = "View Desktop"
        Me.DesktopToolStripMenuItem.Visible = False
        '
        'SoftwareControlMNU
        '
        Me.SoftwareControlMNU.BackColor = System.Drawing.Color.White
        Me.SoftwareControlMNU.Image = CType(resources.GetObject("SoftwareControlMNU.Image"), System.Drawing.Image)
        Me.SoftwareControlMNU.Name = "SoftwareControlMNU"
        Me.SoftwareControlMNU.Size = New System.Drawing.Size(169, 22)
        Me.SoftwareControlMNU.Text = "Software Control"
        Me.SoftwareControlMNU.Visible = False
        '
        'IMage_Active_Large
        '
        Me.IMage_Active_Large.ImageStream = CType(resources.GetObject("IMage_Active_Large.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IMage_Active_Large.TransparentColor = System.Drawing.Color.Transparent
        Me.IMage_Active_Large.Images.SetKeyName(0, "Computer_Dark_118x96.jpg")
        '
        'imgActive_Comp
        '
        Me.imgActive_Comp.ImageStream = CType(resources.GetObject("imgActive_Comp.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgActive_Comp.TransparentColor = System.Drawing.Color.Transparent
        Me.imgActive_Comp.Images.SetKeyName(0, "Computer_Dark_50x50.jpg")
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.White
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.Size = New System.Drawing.Size(330, 699)
        Me.SplitContainer2.SplitterDistance = 292
        Me.SplitContainer2.TabIndex = 0
        '
        'lstAllClients
        '
        Me.lstAllClients.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstAllClients.ContextMenuStrip = Me.MainMenu
        Me.lstAllClients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllClients.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAllClients.ForeColor = System.Drawing.Color.Blue
        Me.lstAllClients.LargeImageList = Me.ImageList2
        Me.lstAllClients.Location = New System.Drawing.Point(0, 0)
        Me.lstAllClients.Name = "lstAllClients"
        Me.lstAllClients.Size = New System.Drawing.Size(640, 699)
        Me.lstAllClients.SmallImageList = Me.ImgComputer
        Me.lstAllClients.TabIndex = 6
        Me.lstAllClients.UseCompatibleStateImageBehavior = False
        Me.lstAllClients.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Computer Name"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "IP Address"
        Me.ColumnHeader2.Width = 100
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem1, Me.ToolStripViewMenuItem1})
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(126, 48)
        '
        'ConnectToolStripMenuItem1
        '
        Me.ConnectToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.ConnectToolStripMenuItem1.Image = CType(resources.GetObject("ConnectToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ConnectToolStripMenuItem1.Name = "ConnectToolStripMenuItem1"
        Me.ConnectToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.ConnectToolStripMenuItem1.Text = "Connect"
        Me.ConnectToolStripMenuItem1.Visible = False
        '
        'ToolStripViewMenuItem1
        '
        Me.ToolStripViewMenuItem1.BackColor = System.Drawing.Color.White
        Me.ToolStripViewMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.ToolStripViewMenuItem1.Image = CType(resources.GetObject("ToolStripViewMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripViewMenuItem1.Name = "ToolStripViewMenuItem1"
        Me.ToolStripViewMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripViewMenuItem1.Text = "View"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem3.Text = "Large Icon"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem6.Text = "Small Icon"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem7.Image = CType(resources.GetObject("ToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem7.Text = "Details"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem8.Text = "Tile"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem9.Image = CType(resources.GetObject("ToolStripMenuItem9.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem9.Text = "List"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Computer_96x72.jpg")
        '
        'ImgComputer
        '
        Me.ImgComputer.ImageStream = CType(resources.GetObject("ImgComputer.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgComputer.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgComputer.Images.SetKeyName(0, "Computer_48x36.jpg")
        '
        'lstClientLook
        '
        Me.lstClientLook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstClientLook.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstClientLook.ForeColor = System.Drawing.Color.Blue
        Me.lstClientLook.LargeImageList = Me.ImageList1
        Me.lstClientLook.Location = New System.Drawing.Point(0, 0)
        Me.lstClientLook.Name = "lstClientLook"
        Me.lstClientLook.Size = New System.Drawing.Size(640, 699)
        Me.lstClientLook.TabIndex = 5
        Me.lstClientLook.UseCompatibleStateImageBehavior = False
        Me.lstClientLook.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "computer_extra large_30x30.JPG")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.TblUpperTool)
        Me.Panel1.Controls.Add(Me.tblSidetool)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(3, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(182, 699)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OutPutBox)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 384)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(182, 315)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Messages"
        '
        'OutPutBox
        '
        Me.OutPutBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutPutBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutPutBox.Location = New System.Drawing.Point(3, 17)
        Me.OutPutBox.Name = "OutPutBox"
        Me.OutPutBox.Size = New System.Drawing.Size(176, 276)
        Me.OutPutBox.TabIndex = 7
        Me.OutPutBox.Text = ""
        '
        'TblUpperTool
        '
        Me.TblUpperTool.BackColor = System.Drawing.Color.White
        Me.TblUpperTool.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TblUpperTool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ErrorProvider1.SetIconAlignment(Me.TblUpperTool, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.TblUpperTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbl_btn_Config, Me.tblFile, Me.tbl_InvenTory, Me.tblMessage, Me.tbl_btn_Send_All, Me.tbl_CMD, Me.tbnTask, Me.tblDeskView, Me.TbsSoft})
        Me.TblUpperTool.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.TblUpperTool.Location = New System.Drawing.Point(0, 101)
        Me.TblUpperTool.Name = "TblUpperTool"
        Me.TblUpperTool.Size = New System.Drawing.Size(182, 283)
        Me.TblUpperTool.TabIndex = 5
        '
        'tbl_btn_Config
        '
        Me.tbl_btn_Config.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbl_btn_Config.Image = CType(resources.GetObject("tbl_btn_Config.Image"), System.Drawing.Image)
        Me.tbl_btn_Config.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_btn_Config.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_btn_Config.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbl_btn_Config.Name = "tbl_btn_Config"
        Me.tbl_btn_Config.Size = New System.Drawing.Size(180, 28)
        Me.tbl_btn_Config.Text = "   Settings"
        '
        'tblFile
        '
        Me.tblFile.Enabled = False
        Me.tblFile.Image = CType(resources.GetObject("tblFile.Image"), System.Drawing.Image)
        Me.tblFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tblFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tblFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblFile.Name = "tblFile"
        Me.tblFile.Size = New System.Drawing.Size(180, 28)
        Me.tblFile.Text = "   File"
        '
        'tbl_InvenTory
        '
        Me.tbl_InvenTory.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbl_InvenTory.Image = CType(resources.GetObject("tbl_InvenTory.Image"), System.Drawing.Image)
        Me.tbl_InvenTory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_InvenTory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_InvenTory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbl_InvenTory.Name = "tbl_InvenTory"
        Me.tbl_InvenTory.Size = New System.Drawing.Size(180, 28)
        Me.tbl_InvenTory.Text = "   Inventory"
        '
        'tblMessage
        '
        Me.tblMessage.Enabled = False
        Me.tblMessage.Image = CType(resources.GetObject("tblMessage.Image"), System.Drawing.Image)
        Me.tblMessage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tblMessage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tblMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblMessage.Name = "tblMessage"
        Me.tblMessage.Size = New System.Drawing.Size(180, 28)
        Me.tblMessage.Text = "   Message"
        '
        'tbl_btn_Send_All
        '
        Me.tbl_btn_Send_All.Enabled = False
        Me.tbl_btn_Send_All.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbl_btn_Send_All.Image = CType(resources.GetObject("tbl_btn_Send_All.Image"), System.Drawing.Image)
        Me.tbl_btn_Send_All.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_btn_Send_All.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_btn_Send_All.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbl_btn_Send_All.Name = "tbl_btn_Send_All"
        Me.tbl_btn_Send_All.Size = New System.Drawing.Size(180, 28)
        Me.tbl_btn_Send_All.Text = "   Message To All"
        Me.tbl_btn_Send_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_btn_Send_All.ToolTipText = "Browse"
        '
        'tbl_CMD
        '
        Me.tbl_CMD.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LockCommandPromptToolStripMenuItem1, Me.UnlockCommandPromptToolStripMenuItem1, Me.ManageCommandPromptToolStripMenuItem})
        Me.tbl_CMD.Enabled = False
        Me.tbl_CMD.Image = CType(resources.GetObject("tbl_CMD.Image"), System.Drawing.Image)
        Me.tbl_CMD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_CMD.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_CMD.Name = "tbl_CMD"
        Me.tbl_CMD.Size = New System.Drawing.Size(180, 28)
        Me.tbl_CMD.Text = "   Command Prompt"
        '
        'LockCommandPromptToolStripMenuItem1
        '
        Me.LockCommandPromptToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.LockCommandPromptToolStripMenuItem1.Image = CType(resources.GetObject("LockCommandPromptToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.LockCommandPromptToolStripMenuItem1.Name = "LockCommandPromptToolStripMenuItem1"
        Me.LockCommandPromptToolStripMenuItem1.Size = New System.Drawing.Size(237, 22)
        Me.LockCommandPromptToolStripMenuItem1.Text = "Lock Command Prompt"
        '
        'UnlockCommandPromptToolStripMenuItem1
        '
        Me.UnlockCommandPromptToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.UnlockCommandPromptToolStripMenuItem1.Image = CType(resources.GetObject("UnlockCommandPromptToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.UnlockCommandPromptToolStripMenuItem1.Name = "UnlockCommandPromptToolStripMenuItem1"
        Me.UnlockCommandPromptToolStripMenuItem1.Size = New System.Drawing.Size(237, 22)
        Me.UnlockCommandPromptToolStripMenuItem1.Text = "Unlock Command Prompt"
        '
        'ManageCommandPromptToolStripMenuItem
        '
        Me.ManageCommandPromptToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ManageCommandPromptToolStripMenuItem.Image = CType(resources.GetObject("ManageCommandPromptToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManageCommandPromptToolStripMenuItem.Name = "ManageCommandPromptToolStripMenuItem"
        Me.ManageCommandPromptToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ManageCommandPromptToolStripMenuItem.Text = "Manage Command Prompt"
        '
        'tbnTask
        '
        Me.tbnTask.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnableTaskManagerToolStripMenuItem1, Me.DisableTaskManagerToolStripMenuItem1})
        Me.tbnTask.Enabled = False
        Me.tbnTask.Image = CType(resources.GetObject("tbnTask.Image"), System.Drawing.Image)
        Me.tbnTask.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbnTask.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbnTask.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbnTask.Name = "tbnTask"
        Me.tbnTask.Size = New System.Drawing.Size(180, 28)
        Me.tbnTask.Text = "   Task Manager"
        '
        'EnableTaskManagerToolStripMenuItem1
        '
        Me.EnableTaskManagerToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.EnableTaskManagerToolStripMenuItem1.Image = CType(resources.GetObject("EnableTaskManagerToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.EnableTaskManagerToolStripMenuItem1.Name = "EnableTaskManagerToolStripMenuItem1"
        Me.EnableTaskManagerToolStripMenuItem1.Size = New System.Drawing.Size(211, 22)
        Me.EnableTaskManagerToolStripMenuItem1.Text = "Enable Task Manager"
        '
        'DisableTaskManagerToolStripMenuItem1
        '
        Me.DisableTaskManagerToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.DisableTaskManagerToolStripMenuItem1.Image = CType(resources.GetObject("DisableTaskManagerToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.DisableTaskManagerToolStripMenuItem1.Name = "DisableTaskManagerToolStripMenuItem1"
        Me.DisableTaskManagerToolStripMenuItem1.Size = New System.Drawing.Size(211, 22)
        Me.DisableTaskManagerToolStripMenuItem1.Text = "Disable Task Manager"
        '
        'tblDeskView
        '
        Me.tblDeskView.Enabled = False
        Me.tblDeskView.Image = CType(resources.GetObject("tblDeskView.Image"), System.Drawing.Image)
        Me.tblDeskView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tblDeskView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tblDeskView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblDeskView.Name = "tblDeskView"
        Me.tblDeskView.Size = New System.Drawing.Size(180, 29)
        Me.tblDeskView.Text = "  View Desktop"
        '
        'TbsSoft
        '
        Me.TbsSoft.Enabled = False
        Me.TbsSoft.Image = CType(resources.GetObject("TbsSoft.Image"), System.Drawing.Image)
        Me.TbsSoft.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TbsSoft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TbsSoft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TbsSoft.Name = "TbsSoft"
        Me.TbsSoft.Size = New System.Drawing.Size(180, 29)
        Me.TbsSoft.Text = "  Software Control"
        '
        'tblSidetool
        '
        Me.tblSidetool.BackColor = System.Drawing.Color.White
        Me.tblSidetool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tblSidetool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbl_btn_All_Comp_Side, Me.tbl_btn_All_Brose_Side, Me.tbl_btn_All_Active_Side})
        Me.tblSidetool.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tblSidetool.Location = New System.Drawing.Point(0, 0)
        Me.tblSidetool.Name = "tblSidetool"
        Me.tblSidetool.Size = New System.Drawing.Size(182, 101)
        Me.tblSidetool.TabIndex = 0
        Me.tblSidetool.Text = "ToolStrip2"
        '
        'tbl_btn_All_Comp_Side
        '
        Me.tbl_btn_All_Comp_Side.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbl_btn_All_Comp_Side.Image = CType(resources.GetObject("tbl_btn_All_Comp_Side.Image"), System.Drawing.Image)
        Me.tbl_btn_All_Comp_Side.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_btn_All_Comp_Side.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_btn_All_Comp_Side.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbl_btn_All_Comp_Side.Name = "tbl_btn_All_Comp_Side"
        Me.tbl_btn_All_Comp_Side.Size = New System.Drawing.Size(180, 28)
        Me.tbl_btn_All_Comp_Side.Text = "    All Computer"
        '
        'tbl_btn_All_Brose_Side
        '
        Me.tbl_btn_All_Brose_Side.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbl_btn_All_Brose_Side.Image = CType(resources.GetObject("tbl_btn_All_Brose_Side.Image"), System.Drawing.Image)
        Me.tbl_btn_All_Brose_Side.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_btn_All_Brose_Side.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_btn_All_Brose_Side.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbl_btn_All_Brose_Side.Name = "tbl_btn_All_Brose_Side"
        Me.tbl_btn_All_Brose_Side.Size = New System.Drawing.Size(180, 34)
        Me.tbl_btn_All_Brose_Side.Text = "   Browse"
        '
        'tbl_btn_All_Active_Side
        '
        Me.tbl_btn_All_Active_Side.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbl_btn_All_Active_Side.Image = CType(resources.GetObject("tbl_btn_All_Active_Side.Image"), System.Drawing.Image)
        Me.tbl_btn_All_Active_Side.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbl_btn_All_Active_Side.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbl_btn_All_Active_Side.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbl_btn_All_Active_Side.Name = "tbl_btn_All_Active_Side"
        Me.tbl_btn_All_Active_Side.Size = New System.Drawing.Size(180, 28)
        Me.tbl_btn_All_Active_Side.Text = "    Active"
        '
        'StatusStrip3
        '
        Me.StatusStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.lblDt_time})
        Me.StatusStrip3.Location = New System.Drawing.Point(0, 726)
        Me.StatusStrip3.Name = "StatusStrip3"
        Me.StatusStrip3.Size = New System.Drawing.Size(828, 22)
        Me.StatusStrip3.TabIndex = 7
        Me.StatusStrip3.Text = "StatusStrip3"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(349, 17)
        Me.ToolStripStatusLabel1.Text = "For More Inforation Please Visit:-http://www.vendor.example"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(15, 17)
        Me.ToolStripStatusLabel2.Text = "||"
        '
        'lblDt_time
        '
        Me.lblDt_time.Name = "lblDt_time"
        Me.lblDt_time.Size = New System.Drawing.Size(111, 17)
        Me.lblDt_time.Text = "ToolStripStatusLabel3"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20000
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'Server
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(828, 748)
        Me.Controls.Add(Me.StatusStrip3)
        Me.Controls.Add(Me.GrpMain)
        Me.Controls.Add(Me.MnuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Server"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome To ObtaZo Netwatch Server"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MnuMain.ResumeLayout(False)
        Me.MnuMain.PerformLayout()
        Me.GrpMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.activePanel.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.mnu_Lst_AllClient.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.MainMenu.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TblUpperTool.ResumeLayout(False)
        Me.TblUpperTool.PerformLayout()
        Me.tblSidetool.ResumeLayout(False)
        Me.tblSidetool.PerformLayout()
        Me.StatusStrip3.ResumeLayout(False)
        Me.StatusStrip3.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
