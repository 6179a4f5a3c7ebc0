' Partial declaration of the main form's fields: designer-managed controls, Win32 activation
' message constants, public state shared with other code, two events, and a page counter and
' stopwatch.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Pm1_lb_SpotFilter As DisTextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Tsm_Dir As ToolStripMenuItem
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog

    ''' <summary>
    ''' Standard Win32 values for WM_ACTIVATE and WM_ACTIVATEAPP, as seen in Message.Msg.
    ''' </summary>
    Public Const WM_ACTIVATE As Integer = 6
    Public Const WM_ACTIVATEAPP As Integer = 28
    Public MousePoint As System.Drawing.Point
    Public ConnectDevice As Integer
    Public PMChange As Boolean
    Public InfoComp As DeviceSort
    Public CmbCtlChange As Integer
    Public CmbCngCount As Integer
    Public CmbItemSel As String
    Public FLAG_Pm1_tb_DvName As Boolean
    Public FLAG_Pm2_tb_DvName As Boolean
    ''' <summary>
    ''' Declared without a size, so it is Nothing until an array is assigned.
    ''' </summary>
    Public LogCount() As Integer
    Public FlTimer As System.Threading.Timer
    Public FLTmFlag As Boolean
    Public Event ReList As ReListEventHandler
    Public Event GetParam_End As GetParam_EndEventHandler
    Private CurrentPage As Integer
    ''' <summary>
    ''' Created but not started, so elapsed time stays zero until Start is called.
    ''' </summary>
    Private TaskTimer As New System.Diagnostics.Stopwatch

End Class
