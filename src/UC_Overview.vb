<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents L_In_Link As System.Windows.Forms.Label
    Friend WithEvents MB_Ch1_Routing As LANREVIO.MyButton
    Friend WithEvents MB_Ch2_Routing As LANREVIO.MyButton
    Friend WithEvents MB_Ch3_Routing As LANREVIO.MyButton
    Friend WithEvents MB_Ch4_Routing As LANREVIO.MyButton
    Friend WithEvents B_LinkFx As LANREVIO.MyCheckBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearAllSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update these controls
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' This EQ menu is separate from ContextMenuStrip1, so its clear and copy items act on their
    ''' own handlers, apart from the overall clear-all item.
    ''' </summary>
    Friend WithEvents ContextMenu_EQ As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Context_EQ_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_EQ_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CB_Mono12 As LANREVIO.MyCheckBox
    Friend WithEvents CB_Mono34 As LANREVIO.MyCheckBox
    Friend WithEvents L_Mono As System.Windows.Forms.Label
    Friend WithEvents L_Fill As System.Windows.Forms.Label
    Friend WithEvents L_XOVER_Warning As System.Windows.Forms.Label

    Public XOVER_active_F As Boolean    'abgeleitet von Filter 5++6 aktiviert
    Public RefreshOverview As Boolean

    Private DoNotHandle_Steuerelemente As Boolean


    Private LocalInChNr As Byte ' only for loop for inputs and outputs
    Private LinkWindowVisible As Boolean    'reagired auf Mousebewegung um Link-Action-Window (linkwindow in timer_overview) einzublenden

    Public OnDrawRouting As Boolean 'Unklar, ob es wirklich gebraucht wird => Sollte Doppelbelegung von Routing sein....
    Private G_InputOrChannel As Communication.eTabType


    Public Skip_OnClick As Boolean 'Unklar, ob es wirklich gebraucht wird.

    'Eigenschaft der User-controls zeichnen
    'Assistent/Anordnung/Steuerelemente

    'nun muss nur je []-array angesprochen weredn
    Private InputOrChannel_CB As MyCheckBox 'Dient als Teiler beim durchsuchen aller controls nach den In-Kanäle bzw. Ausg-Kanäle
    'IN-Kanäle
    'Ch-Kanäle

    ''' <summary>
    ''' Each link pair gets its own pair of Y coordinates. Keep these values consistent with Link_Y1
    ''' and Link_Y2.
    ''' </summary>
    Private LinkAB_Y1 As Integer
    Private LinkAB_Y2 As Integer
    Private LinkCD_Y1 As Integer
    Private LinkCD_Y2 As Integer
    Private LinkAD_Y1 As Integer
    Private LinkAD_Y2 As Integer

    Private Link_Y2 As Integer

    Private MyRectA As Rectangle
    Private MyRectB As Rectangle
    Private OldChNr As Byte
    Private OldFiNr As Byte
    Private KeepLinkWindow_MouseInGraph As Boolean 'Form after Mouse Click in Graph open, even mouse leaves graph
    'New-------------------------------------

    Private Over_LinkNr As Communication.eChLinkNr                           ' Ch1-2 (1), Ch3-4 (2), ...
    ''' <summary>
    ''' The index is zero-based while the visible numbering starts at 1. For example, Ch3 is stored
    ''' as 2.
    ''' </summary>
    Private Over_InOrChNr As Byte                           ' Input 1-4 (0-3), Ch1-4 (0-3)
    Private Over_LinkBits As Communication.eChLinkBit                          ' linkType: Ch1-, Ch2-, Ch3-, Ch4-LinkFlag 
    ''' <summary>
    ''' FromNr, CopyToNumbers and ClearNumbers are Bytes, so any value stored in them must fit
    ''' between 0 and 255.
    ''' </summary>
    Private FromNr As Byte
    Private CopyToNumbers As Byte
    Private ClearNumbers As Byte

    Private MyElement As Communication.Element
    Private MyTabType As Communication.eTabType


    ''' <summary>
    ''' Loops over inputs or channels are meant to stop at this count. A value above 4 would index
    ''' past the four-entry arrays.
    ''' </summary>
    Private MyNrOfAvailableInOrCh As Byte             ' maximum nr of Inputs in Current tab, !!! <= 4
    Private MySender As String
    Private SName As String

End Class
