Partial Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

    Private timestamp(DATA_MAX) As Single
    Private dwl As DispWaveLib = New DispWaveLib()
    Private dwl2 As DispWaveLib = New DispWaveLib()
    Public pengrid As Pen = New Pen(Color.White, 1.0F)
    Public pench() As Pen = {New Pen(Color.Yellow, 1.0F), New Pen(Color.Magenta, 1.0F), New Pen(Color.Cyan, 1.0F), New Pen(Color.Green, 1.0F)}
    Private penCursor() As Pen = {New Pen(Color.Fuchsia, 2.0F), New Pen(Color.FromArgb(128, 255, 128), 1.0F)}
    Private XpRange(1) As Integer
    Private YLabel(3) As System.Windows.Forms.Label
    Private XLabel(3) As System.Windows.Forms.Label
    Private ChName(3) As String
    Public Wavef(XSCALEMAX16M) As Single
    Public pscale(1) As PointD
    Private FuncSetup(2) As Arb_Editor_Main.FunctionSetup
    Private rm As Ivi.Visa.Interop.ResourceManager = New Ivi.Visa.Interop.ResourceManager()
    Private MouseDownp(1) As Long
    Private MouseUpp(1) As Long
    Private MouseCurP(1) As Long
    Private MouseDownpS(1) As Double
    Private MouseUppS(1) As Double
    Private MouseCurPS(1) As Double
    Private CurrentCursorP(1) As Integer
    Private CopyRange(1) As Integer
    Private PasteRange(1) As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not disposed Then
                disposed = True
            End If
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RS232C As System.IO.Ports.SerialPort
    Friend WithEvents WaveFrame As System.Windows.Forms.GroupBox
    Friend WithEvents DispWavePic As System.Windows.Forms.PictureBox
    Friend WithEvents DeviceIDF As System.Windows.Forms.GroupBox
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents AIChCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ChLabel As System.Windows.Forms.Label
    Friend WithEvents DSDaqStart As System.Windows.Forms.Button
    Friend WithEvents IPAddress As System.Windows.Forms.TextBox
    Friend WithEvents YAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents XAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents WaveInterpo As System.Windows.Forms.GroupBox
    Friend WithEvents Spline3InterpoRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MouseTraceRadio As System.Windows.Forms.RadioButton
    Friend WithEvents LinearInterpoRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DevSelCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OpenWaveSelForm As System.Windows.Forms.Button
    Friend WithEvents EditWave As System.Windows.Forms.GroupBox
    Friend WithEvents CursorDispCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CutPartWave As System.Windows.Forms.Button
    Friend WithEvents PastePartWave As System.Windows.Forms.Button
    Friend WithEvents CopyPartWave As System.Windows.Forms.Button
    Friend WithEvents UndoWave As System.Windows.Forms.Button
    Friend WithEvents DownLoadBox As System.Windows.Forms.GroupBox
    Friend WithEvents PointsLabel As System.Windows.Forms.Label
    Friend WithEvents DLAmple As System.Windows.Forms.TextBox
    Friend WithEvents AmpLabel As System.Windows.Forms.Label
    Friend WithEvents DLPoints As System.Windows.Forms.TextBox
    Friend WithEvents DLModeLabel As System.Windows.Forms.Label
    Friend WithEvents DLModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DLFreq As System.Windows.Forms.TextBox
    Friend WithEvents FreqLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DLChCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DLChSelLabel As System.Windows.Forms.Label
    Friend WithEvents SGSetupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SGGPIBAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SGIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SerialNo As System.Windows.Forms.TextBox
    Friend WithEvents IFTypebox As System.Windows.Forms.GroupBox
    Friend WithEvents GPIBRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TCPIpRadio As System.Windows.Forms.RadioButton
    Friend WithEvents USBRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DeviceSelBox As System.Windows.Forms.GroupBox

End Class
