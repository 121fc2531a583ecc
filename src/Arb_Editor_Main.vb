Imports System.ComponentModel
Imports System.IO.Ports
Imports Ivi.Visa.Interop

Partial Public Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region " プロパティ "

    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region

    '// Ver 1.0.0  1/28/2015 first edition
    '// Ver 1.0.1  6/22/2015
    '// Ver 1.1.0  Add XAxis point amp freq Display added
    '// Ver 1.1.1  FFt supported
    '// Ver 1.4.0 2020/1/21 Added the function to change the location of the trigger point of waveform
    Public Const VERSION As String = "Ver1.4.0"

    Public Const XSCALEMIN As Integer = 0
    ''' <summary>
    ''' These three limits are 2,000,000, 8,000,000 and 16,000,000, while XSCALEMAX is only 8192.
    ''' Confirm which one a code path uses before changing any of them.
    ''' </summary>
    Public Const XSCALEMAX2M As Integer = 2000000
    Public Const XSCALEMAX8M As Integer = 8000000
    Public Const XSCALEMAX As Integer = 8192
    Public Const XSCALEMAX16M As Integer = 16000000

#Region " Dim and const Definition "

    Public Const DATAFOLDER = "C:\ProgramData"
    Public Const DATA_MAX = 15000000
    ''' <summary>
    ''' Natural log of 10, so dividing a natural log by it gives a base-10 log: Log(1000) / Clog10 =
    ''' 3.
    ''' </summary>
    Public Const Clog10 As Double = 2.302585093

#Region " IFロード用のパラメータ "
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so Ret2 is an Integer too, not an
    ''' Object.
    ''' </summary>
    Dim Ret, Ret2 As Integer
    Dim Id As Short 'ボードハンドル
    Public AnalysisError As Boolean
#End Region
    Public ProgLoadPath As String
    Public iftype As Integer
    ''' <summary>
    ''' Long is 64-bit in VB.NET, unlike the 32-bit Long of older Visual Basic.
    ''' </summary>
    Public DeviceNo As Long
    ''' <summary>
    ''' All four flags are Boolean and start as False, because one As clause covers the whole list.
    ''' </summary>
    Public DaqEnd, IFConnected, StopFlag, IFConfFlag As Boolean
    Public wave As DSOWaves
    Public Setup As String
    Public SetupLength As Integer

    Public DSO As DSOCtrl

    Public Wp As DispWaveLib
    Public sttime, endtime As Double
    Public DelayAddress As Integer

    Public ch As Integer

    Public WaveLength, Samplesec, ExtClockP As Integer
    Public tstype, xtype As String

    Public MaxMemorySize As Integer
    Public DispWaveSource As String

    '//Ver1.4.0 added
    Public YFullScale As Double

    Public DispPoints As Integer

#End Region  'Dim and const Definition of form

#Region " Scope Variables "
    Dim sg42 As IMessage

    Dim date1, time1 As String

    Dim dtNow As DateTime

    Dim MouseOpinitFlag As Boolean
    Dim MouseMovecount As Long
    Dim CursorNO As Integer
    Dim sgiftype As String
    Dim DispCursor1Flag As Boolean

    Dim PbClearCounter As Integer
    Private lastcpx As Integer
#End Region

    ''' <summary>
    ''' One wave selection's settings, as WaveSelDialog saves and restores them.
    ''' </summary>
    Public Structure FunctionSetup
        Public range1, range2 As Integer
        Public WaveType As String
        Public cycles As Integer
        Public ample, offset, phase, symmetryv, duty, startf, endf, timerate As Double
    End Structure

End Class
