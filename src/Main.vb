' Declares the state of the main window form: control references, public flags that switch
' firmware-dependent features, version and caption constants, lookup tables for level meter timing
' and filter type names, and private fields for menus, mouse tracking, a USB device count and an
' HID buffer. The fields and constants hold shared data, and the only logic is the fixed
' concatenation in InfoBox_text.
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents means any method of Main declared with a Handles clause for one of these controls
    ''' is attached to whichever instance the field holds, and assigning a new instance moves the
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu2_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu2_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_RENBELIX_SeparatorToPresetList As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents I_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CB_Level_OnOff As System.Windows.Forms.CheckBox
    Friend WithEvents UC_Volume1 As LANREVIO.UC_Volume
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Info_RemeberSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents S_FactoryPresets As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents L_ManuEdi As System.Windows.Forms.Label
    Friend WithEvents UC_Graph1 As LANREVIO.UC_Graph
    Friend WithEvents TS_Gain As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TS_Q As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Menu_RENBELIX_FirmwareUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The selected index of this combo box picks an entry of Timer1_Intervals, so index 0 gives 20
    ''' ms and index 2 gives 100 ms; an index above 2 would fall outside that three-entry array.
    ''' </summary>
    Friend WithEvents Menu_Info_LevelSpeed As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Menu_Info_AutoLevels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CB_Network As System.Windows.Forms.CheckBox
    Friend WithEvents TSS_RENBELIX_ID As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Menu_File_CloseProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSS_RENBELIX_Name As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSS_RENBELIX_Model As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents L_Filter_Values_A1 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_B1 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_A2 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_A3 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_A4 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_B2 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_B3 As System.Windows.Forms.Label
    Friend WithEvents L_Filter_Values_B4 As System.Windows.Forms.Label
    Friend WithEvents TB_Filter_Values_Frame As System.Windows.Forms.TextBox
    Friend WithEvents L_ProjectName As System.Windows.Forms.Label
    Friend WithEvents Menu_Multiple_Input_Routing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Menu_Info_AutoPowerOn As System.Windows.Forms.ToolStripMenuItem
    Private components As System.ComponentModel.IContainer

#End Region

    Private ChFont_selected As Font
    Private ChFont_deselected As Font
    Private Main_ScaleShadow As Integer  'This is a way to estimate the original size.
    ''' <summary>
    ''' Like every Boolean field here, these feature and firmware flags start as False until code
    ''' sets them.
    ''' </summary>
    Public NewFunctionForTeldaRio_EQ As Boolean
    Public NewFunctionForTeldaRio_Bessel As Boolean
    Public NewFunctionForTeldaRio_InputRouting As Boolean
    Public FW_version_1D As Boolean
    Public FW_version_1E As Boolean
    Public FW_version_1x As Boolean '1Aor later
    Public Slope48 As Boolean
    ''' <summary>
    ''' VersionStr carries five trailing spaces, so its length is 9 characters, and any layout that
    ''' relies on that padding changes if the text is trimmed.
    ''' </summary>
    Public Const VersionStr As String = "V1.3     "
    Public Const Version_double As Double = 1.3
    Public Const RC1_TimeStamp As String = "System Info: 140220-1200"
    Public Factory_Presets_Hersteller As Boolean
    ''' <summary>
    ''' This field and TEST_PhaseOn have no As clause, so they are typed Object and start as
    ''' Nothing, which only compiles with Option Strict Off.
    ''' </summary>
    Public Wizard_OnOff              'is a flag to Wizard
    Public TEST_PhaseOn
    Public Level_Indicator As Boolean
    Public Factory_Presets As Boolean

    Public Const Header_Text As String = "Digital Sound Control"
    Public Const InfoBox_text As String = "Digital Sound Control RC1" & vbCrLf & vbCrLf & "(c) MELRILIO" & vbCrLf & "Version: V1.3     " & vbCrLf & "System Info: 140220-1200"
    Public Const DSCname As String = "RENBELIX"

    Public Exit_due_to_Instance As Boolean 'is used to suppress a Message Box when the program is started w/o command line, ut shall close the second instance

    Private FormClose As Boolean
    Public MeRect As Rectangle
    Private CurrentPosition As Point
    Private MouseButton As MouseButtons

    'For the MenuButtons:
    Private Const C_MenuItem_Project As Byte = 2
    Private Const C_MenuItem_RENBELIX As Byte = 3
    Private Const C_MenuItem_FP As Byte = 4
    'New approach for own menu design:

    Public MMB_Clear As MyMenuButton
    ''' <summary>
    ''' These four menu button fields start as Nothing and must be assigned before any member of
    ''' them is used.
    ''' </summary>
    Public MMB_Copy As MyMenuButton
    Public MMB_Rename As MyMenuButton
    Public MMB_Protected As MyMenuButton
    Public myItemSelected As Boolean
    Private MB As MouseButtons
    Public MyMousePosition As Point
    Private Firmware_Update_ongoing As Boolean

    ''' <summary>
    ''' Level meter intervals in ms by Menu_Info_LevelSpeed index: fast, medium, slow.
    ''' </summary>
    Private Timer1_Intervals() As Integer = {20, 50, 100}
    ''' <summary>
    ''' Short type names by eFilterAndEQCharacteristic (0 to 14; 4 has no type).
    ''' </summary>
    Private FilterType() As String = {"off", "BW ", "BS ", "LW ", "", "Bell", "Shelv Lo 6", "Shelv Lo 12", "Shelv Hi 6", "Shelv Hi 12", "Notch", "Allpass 180", "Allpass 360", "VariQ Lo", "VariQ Hi"}

    Private Filter_Selected As Font
    Private Filter_Deselected As Font

    Private Mute_Volume_Cnt As Integer

    Private USB_Device_Cnt As Integer

    ''' <summary>
    ''' Declared without bounds, the buffer is Nothing until code allocates it with ReDim or assigns
    ''' an array.
    ''' </summary>
    Private hid_large_buf() As Byte

    'aero is addopted from http://www.codeproject.com/Tips/616112/Enable-Aero-Effects-on-Custom-Forms-Windows-7
    'did not look indepft, only for implementing the shadow effect
    Private aeroEnabled As Boolean                  ' variables for box shadow
    Private UserAction_ongoing_F As Boolean

End Class
