' The attribute marks the class as owned by the Windows Forms designer, which keeps the control
' fields below in step with the form's layout.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Action code for the Win32 SystemParametersInfo call that sets font smoothing; it has no As
    ''' clause, so the field is typed Object and holds the boxed value.
    ''' </summary>
    Public SPI_SETFONTSMOOTHING = 75
    ''' <summary>
    ''' Passed as fWinIni to SystemParametersInfo so that the setting is written to the user
    ''' profile.
    ''' </summary>
    Public SPIF_UPDATEINIFILE = 1 '参数;更新记录在INI文件中

    ''' <summary>
    ''' Returns the system default locale identifier from kernel32.
    ''' </summary>
    Private Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer

    Private KEY_Pli_Two As Short = 0
    Private Font_Str As String()
    Private NEW_Panel As New Panel
    Private COPY_Panel As New Panel
    Private Seng_LBDATA As String
    Private Seng_TWDATA As String
    Private LED_COM_Char As String = ""
    Private LED_COM_JS As Integer = 0
    Private LED_COM_LS As Short = 0
    Private LED_COM_TLS As Short = 0
    Private LED_NEW_Data As String = ""
    Private Mouse_right As Boolean = False
    Private Form_ini_ture As Boolean = False
    Private COM_Longs As Short = 10
    Private Send_LED_Now_ID As Short
    Private Send_DGID_Datas As String = ""
    Private Send_JM_HaoS As Short = 0
    Private Send_JM_NowHao As Short = 0
    Private Send_JM_ZBBZ As String = ""
    Private Send_JM_FQS As Short
    Private Send_JM_FQ_Now As Short
    Private Send_FQB_Str As String = ""
    ''' <summary>
    ''' Declared with upper bound 10, so the array holds eleven strings, indices 0 through 10.
    ''' </summary>
    Private Send_FQX_Str(10) As String
    Private init_One As Boolean = False
    ''' <summary>
    ''' Maps to the ANSI entry point; pvParam is ByRef, so the API receives the address of a 32-bit
    ''' integer. A True result means the call succeeded.
    ''' </summary>
    Public Declare Function SystemParametersInfo Lib "user32.dll" Alias "SystemParametersInfoA" (ByVal uiAction As Integer, ByVal uiParam As Integer, ByRef pvParam As Integer, ByVal fWinIni As Integer) As Boolean

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the control fields are declared WithEvents, Handles clauses attach to whichever
    ''' instance is currently assigned, and reassigning a field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents TrV1 As System.Windows.Forms.TreeView
    Friend WithEvents Im485 As System.Windows.Forms.ImageList
    Friend WithEvents TBEZ1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBFZ1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RS485 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RS485Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RS485Del As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QingKOng1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RS485AddAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendALLLED As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewJM2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DELJM2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents COPY2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PASTE2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSCOM As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Add1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RS485AddAll1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Del1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBINTxT1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SendAllData1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_MODE16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_MODE24 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Forms timers raise Tick on the UI thread, so Tick handlers can touch controls directly.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents TBPCL1 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Field initializers such as the two Panel instances run before this body, so they exist
    ''' before InitializeComponent creates and lays out the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
