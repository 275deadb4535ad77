Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.L_Header = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_NewProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_CloseProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_SaveProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_SaveProjectAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ImportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ImportSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_RecentProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OpenProjectLocation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_CopyInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ResetInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit_CopyChannel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ResetChannel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit_ResetSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Project = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Project_StoreSettingsToProjectList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Presets_CopyPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Presets_ClearPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Project_LoadAllFactoryPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Project_LoadSingleFactoryPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.S_FactoryPresetSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Project_LoadAllPresetFromRENBELIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Project_StoreAllPresetToRENBELIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Project_LoadSinglePresetFromRENBELIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Project_StoreSinglePresetToRENBELIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_RENBELIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_StoreSettingsToPresetList = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_RemoteControlOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_ReadSettingsAndRCon = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_WriteSettingsAndRCon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_RENBELIX_ReadSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_WriteSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_RENBELIX_LoadPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_RENBELIX_LoadPowerOnPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_ClearPowerOnPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_RENBELIX_ChangeID = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_FactoryDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_Password = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_FirmwareUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_RENBELIX_Info = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_RENBELIX_SeparatorToPresetList = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_FactoryPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Factory_ProgramFactoryPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Factory_DeleteFactoryPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.S_FactoryPresets = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Info = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Info_HelpTopic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Info_ExpertMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Info_RemeberSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Multiple_Input_Routing = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Info_AutoLevels = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Info_AutoPowerOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Info_LevelSpeed = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Info_Info = New System.Windows.Forms.ToolStripMenuItem()
        Me.SS_Gain = New System.Windows.Forms.StatusStrip()
        Me.TSS_Global_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSS_PresetName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSS_RENBELIX_ID = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSS_RENBELIX_Name = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSS_RENBELIX_Model = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSS_RENBELIX_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_Type = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_Fc = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_Gain = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TS_Q = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_dBScale = New System.Windows.Forms.TrackBar()
        Me.T_Timer1_Send = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.CB_View_All_Inputs = New System.Windows.Forms.CheckBox()
        Me.CB_View_Channels = New System.Windows.Forms.CheckBox()
        Me.CB_Sum_Channels = New System.Windows.Forms.CheckBox()
        Me.CB_Lable_Name = New System.Windows.Forms.CheckBox()
        Me.CB_MasterMute = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CB_RC_Direction = New System.Windows.Forms.CheckBox()
        Me.CB_RC_OnOff = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.L_Header2 = New System.Windows.Forms.Label()
        Me.L_dBScale = New System.Windows.Forms.Label()
        Me.CMS_For_Preset = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.I_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.Menu2_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu2_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseB = New System.Windows.Forms.Button()
        Me.Minimize = New System.Windows.Forms.Button()
        Me.CB_Level_OnOff = New System.Windows.Forms.CheckBox()
        Me.L_ManuEdi = New System.Windows.Forms.Label()
        Me.CB_Network = New System.Windows.Forms.CheckBox()
        Me.L_Filter_Values_A1 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_B1 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_A2 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_A3 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_A4 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_B2 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_B3 = New System.Windows.Forms.Label()
        Me.L_Filter_Values_B4 = New System.Windows.Forms.Label()
        Me.TB_Filter_Values_Frame = New System.Windows.Forms.TextBox()
        Me.L_ProjectName = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.UC_Volume1 = New LANREVIO.UC_Volume()
        Me.UC_Overview1 = New LANREVIO.UC_Overview()
        Me.L_ChartSource = New LANREVIO.MyLabel()
        Me.UC_Graph1 = New LANREVIO.UC_Graph()
        Me.MenuStrip1.SuspendLayout()
        Me.SS_Gain.SuspendLayout()
        CType(Me.TB_dBScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS_For_Preset.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'L_Header
        '
        resources.ApplyResources(Me.L_Header, "L_Header")
        Me.L_Header.ForeColor = System.Drawing.Color.Gray
        Me.L_Header.Name = "L_Header"
        Me.HelpProvider1.SetShowHelp(Me.L_Header, CType(resources.GetObject("L_Header.ShowHelp"), Boolean))
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.Menu_Edit, Me.Menu_Project, Me.Menu_RENBELIX, Me.Menu_FactoryPresets, Me.Menu_Info})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.ShowHelp"), Boolean))
        Me.MenuStrip1.ShowItemToolTips = True
        '
        'Menu_File
        '
        Me.Menu_File.BackColor = System.Drawing.Color.White
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_NewProject, Me.Menu_File_OpenProject, Me.Menu_File_CloseProject, Me.Menu_File_SaveProject, Me.Menu_File_SaveProjectAs, Me.DownloadToolStripMenuItem, Me.Menu_File_ImportPreset, Me.Menu_File_ExportPreset, Me.ToolStripSeparator14, Me.Menu_File_ImportSettings, Me.Menu_File_ExportSettings, Me.ToolStripSeparator10, Me.Menu_File_RecentProjects, Me.ToolStripSeparator3, Me.Menu_File_OpenProjectLocation, Me.ToolStripSeparator11, Me.Menu_File_Exit})
        resources.ApplyResources(Me.Menu_File, "Menu_File")
        Me.Menu_File.Name = "Menu_File"
        '
        'Menu_File_NewProject
        '
        Me.Menu_File_NewProject.Name = "Menu_File_NewProject"
        resources.ApplyResources(Me.Menu_File_NewProject, "Menu_File_NewProject")
        '
        'Menu_File_OpenProject
        '
        Me.Menu_File_OpenProject.BackColor = System.Drawing.SystemColors.Control
        Me.Menu_File_OpenProject.Name = "Menu_File_OpenProject"
        resources.ApplyResources(Me.Menu_File_OpenProject, "Menu_File_OpenProject")
        '
        'Menu_File_CloseProject
        '
        Me.Menu_File_CloseProject.Name = "Menu_File_CloseProject"
        resources.ApplyResources(Me.Menu_File_CloseProject, "Menu_File_CloseProject")
        '
        'Menu_File_SaveProject
        '
        Me.Menu_File_SaveProject.BackColor = System.Drawing.SystemColors.Control
        Me.Menu_File_SaveProject.Name = "Menu_File_SaveProject"
        resources.ApplyResources(Me.Menu_File_SaveProject, "Menu_File_SaveProject")
        '
        'Menu_File_SaveProjectAs
        '
        Me.Menu_File_SaveProjectAs.Name = "Menu_File_SaveProjectAs"
        resources.ApplyResources(Me.Menu_File_SaveProjectAs, "Menu_File_SaveProjectAs")
        '
        'DownloadToolStripMenuItem
        '
        Me.DownloadToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.DownloadToolStripMenuItem.Name = "DownloadToolStripMenuItem"
        resources.ApplyResources(Me.DownloadToolStripMenuItem, "DownloadToolStripMenuItem")
        '
        'Menu_File_ImportPreset
        '
        Me.Menu_File_ImportPreset.Name = "Menu_File_ImportPreset"
        resources.ApplyResources(Me.Menu_File_ImportPreset, "Menu_File_ImportPreset")
        '
        'Menu_File_ExportPreset
        '
        Me.Menu_File_ExportPreset.Name = "Menu_File_ExportPreset"
        resources.ApplyResources(Me.Menu_File_ExportPreset, "Menu_File_ExportPreset")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'Menu_File_ImportSettings
        '
        Me.Menu_File_ImportSettings.Name = "Menu_File_ImportSettings"
        resources.ApplyResources(Me.Menu_File_ImportSettings, "Menu_File_ImportSettings")
        '
        'Menu_File_ExportSettings
        '
        Me.Menu_File_ExportSettings.Name = "Menu_File_ExportSettings"
        resources.ApplyResources(Me.Menu_File_ExportSettings, "Menu_File_ExportSettings")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'Menu_File_RecentProjects
        '
        Me.Menu_File_RecentProjects.Name = "Menu_File_RecentProjects"
        resources.ApplyResources(Me.Menu_File_RecentProjects, "Menu_File_RecentProjects")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'Menu_File_OpenProjectLocation
        '
        Me.Menu_File_OpenProjectLocation.Name = "Menu_File_OpenProjectLocation"
        resources.ApplyResources(Me.Menu_File_OpenProjectLocation, "Menu_File_OpenProjectLocation")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'Menu_File_Exit
        '
        Me.Menu_File_Exit.Name = "Menu_File_Exit"
        resources.ApplyResources(Me.Menu_File_Exit, "Menu_File_Exit")
        '
        'Menu_Edit
        '
        Me.Menu_Edit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Edit_CopyInput, Me.Menu_Edit_ResetInput, Me.ToolStripSeparator12, Me.Menu_Edit_CopyChannel, Me.Menu_Edit_ResetChannel, Me.ToolStripSeparator13, Me.Menu_Edit_ResetSettings})
        resources.ApplyResources(Me.Menu_Edit, "Menu_Edit")
        Me.Menu_Edit.Name = "Menu_Edit"
        '
        'Menu_Edit_CopyInput
        '
        resources.ApplyResources(Me.Menu_Edit_CopyInput, "Menu_Edit_CopyInput")
        Me.Menu_Edit_CopyInput.Name = "Menu_Edit_CopyInput"
        '
        'Menu_Edit_ResetInput
        '
        resources.ApplyResources(Me.Menu_Edit_ResetInput, "Menu_Edit_ResetInput")
        Me.Menu_Edit_ResetInput.Name = "Menu_Edit_ResetInput"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'Menu_Edit_CopyChannel
        '
        resources.ApplyResources(Me.Menu_Edit_CopyChannel, "Menu_Edit_CopyChannel")
        Me.Menu_Edit_CopyChannel.Name = "Menu_Edit_CopyChannel"
        '
        'Menu_Edit_ResetChannel
        '
        resources.ApplyResources(Me.Menu_Edit_ResetChannel, "Menu_Edit_ResetChannel")
        Me.Menu_Edit_ResetChannel.Name = "Menu_Edit_ResetChannel"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'Menu_Edit_ResetSettings
        '
        Me.Menu_Edit_ResetSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.Menu_Edit_ResetSettings, "Menu_Edit_ResetSettings")
        Me.Menu_Edit_ResetSettings.Name = "Menu_Edit_ResetSettings"
        '
        'Menu_Project
        '
        Me.Menu_Project.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Project_StoreSettingsToProjectList, Me.ToolStripSeparator5, Me.Menu_Presets_CopyPreset, Me.Menu_Presets_ClearPreset, Me.Menu_Project_LoadAllFactoryPresets, Me.Menu_Project_LoadSingleFactoryPreset, Me.S_FactoryPresetSeparator, Me.Menu_Project_LoadAllPresetFromRENBELIX, Me.Menu_Project_StoreAllPresetToRENBELIX, Me.ToolStripSeparator2, Me.Menu_Project_LoadSinglePresetFromRENBELIX, Me.Menu_Project_StoreSinglePresetToRENBELIX, Me.ToolStripSeparator6})
        resources.ApplyResources(Me.Menu_Project, "Menu_Project")
        Me.Menu_Project.Name = "Menu_Project"
        '
        'Menu_Project_StoreSettingsToProjectList
        '
        Me.Menu_Project_StoreSettingsToProjectList.Name = "Menu_Project_StoreSettingsToProjectList"
        resources.ApplyResources(Me.Menu_Project_StoreSettingsToProjectList, "Menu_Project_StoreSettingsToProjectList")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'Menu_Presets_CopyPreset
        '
        Me.Menu_Presets_CopyPreset.Name = "Menu_Presets_CopyPreset"
        resources.ApplyResources(Me.Menu_Presets_CopyPreset, "Menu_Presets_CopyPreset")
        '
        'Menu_Presets_ClearPreset
        '
        Me.Menu_Presets_ClearPreset.Name = "Menu_Presets_ClearPreset"
        resources.ApplyResources(Me.Menu_Presets_ClearPreset, "Menu_Presets_ClearPreset")
        '
        'Menu_Project_LoadAllFactoryPresets
        '
        Me.Menu_Project_LoadAllFactoryPresets.Name = "Menu_Project_LoadAllFactoryPresets"
        resources.ApplyResources(Me.Menu_Project_LoadAllFactoryPresets, "Menu_Project_LoadAllFactoryPresets")
        '
        'Menu_Project_LoadSingleFactoryPreset
        '
        Me.Menu_Project_LoadSingleFactoryPreset.Name = "Menu_Project_LoadSingleFactoryPreset"
        resources.ApplyResources(Me.Menu_Project_LoadSingleFactoryPreset, "Menu_Project_LoadSingleFactoryPreset")
        '
        'S_FactoryPresetSeparator
        '
        Me.S_FactoryPresetSeparator.Name = "S_FactoryPresetSeparator"
        resources.ApplyResources(Me.S_FactoryPresetSeparator, "S_FactoryPresetSeparator")
        '
        'Menu_Project_LoadAllPresetFromRENBELIX
        '
        Me.Menu_Project_LoadAllPresetFromRENBELIX.Name = "Menu_Project_LoadAllPresetFromRENBELIX"
        resources.ApplyResources(Me.Menu_Project_LoadAllPresetFromRENBELIX, "Menu_Project_LoadAllPresetFromRENBELIX")
        '
        'Menu_Project_StoreAllPresetToRENBELIX
        '
        Me.Menu_Project_StoreAllPresetToRENBELIX.Name = "Menu_Project_StoreAllPresetToRENBELIX"
        resources.ApplyResources(Me.Menu_Project_StoreAllPresetToRENBELIX, "Menu_Project_StoreAllPresetToRENBELIX")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'Menu_Project_LoadSinglePresetFromRENBELIX
        '
        Me.Menu_Project_LoadSinglePresetFromRENBELIX.Name = "Menu_Project_LoadSinglePresetFromRENBELIX"
        resources.ApplyResources(Me.Menu_Project_LoadSinglePresetFromRENBELIX, "Menu_Project_LoadSinglePresetFromRENBELIX")
        '
        'Menu_Project_StoreSinglePresetToRENBELIX
        '
        Me.Menu_Project_StoreSinglePresetToRENBELIX.Name = "Menu_Project_StoreSinglePresetToRENBELIX"
        resources.ApplyResources(Me.Menu_Project_StoreSinglePresetToRENBELIX, "Menu_Project_StoreSinglePresetToRENBELIX")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'Menu_RENBELIX
        '
        Me.Menu_RENBELIX.BackColor = System.Drawing.Color.White
        Me.Menu_RENBELIX.CheckOnClick = True
        Me.Menu_RENBELIX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Menu_RENBELIX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_RENBELIX_StoreSettingsToPresetList, Me.Menu_RENBELIX_RemoteControlOff, Me.Menu_RENBELIX_ReadSettingsAndRCon, Me.Menu_RENBELIX_WriteSettingsAndRCon, Me.ToolStripSeparator4, Me.Menu_RENBELIX_ReadSettings, Me.Menu_RENBELIX_WriteSettings, Me.ToolStripSeparator8, Me.Menu_RENBELIX_LoadPreset, Me.ToolStripSeparator15, Me.Menu_RENBELIX_LoadPowerOnPreset, Me.Menu_RENBELIX_ClearPowerOnPreset, Me.ToolStripSeparator7, Me.Menu_RENBELIX_ChangeID, Me.Menu_RENBELIX_FactoryDefault, Me.Menu_RENBELIX_Password, Me.Menu_RENBELIX_FirmwareUpdate, Me.ToolStripSeparator9, Me.Menu_RENBELIX_Info, Me.Menu_RENBELIX_SeparatorToPresetList})
        resources.ApplyResources(Me.Menu_RENBELIX, "Menu_RENBELIX")
        Me.Menu_RENBELIX.Name = "Menu_RENBELIX"
        '
        'Menu_RENBELIX_StoreSettingsToPresetList
        '
        Me.Menu_RENBELIX_StoreSettingsToPresetList.Name = "Menu_RENBELIX_StoreSettingsToPresetList"
        resources.ApplyResources(Me.Menu_RENBELIX_StoreSettingsToPresetList, "Menu_RENBELIX_StoreSettingsToPresetList")
        '
        'Menu_RENBELIX_RemoteControlOff
        '
        resources.ApplyResources(Me.Menu_RENBELIX_RemoteControlOff, "Menu_RENBELIX_RemoteControlOff")
        Me.Menu_RENBELIX_RemoteControlOff.Name = "Menu_RENBELIX_RemoteControlOff"
        '
        'Menu_RENBELIX_ReadSettingsAndRCon
        '
        resources.ApplyResources(Me.Menu_RENBELIX_ReadSettingsAndRCon, "Menu_RENBELIX_ReadSettingsAndRCon")
        Me.Menu_RENBELIX_ReadSettingsAndRCon.Name = "Menu_RENBELIX_ReadSettingsAndRCon"
        '
        'Menu_RENBELIX_WriteSettingsAndRCon
        '
        Me.Menu_RENBELIX_WriteSettingsAndRCon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.Menu_RENBELIX_WriteSettingsAndRCon, "Menu_RENBELIX_WriteSettingsAndRCon")
        Me.Menu_RENBELIX_WriteSettingsAndRCon.Name = "Menu_RENBELIX_WriteSettingsAndRCon"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'Menu_RENBELIX_ReadSettings
        '
        Me.Menu_RENBELIX_ReadSettings.Name = "Menu_RENBELIX_ReadSettings"
        resources.ApplyResources(Me.Menu_RENBELIX_ReadSettings, "Menu_RENBELIX_ReadSettings")
        '
        'Menu_RENBELIX_WriteSettings
        '
        Me.Menu_RENBELIX_WriteSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.Menu_RENBELIX_WriteSettings, "Menu_RENBELIX_WriteSettings")
        Me.Menu_RENBELIX_WriteSettings.Name = "Menu_RENBELIX_WriteSettings"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'Menu_RENBELIX_LoadPreset
        '
        Me.Menu_RENBELIX_LoadPreset.Name = "Menu_RENBELIX_LoadPreset"
        resources.ApplyResources(Me.Menu_RENBELIX_LoadPreset, "Menu_RENBELIX_LoadPreset")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'Menu_RENBELIX_LoadPowerOnPreset
        '
        Me.Menu_RENBELIX_LoadPowerOnPreset.Name = "Menu_RENBELIX_LoadPowerOnPreset"
        resources.ApplyResources(Me.Menu_RENBELIX_LoadPowerOnPreset, "Menu_RENBELIX_LoadPowerOnPreset")
        '
        'Menu_RENBELIX_ClearPowerOnPreset
        '
        resources.ApplyResources(Me.Menu_RENBELIX_ClearPowerOnPreset, "Menu_RENBELIX_ClearPowerOnPreset")
        Me.Menu_RENBELIX_ClearPowerOnPreset.Name = "Menu_RENBELIX_ClearPowerOnPreset"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'Menu_RENBELIX_ChangeID
        '
        resources.ApplyResources(Me.Menu_RENBELIX_ChangeID, "Menu_RENBELIX_ChangeID")
        Me.Menu_RENBELIX_ChangeID.Name = "Menu_RENBELIX_ChangeID"
        '
        'Menu_RENBELIX_FactoryDefault
        '
        Me.Menu_RENBELIX_FactoryDefault.Name = "Menu_RENBELIX_FactoryDefault"
        resources.ApplyResources(Me.Menu_RENBELIX_FactoryDefault, "Menu_RENBELIX_FactoryDefault")
        '
        'Menu_RENBELIX_Password
        '
        Me.Menu_RENBELIX_Password.Name = "Menu_RENBELIX_Password"
        resources.ApplyResources(Me.Menu_RENBELIX_Password, "Menu_RENBELIX_Password")
        '
        'Menu_RENBELIX_FirmwareUpdate
        '
        Me.Menu_RENBELIX_FirmwareUpdate.Name = "Menu_RENBELIX_FirmwareUpdate"
        resources.ApplyResources(Me.Menu_RENBELIX_FirmwareUpdate, "Menu_RENBELIX_FirmwareUpdate")
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'Menu_RENBELIX_Info
        '
        Me.Menu_RENBELIX_Info.Name = "Menu_RENBELIX_Info"
        resources.ApplyResources(Me.Menu_RENBELIX_Info, "Menu_RENBELIX_Info")
        '
        'Menu_RENBELIX_SeparatorToPresetList
        '
        Me.Menu_RENBELIX_SeparatorToPresetList.Name = "Menu_RENBELIX_SeparatorToPresetList"
        resources.ApplyResources(Me.Menu_RENBELIX_SeparatorToPresetList, "Menu_RENBELIX_SeparatorToPresetList")
        '
        'Menu_FactoryPresets
        '
        Me.Menu_FactoryPresets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Factory_ProgramFactoryPresets, Me.Menu_Factory_DeleteFactoryPresets, Me.S_FactoryPresets})
        resources.ApplyResources(Me.Menu_FactoryPresets, "Menu_FactoryPresets")
        Me.Menu_FactoryPresets.Name = "Menu_FactoryPresets"
        '
        'Menu_Factory_ProgramFactoryPresets
        '
        Me.Menu_Factory_ProgramFactoryPresets.Name = "Menu_Factory_ProgramFactoryPresets"
        resources.ApplyResources(Me.Menu_Factory_ProgramFactoryPresets, "Menu_Factory_ProgramFactoryPresets")
        '
        'Menu_Factory_DeleteFactoryPresets
        '
        Me.Menu_Factory_DeleteFactoryPresets.Name = "Menu_Factory_DeleteFactoryPresets"
        resources.ApplyResources(Me.Menu_Factory_DeleteFactoryPresets, "Menu_Factory_DeleteFactoryPresets")
        '
        'S_FactoryPresets
        '
        Me.S_FactoryPresets.Name = "S_FactoryPresets"
        resources.ApplyResources(Me.S_FactoryPresets, "S_FactoryPresets")
        '
        'Menu_Info
        '
        Me.Menu_Info.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Info_HelpTopic, Me.ToolStripSeparator1, Me.Menu_Info_ExpertMenu, Me.Menu_Info_RemeberSettings, Me.Menu_Multiple_Input_Routing, Me.Menu_Info_AutoLevels, Me.Menu_Info_AutoPowerOn, Me.Menu_Info_LevelSpeed, Me.ToolStripSeparator16, Me.Menu_Info_Info})
        resources.ApplyResources(Me.Menu_Info, "Menu_Info")
        Me.Menu_Info.Name = "Menu_Info"
        '
        'Menu_Info_HelpTopic
        '
        Me.Menu_Info_HelpTopic.Name = "Menu_Info_HelpTopic"
        resources.ApplyResources(Me.Menu_Info_HelpTopic, "Menu_Info_HelpTopic")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'Menu_Info_ExpertMenu
        '
        Me.Menu_Info_ExpertMenu.CheckOnClick = True
        Me.Menu_Info_ExpertMenu.Name = "Menu_Info_ExpertMenu"
        resources.ApplyResources(Me.Menu_Info_ExpertMenu, "Menu_Info_ExpertMenu")
        '
        'Menu_Info_RemeberSettings
        '
        Me.Menu_Info_RemeberSettings.CheckOnClick = True
        Me.Menu_Info_RemeberSettings.Name = "Menu_Info_RemeberSettings"
        resources.ApplyResources(Me.Menu_Info_RemeberSettings, "Menu_Info_RemeberSettings")
        '
        'Menu_Multiple_Input_Routing
        '
        Me.Menu_Multiple_Input_Routing.CheckOnClick = True
        Me.Menu_Multiple_Input_Routing.Name = "Menu_Multiple_Input_Routing"
        resources.ApplyResources(Me.Menu_Multiple_Input_Routing, "Menu_Multiple_Input_Routing")
        '
        'Menu_Info_AutoLevels
        '
        Me.Menu_Info_AutoLevels.Checked = True
        Me.Menu_Info_AutoLevels.CheckOnClick = True
        Me.Menu_Info_AutoLevels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Menu_Info_AutoLevels.Name = "Menu_Info_AutoLevels"
        resources.ApplyResources(Me.Menu_Info_AutoLevels, "Menu_Info_AutoLevels")
        '
        'Menu_Info_AutoPowerOn
        '
        Me.Menu_Info_AutoPowerOn.Checked = True
        Me.Menu_Info_AutoPowerOn.CheckOnClick = True
        Me.Menu_Info_AutoPowerOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Menu_Info_AutoPowerOn.Name = "Menu_Info_AutoPowerOn"
        resources.ApplyResources(Me.Menu_Info_AutoPowerOn, "Menu_Info_AutoPowerOn")
        '
        'Menu_Info_LevelSpeed
        '
        Me.Menu_Info_LevelSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Menu_Info_LevelSpeed.DropDownWidth = 180
        resources.ApplyResources(Me.Menu_Info_LevelSpeed, "Menu_Info_LevelSpeed")
        Me.Menu_Info_LevelSpeed.Items.AddRange(New Object() {resources.GetString("Menu_Info_LevelSpeed.Items"), resources.GetString("Menu_Info_LevelSpeed.Items1"), resources.GetString("Menu_Info_LevelSpeed.Items2")})
        Me.Menu_Info_LevelSpeed.Name = "Menu_Info_LevelSpeed"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'Menu_Info_Info
        '
        Me.Menu_Info_Info.Name = "Menu_Info_Info"
        resources.ApplyResources(Me.Menu_Info_Info, "Menu_Info_Info")
        '
        'SS_Gain
        '
        Me.SS_Gain.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.SS_Gain.GripMargin = New System.Windows.Forms.Padding(0)
        Me.SS_Gain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.SS_Gain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSS_Global_Status, Me.TSS_PresetName, Me.TSS_RENBELIX_ID, Me.TSS_RENBELIX_Name, Me.TSS_RENBELIX_Model, Me.TSS_RENBELIX_Status, Me.TS_Type, Me.TS_Fc, Me.TS_Gain, Me.TS_Q})
        resources.ApplyResources(Me.SS_Gain, "SS_Gain")
        Me.SS_Gain.Name = "SS_Gain"
        Me.HelpProvider1.SetShowHelp(Me.SS_Gain, CType(resources.GetObject("SS_Gain.ShowHelp"), Boolean))
        Me.SS_Gain.ShowItemToolTips = True
        Me.SS_Gain.SizingGrip = False
        '
        'TSS_Global_Status
        '
        resources.ApplyResources(Me.TSS_Global_Status, "TSS_Global_Status")
        Me.TSS_Global_Status.ForeColor = System.Drawing.Color.White
        Me.TSS_Global_Status.Name = "TSS_Global_Status"
        '
        'TSS_PresetName
        '
        resources.ApplyResources(Me.TSS_PresetName, "TSS_PresetName")
        Me.TSS_PresetName.ForeColor = System.Drawing.Color.White
        Me.TSS_PresetName.Name = "TSS_PresetName"
        '
        'TSS_RENBELIX_ID
        '
        resources.ApplyResources(Me.TSS_RENBELIX_ID, "TSS_RENBELIX_ID")
        Me.TSS_RENBELIX_ID.ForeColor = System.Drawing.Color.White
        Me.TSS_RENBELIX_ID.Name = "TSS_RENBELIX_ID"
        '
        'TSS_RENBELIX_Name
        '
        resources.ApplyResources(Me.TSS_RENBELIX_Name, "TSS_RENBELIX_Name")
        Me.TSS_RENBELIX_Name.AutoToolTip = True
        Me.TSS_RENBELIX_Name.ForeColor = System.Drawing.Color.White
        Me.TSS_RENBELIX_Name.Name = "TSS_RENBELIX_Name"
        '
        'TSS_RENBELIX_Model
        '
        resources.ApplyResources(Me.TSS_RENBELIX_Model, "TSS_RENBELIX_Model")
        Me.TSS_RENBELIX_Model.ForeColor = System.Drawing.Color.White
        Me.TSS_RENBELIX_Model.Name = "TSS_RENBELIX_Model"
        '
        'TSS_RENBELIX_Status
        '
        resources.ApplyResources(Me.TSS_RENBELIX_Status, "TSS_RENBELIX_Status")
        Me.TSS_RENBELIX_Status.ForeColor = System.Drawing.Color.White
        Me.TSS_RENBELIX_Status.Name = "TSS_RENBELIX_Status"
        '
        'TS_Type
        '
        resources.ApplyResources(Me.TS_Type, "TS_Type")
        Me.TS_Type.ForeColor = System.Drawing.Color.White
        Me.TS_Type.Name = "TS_Type"
        '
        'TS_Fc
        '
        resources.ApplyResources(Me.TS_Fc, "TS_Fc")
        Me.TS_Fc.ForeColor = System.Drawing.Color.White
        Me.TS_Fc.Name = "TS_Fc"
        '
        'TS_Gain
        '
        resources.ApplyResources(Me.TS_Gain, "TS_Gain")
        Me.TS_Gain.ForeColor = System.Drawing.Color.White
        Me.TS_Gain.Name = "TS_Gain"
        '
        'TS_Q
        '
        resources.ApplyResources(Me.TS_Q, "TS_Q")
        Me.TS_Q.ForeColor = System.Drawing.Color.White
        Me.TS_Q.Name = "TS_Q"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.ShowHelp"), Boolean))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'TB_dBScale
        '
        resources.ApplyResources(Me.TB_dBScale, "TB_dBScale")
        Me.TB_dBScale.LargeChange = 1
        Me.TB_dBScale.Maximum = 9
        Me.TB_dBScale.Minimum = 1
        Me.TB_dBScale.Name = "TB_dBScale"
        Me.HelpProvider1.SetShowHelp(Me.TB_dBScale, CType(resources.GetObject("TB_dBScale.ShowHelp"), Boolean))
        Me.TB_dBScale.Value = 1
        '
        'T_Timer1_Send
        '
        Me.T_Timer1_Send.Enabled = True
        Me.T_Timer1_Send.Interval = 5
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CB_View_All_Inputs
        '
        resources.ApplyResources(Me.CB_View_All_Inputs, "CB_View_All_Inputs")
        Me.CB_View_All_Inputs.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_View_All_Inputs.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_View_All_Inputs.Name = "CB_View_All_Inputs"
        Me.HelpProvider1.SetShowHelp(Me.CB_View_All_Inputs, CType(resources.GetObject("CB_View_All_Inputs.ShowHelp"), Boolean))
        Me.CB_View_All_Inputs.UseVisualStyleBackColor = True
        '
        'CB_View_Channels
        '
        resources.ApplyResources(Me.CB_View_Channels, "CB_View_Channels")
        Me.CB_View_Channels.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_View_Channels.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_View_Channels.Name = "CB_View_Channels"
        Me.HelpProvider1.SetShowHelp(Me.CB_View_Channels, CType(resources.GetObject("CB_View_Channels.ShowHelp"), Boolean))
        Me.CB_View_Channels.UseVisualStyleBackColor = True
        '
        'CB_Sum_Channels
        '
        resources.ApplyResources(Me.CB_Sum_Channels, "CB_Sum_Channels")
        Me.CB_Sum_Channels.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Sum_Channels.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.CB_Sum_Channels.Name = "CB_Sum_Channels"
        Me.HelpProvider1.SetShowHelp(Me.CB_Sum_Channels, CType(resources.GetObject("CB_Sum_Channels.ShowHelp"), Boolean))
        Me.CB_Sum_Channels.UseVisualStyleBackColor = True
        '
        'CB_Lable_Name
        '
        resources.ApplyResources(Me.CB_Lable_Name, "CB_Lable_Name")
        Me.CB_Lable_Name.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Lable_Name.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Lable_Name.Name = "CB_Lable_Name"
        Me.HelpProvider1.SetShowHelp(Me.CB_Lable_Name, CType(resources.GetObject("CB_Lable_Name.ShowHelp"), Boolean))
        Me.CB_Lable_Name.UseVisualStyleBackColor = True
        '
        'CB_MasterMute
        '
        resources.ApplyResources(Me.CB_MasterMute, "CB_MasterMute")
        Me.CB_MasterMute.BackColor = System.Drawing.Color.White
        Me.CB_MasterMute.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_MasterMute.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.CB_MasterMute.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.CB_MasterMute.Name = "CB_MasterMute"
        Me.HelpProvider1.SetShowHelp(Me.CB_MasterMute, CType(resources.GetObject("CB_MasterMute.ShowHelp"), Boolean))
        Me.CB_MasterMute.UseVisualStyleBackColor = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.HelpProvider1.SetShowHelp(Me.Label12, CType(resources.GetObject("Label12.ShowHelp"), Boolean))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.HelpProvider1.SetShowHelp(Me.Label11, CType(resources.GetObject("Label11.ShowHelp"), Boolean))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.HelpProvider1.SetShowHelp(Me.Label10, CType(resources.GetObject("Label10.ShowHelp"), Boolean))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.HelpProvider1.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.HelpProvider1.SetShowHelp(Me.Label7, CType(resources.GetObject("Label7.ShowHelp"), Boolean))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, CType(resources.GetObject("Label6.ShowHelp"), Boolean))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.ShowHelp"), Boolean))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.ShowHelp"), Boolean))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label3, CType(resources.GetObject("Label3.ShowHelp"), Boolean))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.HelpProvider1.SetShowHelp(Me.Label13, CType(resources.GetObject("Label13.ShowHelp"), Boolean))
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.HelpProvider1.SetShowHelp(Me.Label15, CType(resources.GetObject("Label15.ShowHelp"), Boolean))
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.HelpProvider1.SetShowHelp(Me.Label16, CType(resources.GetObject("Label16.ShowHelp"), Boolean))
        '
        'CB_RC_Direction
        '
        resources.ApplyResources(Me.CB_RC_Direction, "CB_RC_Direction")
        Me.CB_RC_Direction.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_RC_Direction.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGray
        Me.CB_RC_Direction.Name = "CB_RC_Direction"
        Me.HelpProvider1.SetShowHelp(Me.CB_RC_Direction, CType(resources.GetObject("CB_RC_Direction.ShowHelp"), Boolean))
        Me.CB_RC_Direction.UseVisualStyleBackColor = True
        '
        'CB_RC_OnOff
        '
        resources.ApplyResources(Me.CB_RC_OnOff, "CB_RC_OnOff")
        Me.CB_RC_OnOff.BackColor = System.Drawing.Color.White
        Me.CB_RC_OnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_RC_OnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.CB_RC_OnOff.Name = "CB_RC_OnOff"
        Me.HelpProvider1.SetShowHelp(Me.CB_RC_OnOff, CType(resources.GetObject("CB_RC_OnOff.ShowHelp"), Boolean))
        Me.CB_RC_OnOff.UseVisualStyleBackColor = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.HelpProvider1.SetShowHelp(Me.Label14, CType(resources.GetObject("Label14.ShowHelp"), Boolean))
        '
        'L_Header2
        '
        resources.ApplyResources(Me.L_Header2, "L_Header2")
        Me.L_Header2.ForeColor = System.Drawing.Color.Gray
        Me.L_Header2.Name = "L_Header2"
        Me.HelpProvider1.SetShowHelp(Me.L_Header2, CType(resources.GetObject("L_Header2.ShowHelp"), Boolean))
        '
        'L_dBScale
        '
        resources.ApplyResources(Me.L_dBScale, "L_dBScale")
        Me.L_dBScale.Name = "L_dBScale"
        Me.HelpProvider1.SetShowHelp(Me.L_dBScale, CType(resources.GetObject("L_dBScale.ShowHelp"), Boolean))
        '
        'CMS_For_Preset
        '
        Me.CMS_For_Preset.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CMS_For_Preset.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.I_Delete})
        Me.CMS_For_Preset.Name = "ContextMenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.CMS_For_Preset, CType(resources.GetObject("CMS_For_Preset.ShowHelp"), Boolean))
        resources.ApplyResources(Me.CMS_For_Preset, "CMS_For_Preset")
        '
        'I_Delete
        '
        Me.I_Delete.Name = "I_Delete"
        resources.ApplyResources(Me.I_Delete, "I_Delete")
        '
        'MenuStrip2
        '
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip2.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu2_Undo, Me.Menu2_Redo})
        Me.MenuStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip2, CType(resources.GetObject("MenuStrip2.ShowHelp"), Boolean))
        '
        'Menu2_Undo
        '
        Me.Menu2_Undo.BackColor = System.Drawing.Color.Transparent
        Me.Menu2_Undo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Menu2_Undo, "Menu2_Undo")
        Me.Menu2_Undo.Name = "Menu2_Undo"
        '
        'Menu2_Redo
        '
        Me.Menu2_Redo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Menu2_Redo, "Menu2_Redo")
        Me.Menu2_Redo.Name = "Menu2_Redo"
        '
        'CloseB
        '
        Me.CloseB.BackColor = System.Drawing.Color.White
        Me.CloseB.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CloseB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Peru
        resources.ApplyResources(Me.CloseB, "CloseB")
        Me.CloseB.Name = "CloseB"
        Me.HelpProvider1.SetShowHelp(Me.CloseB, CType(resources.GetObject("CloseB.ShowHelp"), Boolean))
        Me.CloseB.UseVisualStyleBackColor = False
        '
        'Minimize
        '
        Me.Minimize.BackColor = System.Drawing.Color.White
        Me.Minimize.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Minimize.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Peru
        resources.ApplyResources(Me.Minimize, "Minimize")
        Me.Minimize.Name = "Minimize"
        Me.HelpProvider1.SetShowHelp(Me.Minimize, CType(resources.GetObject("Minimize.ShowHelp"), Boolean))
        Me.Minimize.UseVisualStyleBackColor = False
        '
        'CB_Level_OnOff
        '
        resources.ApplyResources(Me.CB_Level_OnOff, "CB_Level_OnOff")
        Me.CB_Level_OnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Level_OnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGray
        Me.CB_Level_OnOff.Name = "CB_Level_OnOff"
        Me.HelpProvider1.SetShowHelp(Me.CB_Level_OnOff, CType(resources.GetObject("CB_Level_OnOff.ShowHelp"), Boolean))
        Me.CB_Level_OnOff.UseVisualStyleBackColor = True
        '
        'L_ManuEdi
        '
        Me.L_ManuEdi.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        resources.ApplyResources(Me.L_ManuEdi, "L_ManuEdi")
        Me.L_ManuEdi.ForeColor = System.Drawing.Color.White
        Me.L_ManuEdi.Name = "L_ManuEdi"
        Me.HelpProvider1.SetShowHelp(Me.L_ManuEdi, CType(resources.GetObject("L_ManuEdi.ShowHelp"), Boolean))
        '
        'CB_Network
        '
        resources.ApplyResources(Me.CB_Network, "CB_Network")
        Me.CB_Network.BackColor = System.Drawing.Color.White
        Me.CB_Network.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Network.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.CB_Network.Name = "CB_Network"
        Me.HelpProvider1.SetShowHelp(Me.CB_Network, CType(resources.GetObject("CB_Network.ShowHelp"), Boolean))
        Me.CB_Network.UseVisualStyleBackColor = False
        '
        'L_Filter_Values_A1
        '
        Me.L_Filter_Values_A1.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_A1, "L_Filter_Values_A1")
        Me.L_Filter_Values_A1.Name = "L_Filter_Values_A1"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_A1, CType(resources.GetObject("L_Filter_Values_A1.ShowHelp"), Boolean))
        '
        'L_Filter_Values_B1
        '
        Me.L_Filter_Values_B1.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_B1, "L_Filter_Values_B1")
        Me.L_Filter_Values_B1.Name = "L_Filter_Values_B1"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_B1, CType(resources.GetObject("L_Filter_Values_B1.ShowHelp"), Boolean))
        '
        'L_Filter_Values_A2
        '
        Me.L_Filter_Values_A2.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_A2, "L_Filter_Values_A2")
        Me.L_Filter_Values_A2.Name = "L_Filter_Values_A2"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_A2, CType(resources.GetObject("L_Filter_Values_A2.ShowHelp"), Boolean))
        '
        'L_Filter_Values_A3
        '
        Me.L_Filter_Values_A3.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_A3, "L_Filter_Values_A3")
        Me.L_Filter_Values_A3.Name = "L_Filter_Values_A3"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_A3, CType(resources.GetObject("L_Filter_Values_A3.ShowHelp"), Boolean))
        '
        'L_Filter_Values_A4
        '
        Me.L_Filter_Values_A4.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_A4, "L_Filter_Values_A4")
        Me.L_Filter_Values_A4.Name = "L_Filter_Values_A4"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_A4, CType(resources.GetObject("L_Filter_Values_A4.ShowHelp"), Boolean))
        '
        'L_Filter_Values_B2
        '
        Me.L_Filter_Values_B2.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_B2, "L_Filter_Values_B2")
        Me.L_Filter_Values_B2.Name = "L_Filter_Values_B2"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_B2, CType(resources.GetObject("L_Filter_Values_B2.ShowHelp"), Boolean))
        '
        'L_Filter_Values_B3
        '
        Me.L_Filter_Values_B3.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_B3, "L_Filter_Values_B3")
        Me.L_Filter_Values_B3.Name = "L_Filter_Values_B3"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_B3, CType(resources.GetObject("L_Filter_Values_B3.ShowHelp"), Boolean))
        '
        'L_Filter_Values_B4
        '
        Me.L_Filter_Values_B4.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.L_Filter_Values_B4, "L_Filter_Values_B4")
        Me.L_Filter_Values_B4.Name = "L_Filter_Values_B4"
        Me.HelpProvider1.SetShowHelp(Me.L_Filter_Values_B4, CType(resources.GetObject("L_Filter_Values_B4.ShowHelp"), Boolean))
        '
        'TB_Filter_Values_Frame
        '
        Me.TB_Filter_Values_Frame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB_Filter_Values_Frame.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.TB_Filter_Values_Frame, "TB_Filter_Values_Frame")
        Me.TB_Filter_Values_Frame.Name = "TB_Filter_Values_Frame"
        Me.HelpProvider1.SetShowHelp(Me.TB_Filter_Values_Frame, CType(resources.GetObject("TB_Filter_Values_Frame.ShowHelp"), Boolean))
        '
        'L_ProjectName
        '
        resources.ApplyResources(Me.L_ProjectName, "L_ProjectName")
        Me.L_ProjectName.ForeColor = System.Drawing.Color.Black
        Me.L_ProjectName.Name = "L_ProjectName"
        Me.HelpProvider1.SetShowHelp(Me.L_ProjectName, CType(resources.GetObject("L_ProjectName.ShowHelp"), Boolean))
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        Me.HelpProvider1.SetShowHelp(Me.Label17, CType(resources.GetObject("Label17.ShowHelp"), Boolean))
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Name = "Label18"
        Me.HelpProvider1.SetShowHelp(Me.Label18, CType(resources.GetObject("Label18.ShowHelp"), Boolean))
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.BackColor = System.Drawing.Color.White
        Me.CheckBox1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CheckBox1.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.CheckBox1.Name = "CheckBox1"
        Me.HelpProvider1.SetShowHelp(Me.CheckBox1, CType(resources.GetObject("CheckBox1.ShowHelp"), Boolean))
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'UC_Volume1
        '
        resources.ApplyResources(Me.UC_Volume1, "UC_Volume1")
        Me.UC_Volume1.Name = "UC_Volume1"
        Me.HelpProvider1.SetShowHelp(Me.UC_Volume1, CType(resources.GetObject("UC_Volume1.ShowHelp"), Boolean))
        '
        'UC_Overview1
        '
        Me.UC_Overview1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.UC_Overview1, "UC_Overview1")
        Me.UC_Overview1.Name = "UC_Overview1"
        Me.HelpProvider1.SetShowHelp(Me.UC_Overview1, CType(resources.GetObject("UC_Overview1.ShowHelp"), Boolean))
        '
        'L_ChartSource
        '
        Me.L_ChartSource.BorderColor = System.Drawing.Color.White
        Me.L_ChartSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.L_ChartSource, "L_ChartSource")
        Me.L_ChartSource.ForeColor = System.Drawing.Color.OliveDrab
        Me.L_ChartSource.Name = "L_ChartSource"
        Me.HelpProvider1.SetShowHelp(Me.L_ChartSource, CType(resources.GetObject("L_ChartSource.ShowHelp"), Boolean))
        '
        'UC_Graph1
        '
        resources.ApplyResources(Me.UC_Graph1, "UC_Graph1")
        Me.UC_Graph1.Name = "UC_Graph1"
        Me.HelpProvider1.SetShowHelp(Me.UC_Graph1, CType(resources.GetObject("UC_Graph1.ShowHelp"), Boolean))
        '
        'Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.L_Filter_Values_B4)
        Me.Controls.Add(Me.L_Filter_Values_A4)
        Me.Controls.Add(Me.L_Filter_Values_B1)
        Me.Controls.Add(Me.L_Filter_Values_B3)
        Me.Controls.Add(Me.L_Filter_Values_A3)
        Me.Controls.Add(Me.L_Filter_Values_B2)
        Me.Controls.Add(Me.L_Filter_Values_A2)
        Me.Controls.Add(Me.L_Filter_Values_A1)
        Me.Controls.Add(Me.TB_Filter_Values_Frame)
        Me.Controls.Add(Me.UC_Volume1)
        Me.Controls.Add(Me.UC_Overview1)
        Me.Controls.Add(Me.CB_Lable_Name)
        Me.Controls.Add(Me.CB_View_All_Inputs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_Sum_Channels)
        Me.Controls.Add(Me.L_ChartSource)
        Me.Controls.Add(Me.L_dBScale)
        Me.Controls.Add(Me.TB_dBScale)
        Me.Controls.Add(Me.CB_View_Channels)
        Me.Controls.Add(Me.CB_MasterMute)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CB_Network)
        Me.Controls.Add(Me.CB_RC_OnOff)
        Me.Controls.Add(Me.CB_Level_OnOff)
        Me.Controls.Add(Me.CB_RC_Direction)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.L_Header2)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.UC_Graph1)
        Me.Controls.Add(Me.SS_Gain)
        Me.Controls.Add(Me.CloseB)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.MenuStrip2)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.L_ManuEdi)
        Me.Controls.Add(Me.L_ProjectName)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.Minimize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Main"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SS_Gain.ResumeLayout(False)
        Me.SS_Gain.PerformLayout()
        CType(Me.TB_dBScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS_For_Preset.ResumeLayout(False)
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
