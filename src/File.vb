' Saves and restores two kinds of XML document. One is a per-user settings file holding view and
' menu options, recent projects and the current setup as a preset. The other is a project file
' holding the presets of one device model. Writers open the shared XMLobj, write a root element
' and call FileSavePresetsFromTo_XML, which appends the preset elements before the caller closes
' the file. Readers first set XML_Filename, because FileOpenPresetsFromTo_XML opens that file with
' the shared XMLReader, and GoTo_PresetNrFrom advances that same reader when only one preset is
' wanted. The model in play (from the master device, the open project or the chosen file) steers
' dialog filters, file extensions, model checks and which recent-project menu entries are enabled.
Imports System.IO
Imports System.Xml


Module File
    ''' <summary>
    ''' OK and Cancel take their numbers from DialogResult, so File_Save_Project can hand a dialog's
    ''' cancel result straight back through this type. Failure uses 3 and marks an exception during
    ''' saving.
    ''' </summary>
    Public Enum MyDialogResult
        OK = DialogResult.OK
        Cancel = DialogResult.Cancel
        Failure = 3
    End Enum

    ''' <summary>
    ''' Eight entries, matching RecentProjects(7) and RecentProjectsFilename(7), whose bounds 0 to 7
    ''' give eight slots. AddProjectToRecentProjectsList and its menu loops use the literal 7 rather
    ''' than this constant, so the arrays, the constant and those loops must change together.
    ''' </summary>
    Public Const C_NrOfRecentProjects As Byte = 8
    Public LineCounter As Long = 1
    ''' <summary>
    ''' Holds only the file name part, which is the text the menu shows. RecentProjectsFilename at
    ''' the same index holds the full path, and index 0 is the entry most recently added.
    ''' </summary>
    Public RecentProjects(7) As String
    Public RecentProjectsFilename(7) As String
    Public sr As StreamReader
    Public sw As StreamWriter
    Public G_LastPresetTo As Long = 1
    Public G_LastPresetFrom As Long = 1
    Public G_PresetNr_LastUsed_Preset As Integer
    Public G_PresetNr_FP As Boolean
    Public G_PresetNr_MF As Boolean
    Public G_PresetNr_PowerOn_Preset As Integer

    Public LastUsedPreset_ClearPreset As Byte = 1
    Public LastUsedPreset_SaveSinglePreset As Byte = 1
    Public LastUsedPreset_SetRENBELIXStartupPreset As Byte = 1
    Public LastUsedPreset_LoadPresetFromRENBELIXPresetList As Byte = 1
    Public LastUsedPreset_StoreCurrentSetuptoRENBELIXPresetList As Byte = 1

    Public Preset_Protected_from_RENBELIX(20) As Boolean
    Public PresetNr_Protected As Boolean
    Public Preset_Names_from_RENBELIX(20) As String
    ''' <summary>
    ''' Bounds 0 to 20 give 21 entries. GetPresetNames_XML fills slots 1 to 20 with the Preset_Name
    ''' of each preset in the chosen file, and OpenSinglePreset_XML takes a name from here when
    ''' importing into the settings slot 0.
    ''' </summary>
    Public Preset_Names_from_File(20) As String
    Public Preset_Names_from_FP(20) As String
    Public Ini_View_Inputs As Boolean
    Public Ini_View_Channels As Boolean
    Public Ini_View_All_Inputs As Boolean
    Public Ini_View_All_Channels_with_same_Input As Boolean
    Public Ini_Sum_Inputs As Boolean
    Public Ini_Sum_Channels As Boolean
    Public Ini_Sum_All_Channels As Boolean
    Public Ini_Label_Nr As Boolean
    Public Ini_Label_Name As Boolean
    Public Ini_Scale As Byte
    Public TabIndex As Byte
    Public Ini_LastUsedName As String
    Public Ini_LastUsedPath As String
    Public Ini_LastUsedName_DeviceList As String
    Public Ini_LastUsedPath_DeviceList As String
    Public ini_LastUsedPath_FirmwareOpen As String
    ''' <summary>
    ''' Path of the file last chosen in FileOpen or File_Save_Project. FileOpenProject_XML takes the
    ''' project model from its extension after a successful load.
    ''' </summary>
    Public G_Filename As String
    Private ReadLine As String
    ''' <summary>
    ''' Writer shared by SaveIni_XML, File_Save_Project and FileSavePresetsFromTo_XML. The first two
    ''' open it and write the root element, and the third appends preset elements to whatever
    ''' document is open, so it may only be called between those steps.
    ''' </summary>
    Private XMLobj As XmlTextWriter
    ''' <summary>
    ''' Reader shared by the load routines. GoTo_PresetNrFrom advances this same instance, so
    ''' FileOpenPresetsFromTo_XML continues reading from the point where that search stopped.
    ''' </summary>
    Private XMLReader As Xml.XmlReader
    ''' <summary>
    ''' The file FileOpenPresetsFromTo_XML opens; callers set it first. LoadIni_XML points it at the
    ''' settings file, OpenSinglePreset_XML at the dialog's file and FileOpenProject_XML at the
    ''' project file.
    ''' </summary>
    Private XML_Filename As String
    ''' <summary>
    ''' Result message left by the open and save routines; this module only assigns it and never
    ''' reads it.
    ''' </summary>
    Public G_StatusText As String
    ''' <summary>
    ''' Model of the file last scanned by GetPresetNames_XML. Check_if_Model_fits compares it with
    ''' the master or project model before a single preset is imported.
    ''' </summary>
    Public File_RENBELIX_Model As RENBELIX_Model_e
    ''' <summary>
    ''' Position of the recent-projects submenu among the drop-down items of the first top-level
    ''' menu. Both recent-project routines find the submenu through this index, so moving that menu
    ''' entry means changing this value.
    ''' </summary>
    Private Const PosOf_Menu_File_RencentProjects As Integer = 12


    ''' <summary>
    ''' Extensions without the leading dot, in the order Enable_Items_in_RecentProjectList indexes
    ''' them: 0 for RENBELIX_2_2_STD through 5 for RENBELIX_404. Convert_RENBELIX_Model_2_Extension
    ''' and GetRENBELIXFileFilter repeat the same six with a dot.
    ''' </summary>
    Public FileExtensions() As String = {"22s", "22p", "24p", "44p", "202", "404"}

    '-------------------------------------------------------------------------------
    ' SAVE INI FILE via XML
    '-------------------------------------------------------------------------------

    Public Sub SaveIni_XML()
        ' Writes the settings to %AppData%\RENBELIX_RC\RENBELIX_RC_13.XML in UTF-16, with slot 0 saved as
        ' preset 0. Any exception is swallowed and nothing is reported.
        Dim MyPath As String
        Dim myUnicodeEncoding As System.Text.UnicodeEncoding
        Dim UserDataPathXML As String


        myUnicodeEncoding = New System.Text.UnicodeEncoding()
        ' ApplicationData is the per-user roaming folder, so each Windows user keeps separate
        ' settings.
        MyPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        UserDataPathXML = MyPath + "\RENBELIX_RC\RENBELIX_RC_13.XML"

        'Construct the XmlTextWriter object and have it set up for writing.
        'This version of the constructor accepts a file path and Unicode encoding.

        Try

            ' The folder is created on first run because the XmlTextWriter creates only the file,
            ' not missing folders in its path.
            If Not IO.Directory.Exists(MyPath + "\RENBELIX_RC") Then
                IO.Directory.CreateDirectory(MyPath + "\RENBELIX_RC")
            End If

            If IO.Directory.Exists(MyPath + "\RENBELIX_RC") Then
                ' Opening the writer with a path creates or overwrites the file, so earlier
                ' settings are replaced in full rather than merged.
                XMLobj = New XmlTextWriter(UserDataPathXML, myUnicodeEncoding)

                'Set the formatting property to Indented.
                'By default, Formatting is set to None, which writes the XML data
                'out all on one line using the fewest characters.  The Indented
                'option uses the Indentation and IndentChar properties to format the
                'output according to the hierarchy of the elements.

                With XMLobj
                    .Formatting = Formatting.Indented
                    .Indentation = 4

                    ' Write XML data.
                    .WriteStartDocument()
                    ' Root element. The loader does not check its name and reacts only to the
                    ' elements Model_Version, Parameters and Recent_Projects and to the preset
                    ' elements inside it.
                    .WriteStartElement("RENBELIX-RC1_Configuration")
                    .WriteStartElement("Model_Version")
                    ' Written as a model name, which Set_RENBELIX_Model_from_String turns back
                    ' into Settings_RENBELIX_Model on load. A name it cannot match makes
                    ' LoadIni_XML reject the whole file.
                    .WriteAttributeString("Model", HID_Convert_RENBELIX_Model_Nr_to_Name(Settings_RENBELIX_Model, True))
                    .WriteAttributeString("Version", "V1.3     ")
                    ' The Double 1.3 is converted to text with the current culture, so it may be
                    ' written as 1,3. LoadIni_XML converts it back through the same culture and
                    ' refuses files whose number is greater than 1.3.
                    .WriteAttributeString("Version_Nr", 1.3)
                    .WriteEndElement()

                    .WriteStartElement("Parameters")
                    ' Numbers and Booleans in this element are converted to text implicitly.
                    ' Booleans appear as True or False and numbers follow the current culture, and
                    ' LoadIni_XML assigns each value back through the same implicit conversion.
                    .WriteAttributeString("Nr_Of_Inputs", NrOfAvailableInputs)
                    .WriteAttributeString("Nr_Of_Channels", NrOfAvailableChannels)
                    .WriteAttributeString("Last_used_path", Ini_LastUsedPath)
                    .WriteAttributeString("Last_used_file_name", Ini_LastUsedName)
                    .WriteAttributeString("Last_used_path_DL", Ini_LastUsedPath_DeviceList)
                    .WriteAttributeString("Last_used_file_name_DL", Ini_LastUsedName_DeviceList)
                    .WriteAttributeString("Last_used_path_FirmwareOpen", ini_LastUsedPath_FirmwareOpen)
                    .WriteAttributeString("Input_or_Channel", GlobalInputOrChannel)
                    .WriteAttributeString("Input_Nr", GlobalInNr)
                    .WriteAttributeString("Input_Link", GlobalInLinkNr)
                    .WriteAttributeString("Channel_Nr", GlobalChNr)
                    .WriteAttributeString("Channel_Link", GlobalChLinkNr)
                    .WriteAttributeString("Sum_Inputs", Ini_Sum_Inputs)
                    .WriteAttributeString("Sum_Channels", Ini_Sum_Channels)
                    .WriteAttributeString("Sum_Channels_All", Ini_Sum_All_Channels)
                    .WriteAttributeString("View_Channels", Ini_View_Channels)
                    .WriteAttributeString("View_Inputs", Ini_View_Inputs)
                    .WriteAttributeString("View_All_Channels", Ini_View_All_Channels_with_same_Input)
                    .WriteAttributeString("View_All_Inputs", Ini_View_All_Inputs)
                    .WriteAttributeString("Lable_Nr", Ini_Label_Nr)
                    .WriteAttributeString("Lable_Name", Ini_Label_Name)
                    ' Control states are read straight from the Main form, so this must run while
                    ' that form and its controls still exist.
                    .WriteAttributeString("dB_Scale", Main.TB_dBScale.Value)
                    .WriteAttributeString("Expert_Menu", Main.Menu_Info_ExpertMenu.Checked)
                    .WriteAttributeString("Connect_Direction", Main.CB_RC_Direction.Checked)
                    ' Its position before the input and channel names matters. LoadIni_XML applies
                    ' those names only when this menu item is checked and reads attributes in
                    ' document order, so the saved state is already in effect when the names
                    ' arrive.
                    .WriteAttributeString("Remember_Settings", Main.Menu_Info_RemeberSettings.Checked)
                    .WriteAttributeString("Multiple_Input_Routing", Main.Menu_Multiple_Input_Routing.Checked)
                    .WriteAttributeString("Auto_Levels_On", Main.Menu_Info_AutoLevels.Checked)
                    .WriteAttributeString("Level_Speed", Main.Menu_Info_LevelSpeed.SelectedIndex)
                    .WriteAttributeString("Last_Nr_of_connected_DSCs", G_NrOfConnectedDSCs)
                    ' -1 is written as it is. On load it is restored first, and the then-missing
                    ' Last_Master_Path attribute is simply never seen.
                    .WriteAttributeString("Last_Master", G_MasterRENBELIX)
                    ' -1 means no master and is not an index into RENBELIX_Status.
                    If G_MasterRENBELIX <> -1 Then
                        .WriteAttributeString("Last_Master_Path", RENBELIX_Status(G_MasterRENBELIX).Device_PathName)
                    End If
                    ' The MyText of each overview button is saved. On load,
                    ' Set_InputOrChannel_Text puts the text back, but only while remembering
                    ' settings is on.
                    .WriteAttributeString("Input1_Name", Main.UC_Overview1.B_In1.MyText)
                    .WriteAttributeString("Input2_Name", Main.UC_Overview1.B_In2.MyText)
                    .WriteAttributeString("Input3_Name", Main.UC_Overview1.B_In3.MyText)
                    .WriteAttributeString("Input4_Name", Main.UC_Overview1.B_In4.MyText)
                    .WriteAttributeString("ChannelA_Name", Main.UC_Overview1.B_Ch1.MyText)
                    .WriteAttributeString("ChannelB_Name", Main.UC_Overview1.B_Ch2.MyText)
                    .WriteAttributeString("ChannelC_Name", Main.UC_Overview1.B_Ch3.MyText)
                    .WriteAttributeString("ChannelD_Name", Main.UC_Overview1.B_Ch4.MyText)

                    .WriteEndElement()

                    .WriteStartElement("Recent_Projects")
                    ' Only non-empty slots get an attribute, named with the slot index.
                    ' LoadIni_XML ignores those numbers and fills slots one after another, so gaps
                    ' close: Project_0 and Project_2 come back as slots 0 and 1.
                    For i As Integer = 0 To File.RecentProjectsFilename.Length - 1
                        If RecentProjectsFilename(i) <> "" Then .WriteAttributeString("Project_" & i, RecentProjectsFilename(i))
                    Next
                    .WriteEndElement()

                    ' Write presets
                    FileSavePresetsFromTo_XML(0, 0)

                    ' Ende
                    .WriteEndElement()
                    ' Close flushes the buffered XML and releases the file. It is reached only
                    ' when nothing above threw.
                    .Close()
                End With

            End If
        Catch ex As Exception

        End Try

    End Sub

    '-------------------------------------------------------------------------------
    ' LOAD INI FILE via XML
    '-------------------------------------------------------------------------------
    Public Function LoadIni_XML() As Boolean
        ' Index into the recent-project arrays. It starts at 0 and advances once for each
        ' attribute of Recent_Projects.
        Dim i As Byte
        ' Becomes True only when Model_Version is met with a known model and a version number not
        ' above 1.3. Parameters and Recent_Projects are applied only after that, so Model_Version
        ' has to come before them in the file.
        Dim ModelFound As Boolean

        Try

            ' The current file name is tried first and RENBELIX_RC.XML second. If neither exists, the
            ' function returns False and nothing changes.
            XML_Filename = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RENBELIX_RC\RENBELIX_RC_13.XML"
            If Not IO.File.Exists(XML_Filename) Then
                XML_Filename = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RENBELIX_RC\RENBELIX_RC.XML"
                If Not IO.File.Exists(XML_Filename) Then
                    Return (False)
                End If
            End If

            ' DtdProcessing.Ignore makes the reader skip any DOCTYPE declaration instead of
            ' processing it.
            XMLReader = New Xml.XmlTextReader(XML_Filename) With {.DtdProcessing = DtdProcessing.Ignore}

            With XMLReader
                ' Read walks every node in document order, and only element start tags are
                ' handled. MoveToNextAttribute then visits that element's attributes one by one,
                ' with .Name and .Value referring to the current attribute.
                Do While .Read()
                    Select Case .NodeType
                        Case XmlNodeType.Element

                            Select Case .Name
                                Case "Model_Version"
                                    ModelFound = True
                                    If .AttributeCount > 0 Then
                                        While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "Model"
                                                    ' An unknown model string stops the scan at once
                                                    ' with ModelFound False. No parameters are applied
                                                    ' and the function returns False.
                                                    If Not Set_RENBELIX_Model_from_String(Settings_RENBELIX_Model, .Value) Then
                                                        ModelFound = False
                                                        Exit Do
                                                    End If

                                                Case "Version"
                                                Case "Version_Nr"
                                                    ' The implicit conversion uses the current culture,
                                                    ' matching how SaveIni_XML wrote 1.3. A file
                                                    ' carrying 1.4, for example, ends the scan before
                                                    ' anything from it is applied.
                                                    Dim MyVal As Double = .Value
                                                    If MyVal > 1.3 Then
                                                        ModelFound = False
                                                        Exit Do
                                                    End If

                                            End Select
                                        End While
                                    End If

                                Case "Parameters"
                                    ' Reached when Model_Version was missing, was rejected or came
                                    ' later. Leaving the loop here keeps every setting of such a
                                    ' file from being applied.
                                    If ModelFound = False Then
                                        Exit Do
                                    End If

                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "Nr_Of_Inputs"
                                                    ' Each value is a string assigned through implicit
                                                    ' conversion into the target's type. Text that
                                                    ' cannot be converted throws into the Catch, which
                                                    ' reports it and returns False, while the attributes
                                                    ' already applied stay in place.
                                                    NrOfAvailableInputs = .Value

                                                Case "Nr_Of_Channels"
                                                    NrOfAvailableChannels = .Value

                                                Case "Last_used_path"
                                                    Ini_LastUsedPath = .Value

                                                Case "Last_used_file_name"
                                                    Ini_LastUsedName = .Value

                                                Case "Last_used_path_DL"
                                                    Ini_LastUsedPath_DeviceList = .Value

                                                Case "Last_used_file_name_DL"
                                                    Ini_LastUsedName_DeviceList = .Value

                                                Case "Last_used_path_FirmwareOpen"
                                                    ini_LastUsedPath_FirmwareOpen = .Value

                                                Case "Input_or_Channel"
                                                    GlobalInputOrChannel = .Value

                                                Case "Input_Nr"
                                                    GlobalInNr = .Value

                                                Case "Input_Link"
                                                    GlobalInLinkNr = .Value

                                                Case "Channel_Nr"
                                                    GlobalChNr = .Value

                                                Case "Channel_Link"
                                                    GlobalChLinkNr = .Value

                                                Case "Sum_Inputs"
                                                    Ini_Sum_Inputs = .Value

                                                Case "Sum_Channels"
                                                    Ini_Sum_Channels = .Value

                                                Case "Sum_Channels_All"
                                                    Ini_Sum_All_Channels = .Value

                                                Case "View_Channels"
                                                    Ini_View_Channels = .Value

                                                Case "View_Inputs"
                                                    Ini_View_Inputs = .Value

                                                Case "View_All_Channels"
                                                    Ini_View_All_Channels_with_same_Input = .Value

                                                Case "View_All_Inputs"
                                                    Ini_View_All_Inputs = .Value

                                                Case "Lable_Nr"
                                                    Ini_Label_Nr = .Value

                                                Case "Lable_Name"
                                                    Ini_Label_Name = .Value

                                                Case "dB_Scale"
                                                    ' Setting a control's value or Checked state here
                                                    ' can raise that control's change events while the
                                                    ' file is still being read.
                                                    Main.TB_dBScale.Value = .Value

                                                Case "Expert_Menu"
                                                    Main.Menu_Info_ExpertMenu.Checked = .Value

                                                Case "Connect_Direction"
                                                    Main.CB_RC_Direction.Checked = .Value

                                                Case "Remember_Settings"
                                                    Main.Menu_Info_RemeberSettings.Checked = .Value

                                                Case "Multiple_Input_Routing"
                                                    Main.Menu_Multiple_Input_Routing.Checked = .Value

                                                Case "Auto_Levels_On"
                                                    Main.Menu_Info_AutoLevels.Checked = .Value

                                                Case "Level_Speed"
                                                    Main.Menu_Info_LevelSpeed.SelectedIndex = .Value

                                                Case "Last_Nr_of_connected_DSCs"
                                                    G_NrOfConnectedDSCs = .Value

                                                Case "Last_Master"
                                                    ' Last_Master comes before Last_Master_Path in the
                                                    ' saved order, so the index is known when the path
                                                    ' arrives. With -1 the path is not stored.
                                                    G_MasterRENBELIX = .Value

                                                Case "Last_Master_Path"
                                                    If G_MasterRENBELIX <> -1 Then
                                                        RENBELIX_Status(G_MasterRENBELIX).Device_PathName = .Value
                                                    End If

                                            End Select
                                            ' .Value refers to the value of the Attribute chose
                                            If Main.Menu_Info_RemeberSettings.Checked Then
                                                ' The names are skipped entirely while remembering
                                                ' settings is off, so the overview keeps its current
                                                ' texts.
                                                Select Case .Name
                                                    Case "Input1_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In1, .Value)

                                                    Case "Input2_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In2, .Value)

                                                    Case "Input3_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In3, .Value)

                                                    Case "Input4_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In4, .Value)

                                                    Case "ChannelA_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch1, .Value)

                                                    Case "ChannelB_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch2, .Value)

                                                    Case "ChannelC_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch3, .Value)

                                                    Case "ChannelD_Name"
                                                        Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch4, .Value)

                                                End Select

                                            End If
                                            ' .Value refers to the value of the Attribute chose

                                        Loop
                                    End If

                                Case "Recent_Projects"
                                    If ModelFound = False Then
                                        Exit Do
                                    End If

                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            ' Each attribute of Recent_Projects fills the next
                                            ' slot, whatever its name. RecentProjects gets only
                                            ' the file name part, as the menu shows it.
                                            RecentProjectsFilename(i) = .Value

                                            RecentProjects(i) = System.IO.Path.GetFileName(.Value)
                                            i += 1
                                            ' .Value refers to the value of the Attribute chose
                                        Loop
                                    End If
                            End Select

                        Case XmlNodeType.Text

                        Case XmlNodeType.Comment
                    End Select
                Loop
            End With

            ' Closed before the preset load because FileOpenPresetsFromTo_XML replaces XMLReader
            ' with a new reader on the same XML_Filename.
            XMLReader.Close()

            If ModelFound Then
                ' Loads preset Nr 0 of the same file into slot 0; XML_Filename still names the
                ' settings file chosen above.
                FileOpenPresetsFromTo_XML(0, 0, "")
            End If

            ' True means the model and version were accepted, not that every parameter was present
            ' in the file.
            Return (ModelFound)

        Catch ex As Exception
            XMLReader.Close()
            HandleException(Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, ex)
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Maps a combo-box index to a characteristic number, depending on Style. Style 1 maps indices
    ''' 0 to 9 onto 5 to 14 and any other index to 5. Style 2 maps 0 to 3, 1 to 1, 2 to 2 and others
    ''' to 1. Any other Style gives 0. Example: Type 3 with Style 1 and OnOff True gives 8.
    ''' </summary>
    Public Function ConvertComboToType(ByVal [Type] As Long, ByVal Style As Long, ByVal OnOff As Boolean) As Long
        ' A band that is off maps to 0 whatever its index. This is why the reader needs OnOff in
        ' place before it converts Type_13.
        If OnOff Then
            Select Case Style
                Case 1
                    Select Case [Type]
                        Case 0 : Return (5)
                        Case 1 : Return (6)
                        Case 2 : Return (7)
                        Case 3 : Return (8)
                        Case 4 : Return (9)
                        Case 5 : Return (10)
                        Case 6 : Return (11)
                        Case 7 : Return (12)
                        Case 8 : Return (13)
                        Case 9 : Return (14)
                        Case Else : Return (5)
                    End Select

                Case 2
                    Select Case [Type]
                        Case 0 : Return (3)
                        Case 1 : Return (1)
                        Case 2 : Return (2)
                        Case Else : Return (1)
                    End Select

            End Select
        End If
        Return (0)
    End Function

    ''' <summary>
    ''' Looks ReadLine up in InputNames by exact, case-sensitive string equality and returns the
    ''' first matching index through Value. Example: a match at the third entry sets Value to 2 and
    ''' returns True. No match sets Value to 0 and returns False, so an unknown name falls back to
    ''' the first entry.
    ''' </summary>
    Private Function GetIndex(ByRef Value As Byte, ByVal ReadLine As String, ByVal InputNames() As String) As Boolean
        Dim i As Byte

        ' The bound is taken as a Byte, so the array needs between one and 255 entries. After a
        ' full loop with no match, i is one past the bound, which the test below uses to detect
        ' the miss.
        For i = 0 To CByte(UBound(InputNames))
            If InputNames(i) = ReadLine Then
                Exit For
            End If
        Next
        If i <= CByte(UBound(InputNames)) Then
            Value = i
            Return (True)
        Else
            Value = 0
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Enables only the recent-project entries whose extension fits the master RENBELIX's model. With no
    ''' master, or a model value of 0, every entry is enabled. Menu item i stands for
    ''' RecentProjectsFilename(i).
    ''' </summary>
    Public Sub Enable_Items_in_RecentProjectList()
        Dim MyModel As RENBELIX_Model_e
        Dim MyRENBELIXModel As String = ""

        ' i first holds the master index and is later reused as the menu loop counter; a negative
        ' index means no master is set.
        Dim i As Integer = G_MasterRENBELIX


        If i >= 0 Then
            MyModel = RENBELIX_Status(i).RENBELIX_Model
        Else
            MyModel = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined
        End If


        With Main.MenuStrip1.Items
            With DirectCast(.Item(0), ToolStripMenuItem)
                With .DropDownItems
                    ' The recent-projects submenu is found by position: the first top-level menu,
                    ' then its entry at PosOf_Menu_File_RencentProjects.
                    With DirectCast(.Item(PosOf_Menu_File_RencentProjects), ToolStripMenuItem)
                        With .DropDownItems

                            If MyModel <> RENBELIX_Model_e.RENBELIX_Not_Yet_Defined Then
                                ' A model not listed here leaves MyRENBELIXModel empty. Every
                                ' string contains the empty string, so then all entries stay
                                ' enabled.
                                Select Case MyModel
                                    Case RENBELIX_Model_e.RENBELIX_2_2_STD
                                        MyRENBELIXModel = FileExtensions(0)

                                    Case RENBELIX_Model_e.RENBELIX_2_2_PRO
                                        MyRENBELIXModel = FileExtensions(1)

                                    Case RENBELIX_Model_e.RENBELIX_2_4_PRO
                                        MyRENBELIXModel = FileExtensions(2)

                                    Case RENBELIX_Model_e.RENBELIX_4_4_PRO
                                        MyRENBELIXModel = FileExtensions(3)

                                    Case RENBELIX_Model_e.RENBELIX_202
                                        MyRENBELIXModel = FileExtensions(4)

                                    Case RENBELIX_Model_e.RENBELIX_404
                                        MyRENBELIXModel = FileExtensions(5)

                                End Select

                                ' Menu item i is checked against RecentProjectsFilename(i), so the
                                ' submenu must not hold more than eight items. Example: with a 2.2
                                ' PRO master, Hall.22p has the extension .22p, which contains 22p,
                                ' so its item is enabled. An empty slot has no extension and is
                                ' disabled.
                                For i = 0 To .Count - 1
                                    .Item(i).Enabled = IIf(Path.GetExtension(RecentProjectsFilename(i)).Contains(MyRENBELIXModel), True, False)
                                Next

                            Else
                                For i = 0 To .Count - 1
                                    .Item(i).Enabled = True
                                Next
                            End If

                        End With
                    End With
                End With
            End With
        End With

    End Sub

    ''' <summary>
    ''' Puts Name at the top of the recent list, shifting the others down by one so that the last
    ''' slot drops off, and mirrors the result into the submenu. When Name is already at the top,
    ''' nothing changes, not even the menu.
    ''' </summary>
    Public Sub AddProjectToRecentProjectsList(ByVal Name As String)
        Dim ItemsWithSameFileName_Counter As Byte = 0
        Dim i As Integer

        Try
            If RecentProjectsFilename(0) <> Name Then
                ' Slots 1 to 6 are searched for an earlier copy of Name. On a match i is advanced,
                ' and from then on each entry is copied one slot up over the one before it.
                For i = 1 To 6
                    If RecentProjectsFilename(i) = Name Then
                        ItemsWithSameFileName_Counter += 1
                        i += 1
                    End If

                    If ItemsWithSameFileName_Counter > 0 Then
                        RecentProjects(i - 1) = RecentProjects(i)
                        RecentProjectsFilename(i - 1) = RecentProjectsFilename(i)

                    End If
                Next

                ' Slot 7 is overwritten by slot 6 and so on down to slot 1, which frees slot 0 for
                ' Name.
                For i = 7 To 1 Step -1
                    RecentProjects(i) = RecentProjects(i - 1)
                    RecentProjectsFilename(i) = RecentProjectsFilename(i - 1)
                Next

                RecentProjects(0) = System.IO.Path.GetFileName(Name)
                RecentProjectsFilename(0) = Name

                Dim ItemCounter As Byte
                Dim newItem As ToolStripMenuItem

                ' ItemCounter counts occupied slots out of eight. When it exceeds the submenu's
                ' item count, one item is added for the slot at index ItemCounter - 1.
                For i = 0 To 7
                    If RecentProjectsFilename(i) <> "" Then
                        ItemCounter += 1
                    End If
                Next


                With Main.MenuStrip1.Items
                    With DirectCast(.Item(0), ToolStripMenuItem)
                        With .DropDownItems
                            With DirectCast(.Item(PosOf_Menu_File_RencentProjects), ToolStripMenuItem)
                                With .DropDownItems

                                    If ItemCounter > .Count Then
                                        ' Example: with four occupied slots and three menu items,
                                        ' the new item shows RecentProjects(3), is named 3Project
                                        ' and gets Main.Menu_RecentProjects_Click as its click
                                        ' handler.
                                        newItem = New ToolStripMenuItem(RecentProjects(ItemCounter - 1))
                                        newItem.Text = RecentProjects(ItemCounter - 1)
                                        newItem.Name = String.Format("{0}Project", (ItemCounter - 1).ToString)

                                        Main.Menu_File_RecentProjects.DropDownItems.Add(newItem)

                                        AddHandler newItem.Click, AddressOf Main.Menu_RecentProjects_Click
                                    End If
                                    ' Texts are refreshed by index for every occupied slot, so
                                    ' .Item(i) must exist for each of them. An empty slot leaves
                                    ' its item's old text.
                                    For i = 0 To 7
                                        If RecentProjects(i) <> "" Then
                                            .Item(i).Text = RecentProjects(i)

                                        End If
                                    Next


                                    Main.Menu_File_RecentProjects.Enabled = True

                                End With
                            End With
                        End With
                    End With
                End With
            End If


        Catch ex As Exception
            HandleException(Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' With a master RENBELIX, the model must equal the master's. Without a master but with a loaded
    ''' project, it must equal the project's model. With neither, any model fits.
    ''' </summary>
    Private Function Check_if_Model_fits(ByVal Model As RENBELIX_Model_e) As Boolean
        If G_MasterRENBELIX = -1 Then
            If Project_loaded_F Then
                If Model = Project_RENBELIX_Model Then
                    Return (True)
                Else
                    Return (False)
                End If
            Else
                Return (True)
            End If

        Else
            If Model = RENBELIX_Status(G_MasterRENBELIX).RENBELIX_Model Then
                Return (True)
            Else
                Return (False)
            End If
        End If
    End Function

    ''' <summary>
    ''' Imports one preset from a file the user picks, in a fixed order. FileOpen sets the dialog's
    ''' file, GetPresetNames_XML reads names and the file's model from it, the model is checked, a
    ''' dialog picks source and target, and FileOpenPresetsFromTo_XML copies the data. Returns the
    ''' target slot for a project import, 21 for an import into the settings slot 0, and 0 when
    ''' cancelled or failed.
    ''' </summary>
    Public Function OpenSinglePreset_XML(ToSettings As SettingsOrProject) As Long
        Dim NewPresetNr As Integer
        Dim ToPresetNr As Integer
        Dim ImportedName As String
        Dim NewPresetName As String

        If FileOpen() Then
            If GetPresetNames_XML() > 0 Then
                If Check_if_Model_fits(File_RENBELIX_Model) Then
                    If ToSettings = SettingsOrProject.Project Then
                        ' Only the project target needs a destination choice, so the target list
                        ' and its label are made visible here.
                        myDialog_Select2Preset.Label2.Visible = True
                        myDialog_Select2Preset.PresetNrTo.Visible = True

                        ' G_LastPresetFrom is handed to the dialog as its starting choice. When
                        ' InitItems returns False, a message box reports that no presets are
                        ' available.
                        If myDialog_Select2Preset.InitItems(1, G_LastPresetFrom, "Import Single Preset", 1) Then
                            If myDialog_Select2Preset.ShowDialog(Main) = Windows.Forms.DialogResult.OK Then
                                ' The source number is the text before the colon of the selected
                                ' entry. For an item reading 5: Stage, Left takes InStr - 1 = 1
                                ' character, giving 5. Convert.ToByte throws when that text is not
                                ' a whole number from 0 to 255.
                                NewPresetNr = Convert.ToByte(Left(CType(myDialog_Select2Preset.PresetNrFrom.SelectedItem, String), InStr(CType(myDialog_Select2Preset.PresetNrFrom.SelectedItem, String), ":") - 1))
                                ' Target entries are listed in preset order starting at 1, so list
                                ' index 0 stands for preset 1.
                                ToPresetNr = (myDialog_Select2Preset.PresetNrTo.SelectedIndex + 1)
                                NewPresetName = myDialog_Select2Preset.NewPresetName.Text

                                ' FileOpenPresetsFromTo_XML reads from XML_Filename, so it is
                                ' pointed at the file chosen in FileOpen before the call.
                                XML_Filename = Main.OpenFileDialog1.FileName
                                If FileOpenPresetsFromTo_XML(NewPresetNr, ToPresetNr, NewPresetName) Then
                                    Main.MenuItem_Project_Set_Name(ToPresetNr, ToPresetNr & ": " & NewPresetName, Preset(NewPresetNr).Description)
                                    Preset(ToPresetNr).Name = NewPresetName
                                    Return (ToPresetNr)
                                Else
                                    ' The reader writes straight into Preset(ToPresetNr) as it
                                    ' goes, so a failed load can leave part of that slot changed;
                                    ' resetting it to defaults clears the mix.
                                    SetPresetToDefault(ToPresetNr)
                                    Return (0)
                                End If

                            Else
                                G_StatusText = "Import Single Preset cancelled"
                                Return (0)

                            End If
                        Else
                            myDialog_Info.MyMsgBox("No Presets available!", MsgBoxStyle.OkOnly, "Import Preset", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0F, "px")
                        End If

                    Else
                        ' Settings import: the only destination is slot 0, so only a source preset
                        ' is asked for.
                        myDialog_SelectPreset.InitItems(1, "Import Settings", 3)
                        If myDialog_SelectPreset.ShowDialog = Windows.Forms.DialogResult.OK Then
                            NewPresetNr = myDialog_SelectPreset.GetPresetNr
                            ToPresetNr = 0
                            ' In this branch ImportedName holds the preset's name from the file,
                            ' which becomes the name of slot 0.
                            ImportedName = Preset_Names_from_File(NewPresetNr)
                            XML_Filename = Main.OpenFileDialog1.FileName
                            If FileOpenPresetsFromTo_XML(NewPresetNr, ToPresetNr, ImportedName) Then
                                Main.MenuItem_Project_Set_Name(ToPresetNr, ToPresetNr & ": " & ImportedName, Preset(NewPresetNr).Description)
                                Preset(ToPresetNr).Name = ImportedName
                                ' 21 is returned only by this branch, apart from every project
                                ' slot 1 to 20 and from the 0 of failure or cancel.
                                Return (21)
                            Else
                                SetPresetToDefault(ToPresetNr)
                                Return (0)
                            End If
                        Else
                            G_StatusText = "Import Single Preset cancelled"
                            Return (0)
                        End If
                    End If

                Else
                    ' A model mismatch only sets a status text and falls through to return 0.
                    G_StatusText = "Model does not match"
                End If
            Else
                G_StatusText = "No Presets available"
            End If
        Else
            G_StatusText = "Import Single Preset cancelled"
        End If
        Return (0)

    End Function

    ''' <summary>
    ''' Fills Preset_Names_from_File from the file chosen in Main.OpenFileDialog1 and returns how
    ''' many presets have a name other than "-empty-". Slots 1 to 20 start as "-empty-", and each
    ''' name is stored under the Nr of the last "Preset" element read. File_RENBELIX_Model is set from
    ''' the Project Model attribute and stays unchanged when the text matches no model.
    ''' </summary>
    Public Function GetPresetNames_XML() As Integer
        Dim i As Byte
        Dim MyFilename As String

        LineCounter = 0
        For i = 1 To 20
            Preset_Names_from_File(i) = "-empty-"
        Next
        MyFilename = Main.OpenFileDialog1.FileName

        ' Reads the dialog's file directly rather than XML_Filename, so it can be called right
        ' after FileOpen.
        XMLReader = New Xml.XmlTextReader(Main.OpenFileDialog1.FileName) With {.DtdProcessing = DtdProcessing.Ignore}
        With XMLReader
            Do While .Read()
                Select Case .NodeType

                    Case Xml.XmlNodeType.Element
                        Select Case .Name
                            Case "Project"
                                If .AttributeCount > 0 Then
                                    Do While .MoveToNextAttribute()
                                        Select Case .Name
                                            Case "Model"
                                                Set_RENBELIX_Model_from_String(File_RENBELIX_Model, .Value)

                                        End Select
                                    Loop
                                End If

                            Case "Preset"
                                If .AttributeCount > 0 Then
                                    Do While .MoveToNextAttribute()
                                        Select Case .Name
                                            Case "Nr"
                                                ' The Nr of the latest Preset element decides the
                                                ' slot for the next Preset_Name, so it has to stay
                                                ' within 0 to 20 to fit Preset_Names_from_File.
                                                i = CType(.Value, Byte)
                                        End Select
                                    Loop
                                End If

                            Case "Preset_Parameters"
                                If .AttributeCount > 0 Then
                                    Do While .MoveToNextAttribute()
                                        Select Case .Name
                                            Case "Preset_Name"
                                                If .Value <> "-empty-" Then
                                                    Preset_Names_from_File(i) = .Value

                                                    ' The function's own name serves as the counter,
                                                    ' starting at 0. Example: presets 1 to 3 named Show,
                                                    ' -empty- and Talk give 2, and slot 2 keeps -empty-.
                                                    GetPresetNames_XML += 1

                                                End If

                                        End Select
                                    Loop
                                End If

                        End Select

                End Select

            Loop
        End With

    End Function

    ''' <summary>
    ''' Shows the open dialog filtered to the current model's extension, or to every RENBELIX extension
    ''' when no model is known. On OK it sets G_Filename and returns True; the 0 returned on cancel
    ''' converts to False.
    ''' </summary>
    Public Function FileOpen() As Boolean
        Dim FileFilter As String
        Dim MyModel As RENBELIX_Model_e

        ' The filter follows Get_Valid_RENBELIX_Model, so with a master connected only files of
        ' that model are offered.
        MyModel = Get_Valid_RENBELIX_Model()
        FileFilter = GetRENBELIXFileFilter(MyModel)

        ' Beim Aufrufen von FileOpen immer von den im Header definierten Ausgangspunkt starten

        Main.OpenFileDialog1.InitialDirectory = IIf(Ini_LastUsedPath <> "", Ini_LastUsedPath, "C:\")
        Main.OpenFileDialog1.FileName = IIf(Ini_LastUsedName <> "", Ini_LastUsedName, "")
        Main.OpenFileDialog1.Filter = FileFilter

        If Main.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            G_Filename = Main.OpenFileDialog1.FileName
            Return (True)
        Else
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Advances the shared XMLReader until the Nr attribute of a Preset element equals PresetFrom,
    ''' and stops there. The caller's next Read then continues with that preset's child elements.
    ''' Returns the number it found.
    ''' </summary>
    Private Function GoTo_PresetNrFrom(ByVal PresetFrom As Byte) As Byte

        With XMLReader
            Do While .Read()
                Select Case .NodeType

                    Case Xml.XmlNodeType.Element
                        Select Case .Name
                            Case "Preset"
                                If .AttributeCount > 0 Then
                                    Do While .MoveToNextAttribute()
                                        Select Case .Name
                                            Case "Nr"
                                                ' Comparing as Double accepts any numeric text, so
                                                ' Nr written as 5 or 5.0 both match preset 5.
                                                If CType(.Value, Double) = PresetFrom Then
                                                    GoTo_PresetNrFrom = CType(.Value, Byte)
                                                    Exit Function
                                                End If

                                        End Select
                                    Loop
                                End If

                        End Select

                End Select

            Loop
        End With

    End Function

    ''' <summary>
    ''' Loads preset data from XML_Filename into Preset(). PresetFrom 255 loads every preset into
    ''' the slot named by its own Nr. Any other value loads only preset PresetFrom into slot
    ''' PresetTo and stops at the next Preset element. Any exception is reported through
    ''' HandleException and makes the result False.
    ''' </summary>
    Public Function FileOpenPresetsFromTo_XML(ByVal PresetFrom As Long, ByVal PresetTo As Long, ByVal NewPresetName As String) As Boolean
        Dim PresetInput As Byte
        Dim PresetNr As Byte
        Dim CurrentInputOrChannel As eTabType
        ' Band index 1 to 7, taken from the Nr of EQ or FilterAndEQ. It selects the CoeSet that
        ' the following attributes of the same element are written to.
        Dim CurrentPresetNr As Byte
        ' Turns True when a single-preset load reaches the following Preset element, and ends the
        ' main loop.
        Dim MyReturn As Boolean

        Try
            XMLReader = New Xml.XmlTextReader(XML_Filename) With {.DtdProcessing = DtdProcessing.Ignore}
            ' Example: PresetFrom 3 and PresetTo 7 skip ahead to Preset Nr 3 and write everything
            ' up to the next Preset element into Preset(7).
            If PresetFrom <> 255 Then
                GoTo_PresetNrFrom(CType(PresetFrom, Byte))
                PresetNr = CType(PresetTo, Byte)
            End If

            With XMLReader
                ' VB's And evaluates both sides, so Read is called once more after MyReturn turns
                ' True, and only then does the loop end. No element of the next preset is applied
                ' by that time.
                Do While .Read() And MyReturn = False

                    Select Case .NodeType

                        Case XmlNodeType.Element

                            Select Case .Name

                                Case "Project"
                                Case "RENBELIX_Version"

                                Case "Presets"
                                Case "Preset"
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()

                                            Select Case .Name
                                                Case "Nr"
                                                    ' In a whole-project load this switches the target
                                                    ' slot to each preset's own Nr. In a single-preset
                                                    ' load it is reached only at the following preset,
                                                    ' where MyReturn stops the reading.
                                                    PresetNr = CType(.Value, Byte)
                                                    If PresetFrom <> 255 Then
                                                        MyReturn = True
                                                    End If


                                            End Select
                                        Loop
                                    End If

                                Case "Preset_Parameters"
                                    If .AttributeCount > 0 Then

                                        Do While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "Description"
                                                    Preset(PresetNr).Description = .Value

                                                Case "Preset_Name"
                                                    Preset(PresetNr).Name = .Value

                                                Case "Protected"
                                                    ' CType from a string to Boolean accepts True and
                                                    ' False as the writer emits them, and also numeric
                                                    ' text, where 0 means False.
                                                    Preset(PresetNr).PresetProtected = CType(.Value, Boolean)

                                                Case "Mono12"
                                                    Preset(PresetNr).Mono12 = CType(.Value, Boolean)

                                                Case "Mono34"
                                                    Preset(PresetNr).Mono34 = CType(.Value, Boolean)

                                            End Select
                                        Loop
                                    End If

                                Case "Input"
                                    ' CurrentInputOrChannel and PresetInput stay set until the
                                    ' next Input or Channel element, so the Delay and EQ elements
                                    ' nested inside are applied to this input.
                                    CurrentInputOrChannel = eTabType.Input
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "Nr"
                                                    PresetInput = CType(.Value, Byte)
                                            End Select
                                        Loop
                                    End If

                                Case "Channel"
                                    CurrentInputOrChannel = eTabType.Channel
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "Nr"
                                                    ' Nr is the first attribute the writer emits on
                                                    ' Channel, so PresetInput is already set when
                                                    ' Routing, Gain, Mute and Phase on the same element
                                                    ' are read.
                                                    PresetInput = CType(.Value, Byte)

                                                ' Two routing forms are read. "Routing" holds a name
                                                ' from InputNames and is turned back into its index,
                                                ' while "Input_Routing" holds the number itself.
                                                ' Which one is written depends on
                                                ' Main.NewFunctionForTeldaRio_InputRouting.
                                                Case "Routing"
                                                    GetIndex(Preset(PresetNr).Channel(PresetInput).Input_Routing, .Value, InputNames)

                                                Case "Input_Routing"
                                                    Preset(PresetNr).Channel(PresetInput).Input_Routing = CType(.Value, eInput_Routing)

                                                Case "Gain"
                                                    ' Numbers were written with the current culture's
                                                    ' decimal separator. Replacing commas with points
                                                    ' and parsing invariantly reads both forms: 2,5 and
                                                    ' 2.5 both give 2.5.
                                                    Preset(PresetNr).Channel(PresetInput).Gain = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                Case "Mute"
                                                    Preset(PresetNr).Channel(PresetInput).Mute = CType(.Value, Boolean)

                                                Case "Phase"
                                                    Preset(PresetNr).Channel(PresetInput).Phase = CType(.Value, Boolean)

                                            End Select
                                        Loop
                                    End If

                                Case "Delay"
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            ' The enclosing Input or Channel element decides
                                            ' whether this delay belongs to an input or to a
                                            ' channel.
                                            Select Case CurrentInputOrChannel
                                                Case eTabType.Input
                                                    Select Case .Name
                                                        Case "OnOff"
                                                            Preset(PresetNr).Input(PresetInput).Delay.OnOff = CType(.Value, Boolean)

                                                        Case "ms"
                                                            Preset(PresetNr).Input(PresetInput).Delay.ms = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                    End Select

                                                Case eTabType.Channel
                                                    Select Case .Name
                                                        Case "OnOff"
                                                            Preset(PresetNr).Channel(PresetInput).Delay.OnOff = CType(.Value, Boolean)

                                                        Case "ms"
                                                            Preset(PresetNr).Channel(PresetInput).Delay.ms = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                    End Select

                                            End Select

                                        Loop
                                    End If

                                ' Both element names are accepted for either kind; the writer uses
                                ' EQs under Input and FilterAndEQs under Channel.
                                Case "EQs", "FilterAndEQs"
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case CurrentInputOrChannel
                                                Case eTabType.Input
                                                    Select Case .Name
                                                        Case "OnOff"
                                                            Preset(PresetNr).Input(PresetInput).AllEQOnOff = CType(.Value, Boolean)

                                                    End Select

                                                Case eTabType.Channel
                                                    Select Case .Name
                                                        Case "OnOff"
                                                            Preset(PresetNr).Channel(PresetInput).AllEQOnOff = CType(.Value, Boolean)

                                                    End Select

                                            End Select
                                        Loop
                                    End If

                                Case "EQ", "FilterAndEQ"
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case CurrentInputOrChannel
                                                Case eTabType.Input
                                                    Select Case .Name
                                                        Case "Nr"
                                                            CurrentPresetNr = CType(.Value, Byte)

                                                        Case "OnOff"
                                                            Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).OnOff = CType(.Value, Boolean)

                                                        ' Only Type_13 is used; a plain Type attribute is
                                                        ' read past without effect.
                                                        Case "Type"

                                                        Case "Type_13"
                                                            GetIndex(Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).FilterTypeIndex, .Value, ComboNameEQ)
                                                            ' The characteristic is derived from the index just
                                                            ' found together with the band's existing C_Style
                                                            ' and OnOff. OnOff comes earlier in the same
                                                            ' element, so the file's value is already in place.
                                                            ' Example: index 3, style 1 and on give 8.
                                                            Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).Type = CType(ConvertComboToType(Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).FilterTypeIndex, Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).C_Style, Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).OnOff), eFilterAndEQCharacteristic)

                                                        Case "Fc_Hz"
                                                            Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).Fc = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                                                            ' The parsed frequency is passed to
                                                            ' Check_if_Fc_is_within_limits right after it is
                                                            ' stored.
                                                            Check_if_Fc_is_within_limits(Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).Fc)

                                                        Case "Slope"
                                                            ' Slope is stored as the index of its name in
                                                            ' SlopeNames; a name not found there gives 0.
                                                            GetIndex(Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).Slope, .Value, SlopeNames)

                                                        Case "Gain_dB"
                                                            Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).Gain = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                        Case "Q"
                                                            Preset(PresetNr).Input(PresetInput).CoeSet(CurrentPresetNr).Q = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                    End Select

                                                Case eTabType.Channel
                                                    Select Case .Name
                                                        Case "Nr"
                                                            CurrentPresetNr = CType(.Value, Byte)

                                                        Case "OnOff"
                                                            Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).OnOff = CType(.Value, Boolean)

                                                        Case "Type"

                                                        Case "Type_13"
                                                            ' Channel bands 6 and 7 take their type names from
                                                            ' ComboNameFilter and the other bands from
                                                            ' ComboNameEQ, matching how
                                                            ' FileSavePresetsFromTo_XML writes them.
                                                            If CurrentPresetNr = 6 Or CurrentPresetNr = 7 Then
                                                                GetIndex(Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).FilterTypeIndex, .Value, ComboNameFilter)
                                                            Else
                                                                GetIndex(Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).FilterTypeIndex, .Value, ComboNameEQ)
                                                            End If
                                                            Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).Type = CType(ConvertComboToType(Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).FilterTypeIndex, Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).C_Style, Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).OnOff), eFilterAndEQCharacteristic)

                                                        Case "Fc_Hz"
                                                            Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).Fc = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                                                            Check_if_Fc_is_within_limits(Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).Fc)

                                                        Case "Slope"
                                                            GetIndex(Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).Slope, .Value, SlopeNames)

                                                        Case "Gain_dB"
                                                            Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).Gain = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                        Case "Q"
                                                            Preset(PresetNr).Channel(PresetInput).CoeSet(CurrentPresetNr).Q = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                    End Select


                                            End Select

                                        Loop
                                    End If

                                ' Limiter values go to a channel whatever CurrentInputOrChannel
                                ' says; the writer emits Limiter only inside Channel.
                                Case "Limiter"
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "OnOff"
                                                    Preset(PresetNr).Channel(PresetInput).Limiter.OnOff = CType(.Value, Boolean)

                                                Case "Fc_Hz"
                                                    Preset(PresetNr).Channel(PresetInput).Limiter.Fc = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                Case "Attack_ms"
                                                    Preset(PresetNr).Channel(PresetInput).Limiter.AttackTime_ms = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                Case "Release_ms"
                                                    Preset(PresetNr).Channel(PresetInput).Limiter.ReleaseTime_ms = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                                Case "Threshold_dB"
                                                    Preset(PresetNr).Channel(PresetInput).Limiter.Threshold_dB = Decimal.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)

                                            End Select
                                        Loop
                                    End If

                            End Select

                        Case XmlNodeType.Text

                        Case XmlNodeType.Comment
                    End Select
                Loop
            End With

            XMLReader.Close()

            ' True only means the reader got to the end without an exception.
            FileOpenPresetsFromTo_XML = True

        Catch ex As Exception
            HandleException(Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, ex)

            XMLReader.Close()
            FileOpenPresetsFromTo_XML = False
        End Try


    End Function
    ''' <summary>
    ''' Appends Presets elements for slots SavePresetNrFrom to SavePresetNrTo to the document open
    ''' in XMLobj, giving each preset its own Presets wrapper. The caller opens the writer and root
    ''' element before this call and closes both afterwards.
    ''' </summary>
    Public Sub FileSavePresetsFromTo_XML(ByVal SavePresetNrFrom As Long, ByVal SavePresetNrTo As Long)
        Dim SavePresetOnlyOne As Boolean

        ' A range that starts at 0 with a later end is cut down to slot 0 alone, numbered 1 in the
        ' file. Example: (0, 20) writes only Preset(0) as Preset Nr 1, which a single-preset load
        ' with PresetFrom 1 finds.
        If SavePresetNrFrom = 0 And SavePresetNrTo > 0 Then
            SavePresetNrTo = 0
            SavePresetOnlyOne = True
        End If

        ' Write presets

        With XMLobj
            ' i is the source slot in Preset() for every value written below, whatever Nr is
            ' written to the file.
            For i As Long = SavePresetNrFrom To SavePresetNrTo
                .WriteStartElement("Presets")
                .WriteStartElement("Preset")
                If SavePresetOnlyOne Then
                    .WriteAttributeString("Nr", 1)
                Else
                    .WriteAttributeString("Nr", i)
                End If

                .WriteStartElement("Preset_Parameters")
                ' Booleans and numbers are converted to text implicitly: True or False, and
                ' numbers in the current culture's format, which the reader accepts by turning
                ' commas into points.
                .WriteAttributeString("Description", Preset(i).Description)
                .WriteAttributeString("Preset_Name", Preset(i).Name)
                .WriteAttributeString("Protected", Preset(i).PresetProtected)
                .WriteAttributeString("Mono12", Preset(i).Mono12)
                .WriteAttributeString("Mono34", Preset(i).Mono34)
                .WriteEndElement() ' Preset_Parameters

                ' Inputs
                .WriteStartElement("Inputs")
                ' Inputs and bands are numbered from 1: four inputs with seven EQ bands each. The
                ' channels below use the same counts.
                For j As Integer = 1 To 4
                    .WriteStartElement("Input")
                    .WriteAttributeString("Nr", j)
                    .WriteStartElement("Delay")
                    .WriteAttributeString("OnOff", Preset(i).Input(j).Delay.OnOff)
                    .WriteAttributeString("ms", Preset(i).Input(j).Delay.ms)
                    .WriteEndElement() ' Delay

                    .WriteStartElement("EQs")
                    .WriteAttributeString("OnOff", Preset(i).Input(j).AllEQOnOff)

                    For k As Integer = 1 To 7
                        .WriteStartElement("EQ")
                        .WriteAttributeString("Nr", k)
                        .WriteAttributeString("OnOff", Preset(i).Input(j).CoeSet(k).OnOff)
                        ' Filter type and slope are saved as names looked up by index, not as
                        ' numbers, and the reader turns them back into indices with GetIndex.
                        .WriteAttributeString("Type_13", ComboNameEQ(Preset(i).Input(j).CoeSet(k).FilterTypeIndex))
                        .WriteAttributeString("Fc_Hz", Preset(i).Input(j).CoeSet(k).Fc)
                        .WriteAttributeString("Slope", SlopeNames(Preset(i).Input(j).CoeSet(k).Slope))
                        .WriteAttributeString("Gain_dB", Preset(i).Input(j).CoeSet(k).Gain)
                        .WriteAttributeString("Q", Preset(i).Input(j).CoeSet(k).Q)
                        .WriteEndElement() ' EQ
                    Next
                    .WriteEndElement() ' EQs
                    .WriteEndElement() ' Input
                Next
                .WriteEndElement() ' Inputs

                ' Channels
                .WriteStartElement("Channels")
                For j As Integer = 1 To 4
                    .WriteStartElement("Channel")
                    .WriteAttributeString("Nr", j)
                    ' The flag picks one of the two routing attributes the reader accepts: the raw
                    ' number or the name from InputNames.
                    If Main.NewFunctionForTeldaRio_InputRouting Then
                        .WriteAttributeString("Input_Routing", CByte(Preset(i).Channel(j).Input_Routing))
                    Else
                        .WriteAttributeString("Routing", InputNames(CByte(Preset(i).Channel(j).Input_Routing)))
                    End If
                    .WriteAttributeString("Gain", Preset(i).Channel(j).Gain)
                    .WriteAttributeString("Mute", Preset(i).Channel(j).Mute)
                    .WriteAttributeString("Phase", Preset(i).Channel(j).Phase)
                    .WriteStartElement("Delay")
                    .WriteAttributeString("OnOff", Preset(i).Channel(j).Delay.OnOff)
                    .WriteAttributeString("ms", Preset(i).Channel(j).Delay.ms)
                    .WriteEndElement() ' Delay

                    .WriteStartElement("FilterAndEQs")
                    .WriteAttributeString("OnOff", Preset(i).Channel(j).AllEQOnOff)

                    For k As Integer = 1 To 7
                        .WriteStartElement("FilterAndEQ")
                        .WriteAttributeString("Nr", k)
                        .WriteAttributeString("OnOff", Preset(i).Channel(j).CoeSet(k).OnOff)
                        Select Case k
                            ' Bands 6 and 7 of a channel take their names from ComboNameFilter,
                            ' and the reader makes the same split when loading.
                            Case 6, 7
                                .WriteAttributeString("Type_13", ComboNameFilter(Preset(i).Channel(j).CoeSet(k).FilterTypeIndex))

                            Case Else
                                .WriteAttributeString("Type_13", ComboNameEQ(Preset(i).Channel(j).CoeSet(k).FilterTypeIndex))

                        End Select


                        .WriteAttributeString("Fc_Hz", Preset(i).Channel(j).CoeSet(k).Fc)
                        .WriteAttributeString("Slope", SlopeNames(Preset(i).Channel(j).CoeSet(k).Slope))
                        .WriteAttributeString("Gain_dB", Preset(i).Channel(j).CoeSet(k).Gain)
                        .WriteAttributeString("Q", Preset(i).Channel(j).CoeSet(k).Q)
                        .WriteEndElement() ' FilterAndEQ
                    Next
                    .WriteEndElement() ' FilterAndEQs

                    .WriteStartElement("Limiter")
                    .WriteAttributeString("OnOff", Preset(i).Channel(j).Limiter.OnOff)
                    .WriteAttributeString("Attack_ms", Preset(i).Channel(j).Limiter.AttackTime_ms)
                    .WriteAttributeString("Release_ms", Preset(i).Channel(j).Limiter.ReleaseTime_ms)
                    .WriteAttributeString("Fc_Hz", Preset(i).Channel(j).Limiter.Fc)
                    .WriteAttributeString("Threshold_dB", Preset(i).Channel(j).Limiter.Threshold_dB)
                    .WriteEndElement() ' Limiter

                    .WriteEndElement() ' Channel
                Next
                .WriteEndElement() ' Channels

                .WriteEndElement() ' Preset
                .WriteEndElement() ' Presets


            Next

        End With

    End Sub

    ''' <summary>
    ''' Returns Settings_RENBELIX_Model when a master RENBELIX is present, the project model when only a
    ''' project is loaded, and RENBELIX_Not_Yet_Defined otherwise.
    ''' </summary>
    Public Function Get_Valid_RENBELIX_Model() As RENBELIX_Model_e
        Dim MyModel As RENBELIX_Model_e

        If (G_MasterRENBELIX = -1) Then
            If Project_loaded_F Then
                MyModel = Project_RENBELIX_Model
            Else
                MyModel = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined
            End If
        Else
            MyModel = Settings_RENBELIX_Model
        End If
        Return (MyModel)
    End Function

    ''' <summary>
    ''' Writes presets SavePresetNrFrom to SavePresetNrTo as a project file. Save As asks for a file
    ''' name, while Save reuses Ini_LastUsedPath and Ini_LastUsedName with no dialog. Returns OK,
    ''' the dialog's Cancel, or Failure after an exception, which is also shown in a message box.
    ''' </summary>
    Public Function File_Save_Project(ByVal SavePresetNrFrom As Long, ByVal SavePresetNrTo As Long, ByVal Style As SaveStyle, Optional ByVal DoExport As Boolean = False) As MyDialogResult
        Dim DlgResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.OK
        Dim MyExtension As String
        Dim DoNotSaveLastUsedFilename As Boolean
        Dim RENBELIX_Model As RENBELIX_Model_e

        ' Only the full range 1 to 20 counts as a project and enters the recent list. Any other
        ' range, such as one preset or a range from 0, stays out of it.
        If SavePresetNrFrom = 1 And SavePresetNrTo = 20 Then
            DoNotSaveLastUsedFilename = False
        Else
            DoNotSaveLastUsedFilename = True
        End If

        RENBELIX_Model = Get_Valid_RENBELIX_Model()

        Try
            ' An undefined model falls back to Settings_RENBELIX_Model for the file type.
            If RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined Then
                RENBELIX_Model = Settings_RENBELIX_Model
            End If

            ' The dialog starts at the last used folder, or at C:\ when none is stored.
            Main.SaveFileDialog1.InitialDirectory = IIf(Ini_LastUsedPath <> "", Ini_LastUsedPath, "C:\")
            Main.SaveFileDialog1.FileName = IIf(Ini_LastUsedName <> "", Ini_LastUsedName, "")

            If Style = SaveStyle.SaveAs Then
                ' A single preset suggests its own name as the file name.
                If SavePresetNrFrom = SavePresetNrTo Then
                    Main.SaveFileDialog1.FileName = Preset(SavePresetNrFrom).Name
                ElseIf SavePresetNrFrom = 0 Then
                    ' The setup name in slot 0 is stripped of *, / and ? before it is suggested;
                    ' the stripped text is kept in Preset(0).Name itself.
                    Preset(0).Name = Preset(0).Name.Replace("*", "")
                    Preset(0).Name = Preset(0).Name.Replace("/", "")
                    Preset(0).Name = Preset(0).Name.Replace("?", "")
                    Main.SaveFileDialog1.FileName = Preset(0).Name
                End If

                ' file extension using RENBELIX_Model
                MyExtension = Convert_RENBELIX_Model_2_Extension(RENBELIX_Model)
                Main.SaveFileDialog1.Filter = GetRENBELIXFileFilter(RENBELIX_Model)
                DlgResult = Main.SaveFileDialog1.ShowDialog()

                If DlgResult = Windows.Forms.DialogResult.OK Then
                    ' The model's extension is added when the chosen name has a different one.
                    ' Example: Hall becomes Hall.22p and Hall.txt becomes Hall.txt.22p, while
                    ' Hall.22p stays as it is.
                    If Path.GetExtension(Main.SaveFileDialog1.FileName) <> MyExtension Then
                        G_Filename = Main.SaveFileDialog1.FileName & MyExtension
                    Else
                        G_Filename = Main.SaveFileDialog1.FileName
                    End If
                End If

            Else
                ' Save without a dialog keeps DlgResult at its initial OK, so the write below
                ' always follows.
                G_Filename = Path.Combine(Ini_LastUsedPath, Ini_LastUsedName)

            End If

            If DlgResult = Windows.Forms.DialogResult.OK Then

                ' An export leaves the last used path and name alone, so a later Save still writes
                ' to the project file rather than the export.
                If Not DoExport Then
                    Ini_LastUsedPath = Path.GetDirectoryName(G_Filename)
                    Ini_LastUsedName = Path.GetFileName(G_Filename)

                End If

                ' The project label changes only for a range that neither starts at 0 nor covers a
                ' single preset.
                If SavePresetNrFrom <> SavePresetNrTo And SavePresetNrFrom <> 0 Then
                    Main.L_ProjectName.Text = "Project: " & Path.GetFileName(G_Filename)
                End If

                Dim myUnicodeEncoding As System.Text.UnicodeEncoding
                myUnicodeEncoding = New System.Text.UnicodeEncoding()

                ' Creates or overwrites G_Filename. From here on the document is built in the
                ' shared XMLobj, which FileSavePresetsFromTo_XML continues.
                XMLobj = New XmlTextWriter(G_Filename, myUnicodeEncoding)

                'Set the formatting property to Indented.
                'By default, Formatting is set to None, which writes the XML data
                'out all on one line using the fewest characters.  The Indented
                'option uses the Indentation and IndentChar properties to format the
                'output according to the hierarchy of the elements.

                With XMLobj
                    .Formatting = Formatting.Indented
                    .Indentation = 4

                    ' Write XML data.
                    .WriteStartDocument()
                    .WriteStartElement("Project")
                    ' On an export this is the name of the last saved project, not of the export
                    ' file, because Ini_LastUsedName was not updated above.
                    .WriteAttributeString("Project_Name", Ini_LastUsedName)
                    .WriteAttributeString("Model", HID_Convert_RENBELIX_Model_Nr_to_Name(RENBELIX_Model, True))
                    ' FileOpenProject_XML refuses files whose number here exceeds 1.3, parsing it
                    ' with commas turned into points.
                    .WriteAttributeString("RENBELIX-RC1_Version_Nr", 1.3)
                    .WriteAttributeString("RENBELIX-RC1_Timestamp", "System Info: 140220-1200")
                    .WriteAttributeString("Input1_Name", Main.UC_Overview1.B_In1.MyText)
                    .WriteAttributeString("Input2_Name", Main.UC_Overview1.B_In2.MyText)
                    .WriteAttributeString("Input3_Name", Main.UC_Overview1.B_In3.MyText)
                    .WriteAttributeString("Input4_Name", Main.UC_Overview1.B_In4.MyText)
                    .WriteAttributeString("ChannelA_Name", Main.UC_Overview1.B_Ch1.MyText)
                    .WriteAttributeString("ChannelB_Name", Main.UC_Overview1.B_Ch2.MyText)
                    .WriteAttributeString("ChannelC_Name", Main.UC_Overview1.B_Ch3.MyText)
                    .WriteAttributeString("ChannelD_Name", Main.UC_Overview1.B_Ch4.MyText)

                    ' Write presets
                    FileSavePresetsFromTo_XML(SavePresetNrFrom, SavePresetNrTo)

                    ' Ende
                    .WriteEndElement()
                    .Close()
                End With

                If DoNotSaveLastUsedFilename = False Then
                    AddProjectToRecentProjectsList(G_Filename)
                End If

                Select Case Style
                    Case SaveStyle.Save : G_StatusText = "Save Project done"
                    Case SaveStyle.SaveAs : G_StatusText = "Save Project as done"

                End Select

                Return (MyDialogResult.OK)

            Else
                G_StatusText = "Save Project as cancelled"
                ' DialogResult.Cancel and MyDialogResult.Cancel share the value 2, so the dialog's
                ' result passes through the implicit conversion unchanged.
                Return (DlgResult)

            End If


        Catch ex As Exception
            If Not IsNothing(sw) Then
                sw.Close()
            End If

            ' The writer is closed in the error path too, so the partly written file is released.
            If Not IsNothing(XMLobj) Then
                XMLobj.Close()
            End If
            MsgBox("Error File Save" & vbNewLine & ex.Message)
            G_StatusText = "Error File Save"

            Return (MyDialogResult.Failure)

        End Try

    End Function

    ''' <summary>
    ''' Returns the extension with its leading dot for the six listed models, and an empty string
    ''' for any other value, including RENBELIX_Not_Yet_Defined.
    ''' </summary>
    Public Function Convert_RENBELIX_Model_2_Extension(ByVal RENBELIX_Model As RENBELIX_Model_e) As String
        Convert_RENBELIX_Model_2_Extension = ""
        Select Case RENBELIX_Model
            Case RENBELIX_Model_e.RENBELIX_2_2_STD : Convert_RENBELIX_Model_2_Extension = ".22s"
            Case RENBELIX_Model_e.RENBELIX_2_2_PRO : Convert_RENBELIX_Model_2_Extension = ".22p"
            Case RENBELIX_Model_e.RENBELIX_2_4_PRO : Convert_RENBELIX_Model_2_Extension = ".24p"
            Case RENBELIX_Model_e.RENBELIX_4_4_PRO : Convert_RENBELIX_Model_2_Extension = ".44p"
            Case RENBELIX_Model_e.RENBELIX_202 : Convert_RENBELIX_Model_2_Extension = ".202"
            Case RENBELIX_Model_e.RENBELIX_404 : Convert_RENBELIX_Model_2_Extension = ".404"

        End Select

    End Function


    ''' <summary>
    ''' Matches by substring and the first hit wins: model names first, then "not defined", then
    ''' file extensions, so a full file path can be passed. With no match, RENBELIX_Model is left
    ''' unchanged and False is returned.
    ''' </summary>
    Public Function Set_RENBELIX_Model_from_String(ByRef RENBELIX_Model As RENBELIX_Model_e, ByVal MyString As String) As Boolean
        Dim ModelFound As Boolean = True

        ' Example: a full path ending in Hall.22p contains none of the model names and not the
        ' text not defined, so the .22p test further down sets RENBELIX_2_2_PRO.
        If MyString.Contains("2.2STD") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_STD
        ElseIf MyString.Contains("2.2PRO") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_PRO
        ElseIf MyString.Contains("2.4PRO") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_4_PRO
        ElseIf MyString.Contains("4.4PRO") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_4_4_PRO
        ElseIf MyString.Contains(".202") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_202
        ElseIf MyString.Contains(".404") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_404

        ElseIf MyString.Contains("not defined") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_Not_Yet_Defined

        ElseIf MyString.Contains(".22s") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_STD
        ElseIf MyString.Contains(".22p") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_2_PRO
        ElseIf MyString.Contains(".24p") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_2_4_PRO
        ElseIf MyString.Contains(".44p") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_4_4_PRO
        ElseIf MyString.Contains(".202") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_202
        ElseIf MyString.Contains(".404") Then
            RENBELIX_Model = RENBELIX_Model_e.RENBELIX_404

        Else
            ModelFound = False
        End If
        Return (ModelFound)

    End Function

    ''' <summary>
    ''' Builds an OpenFileDialog or SaveFileDialog filter from "text|pattern" pairs. An unknown
    ''' model gets all files plus every RENBELIX extension.
    ''' </summary>
    Private Function GetRENBELIXFileFilter(ByVal MyModel As RENBELIX_Model_e) As String
        Dim i As Integer = G_MasterRENBELIX

        Select Case MyModel
            Case RENBELIX_Model_e.RENBELIX_2_2_STD : GetRENBELIXFileFilter = "RENBELIX Files (*.22s)|*.22s"
            Case RENBELIX_Model_e.RENBELIX_2_2_PRO : GetRENBELIXFileFilter = "RENBELIX Files (*.22p)|*.22p"
            Case RENBELIX_Model_e.RENBELIX_2_4_PRO : GetRENBELIXFileFilter = "RENBELIX Files (*.24p)|*.24p"
            Case RENBELIX_Model_e.RENBELIX_4_4_PRO : GetRENBELIXFileFilter = "RENBELIX Files (*.44p)|*.44p"
            Case RENBELIX_Model_e.RENBELIX_202 : GetRENBELIXFileFilter = "RENBELIX Files (*.202)|*.202"
            Case RENBELIX_Model_e.RENBELIX_404 : GetRENBELIXFileFilter = "RENBELIX Files (*.404)|*.404"
            Case Else

                ' All Files comes first and is therefore the filter selected by default, so
                ' nothing is hidden when the model is unknown.
                GetRENBELIXFileFilter = " All Files (*.*)|*.*|RENBELIX (*.22s)|*.22s|RENBELIX (*.22p)|*.22p|RENBELIX (*.24p)|*.24p|RENBELIX (*.44p)|*.44p|RENBELIX (*.202)|*.202|RENBELIX (*.404)|*.404"
        End Select

    End Function

    ''' <summary>
    ''' Opens a whole project. It reads the Project element for model, version and input and channel
    ''' names, then loads every preset through FileOpenPresetsFromTo_XML with 255. Preset menu names
    ''' for 1 to 20 are refreshed on success and failure alike, and a failed preset load puts the
    ''' previous project model back.
    ''' </summary>
    Public Function FileOpenProject_XML(ByVal FileName As String) As Boolean
        Dim i As Integer
        Dim OldModel As RENBELIX_Model_e


        ' Kept so the project model can be put back if the presets cannot be loaded.
        OldModel = Project_RENBELIX_Model

        ' Set before anything else because FileOpenPresetsFromTo_XML later opens the same
        ' XML_Filename.
        XML_Filename = FileName
        If IO.File.Exists(XML_Filename) Then
            XMLReader = New Xml.XmlTextReader(XML_Filename) With {.DtdProcessing = DtdProcessing.Ignore}

            With XMLReader
                Do While .Read()
                    Select Case .NodeType

                        Case Xml.XmlNodeType.Element
                            Select Case .Name
                                Case "Project"
                                    If .AttributeCount > 0 Then
                                        Do While .MoveToNextAttribute()
                                            Select Case .Name
                                                Case "Model"
                                                    ' A model text that matches nothing ends the open
                                                    ' with False before any preset is touched.
                                                    If Not Set_RENBELIX_Model_from_String(Project_RENBELIX_Model, .Value) Then
                                                        Return (False)
                                                    End If

                                                Case "RENBELIX-RC1_Version"
                                                    ' Takes three characters starting at the second.
                                                    ' Example: V1.2 gives 1.2, which is not above 1.3,
                                                    ' so all presets are deleted before loading; a value
                                                    ' above 1.3 is refused with a message.
                                                    Dim VersionString As String = Mid(.Value, 2, 3)
                                                    Dim ProjectVersion As Double = Double.Parse(VersionString.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                                                    If ProjectVersion <= 1.3 Then
                                                        ' Clearing first means slots absent from the file do
                                                        ' not keep the data of the previously open project.
                                                        Delete_All_Presets()
                                                    Else
                                                        myDialog_Info.MyMsgBox("This Project was generated with a newer RC Version and cannot be used!", MsgBoxStyle.OkOnly, "Open Project", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0F, "px")
                                                        XMLReader.Close()
                                                        Return (False)

                                                    End If
                                                Case "RENBELIX-RC1_Version_Nr"
                                                    ' This is the attribute File_Save_Project writes; a
                                                    ' comma or a point as separator both parse.
                                                    Dim ProjectVersion_Nr As Double = Double.Parse(.Value.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                                                    If ProjectVersion_Nr <= 1.3 Then
                                                        Delete_All_Presets()
                                                    Else
                                                        myDialog_Info.MyMsgBox("This Project was generated with a newer RC Version and cannot be used!", MsgBoxStyle.OkOnly, "Open Project", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0F, "px")
                                                        XMLReader.Close()
                                                        Return (False)
                                                    End If
                                                Case "RENBELIX-RC1_System_Info"

                                                Case "Input1_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In1, .Value)

                                                Case "Input2_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In2, .Value)

                                                Case "Input3_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In3, .Value)

                                                Case "Input4_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_In4, .Value)

                                                Case "ChannelA_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch1, .Value)

                                                Case "ChannelB_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch2, .Value)

                                                Case "ChannelC_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch3, .Value)

                                                Case "ChannelD_Name"
                                                    Main.UC_Overview1.Set_InputOrChannel_Text(Main.UC_Overview1.B_Ch4, .Value)

                                            End Select
                                        Loop
                                    End If

                            End Select
                    End Select

                Loop
            End With

            XMLReader.Close()
            ' 255 selects whole-project mode, so each preset goes to the slot of its own Nr.
            If Not FileOpenPresetsFromTo_XML(255, 0, "") Then
                Project_RENBELIX_Model = OldModel

                For i = 1 To 20
                    Main.MenuItem_Project_Set_Name(i, i & ": " & Preset(i).Name, Preset(i).Description)
                Next

                G_StatusText = "File Open Error: " & Ini_LastUsedName
                Return (False)
            Else
                ' After success the model is taken from G_Filename when it carries a known
                ' extension; otherwise the value read from the Model attribute stays.
                Set_RENBELIX_Model_from_String(Project_RENBELIX_Model, G_Filename)
                For i = 1 To 20
                    Main.MenuItem_Project_Set_Name(i, i & ": " & Preset(i).Name, Preset(i).Description)
                Next

                G_StatusText = "File Open done"
            End If
            Return (True)

        Else
            myDialog_Info.MyMsgBox("File does not exist", MsgBoxStyle.OkOnly, "Open Project", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12.0F, "px")
            G_StatusText = "File does not exist"
            Return (False)

        End If
    End Function

End Module
