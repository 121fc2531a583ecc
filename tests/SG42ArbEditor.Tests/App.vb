<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its user does, through My.Application on a thread of its own in a fresh
''' folder, and runs each test step on that thread, answering the dialogs the step opens.
''' </summary>
Public Class App
    Implements IDisposable

    Public Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "sg42-tests")
    Public ReadOnly Dir As String
    Public Main As Arb_Editor_Main
    Private ReadOnly ui As Thread

    Public Sub New(Optional dir As String = Nothing)
        If dir Is Nothing Then
            dir = Path.Combine(Root, Guid.NewGuid().ToString("N"))
        End If
        Me.Dir = dir
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        ui = New Thread(Sub() Global.SG42_Arb_Editor.My.MyApplication.Main(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        WaitFor(Function()
                    Main = Application.OpenForms.OfType(Of Arb_Editor_Main)().FirstOrDefault()
                    ' Mono can run Load before the window's handle is made, and until the handle is made
                    ' Invoke runs a step on the calling thread, where the forms' default instances are others.
                    Return Main IsNot Nothing AndAlso Main.ToolStripStatusLabel1.Text.StartsWith("波形選択/") AndAlso Main.InvokeRequired
                End Function, "the main window did not open")
        Main.Invoke(Sub() Application.DoEvents())
    End Sub

    ''' <summary>
    ''' Runs step on the program's thread. Each dialog that the step opens gets the next answer, which
    ''' closes it; every answer must be used.
    ''' </summary>
    Public Sub Run(stepAction As Action, ParamArray answers() As Action(Of Form))
        Main.Invoke(Sub()
                        Dim pending As New Queue(Of Action(Of Form))(answers)
                        Dim seen As New List(Of Form)
                        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                        AddHandler timer.Tick, Sub()
                                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                       If f.Modal AndAlso Not seen.Contains(f) AndAlso pending.Count > 0 Then
                                                           seen.Add(f)
                                                           pending.Dequeue()(f)
                                                       End If
                                                   Next
                                               End Sub
                        timer.Start()
                        Try
                            stepAction()
                        Finally
                            timer.Dispose()
                        End Try
                        Assert.Equal(0, pending.Count)
                    End Sub)
    End Sub

    Public Shared Function Answer(result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>
    ''' Types the file name into the file dialog and presses its Open or Save button.
    ''' </summary>
    Public Shared Function ChooseFile(dialog As FileDialog, fileName As String) As Action(Of Form)
        Dim part = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialog)
        Return Sub(f)
                   CType(part("fileNameComboBox"), ComboBox).Text = fileName
                   f.BeginInvoke(New Action(AddressOf CType(part("openSaveButton"), Button).PerformClick))
               End Sub
    End Function

    ''' <summary>
    ''' Raises a control's event as Windows Forms does, through its protected On method.
    ''' </summary>
    Public Shared Sub Raise(control As Object, eventName As String, Optional e As EventArgs = Nothing)
        control.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(control, New Object() {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' The program's default form instances, on the program's thread.
    ''' </summary>
    Friend Shared Function Forms() As Global.SG42_Arb_Editor.My.MyProject.MyForms
        Return Global.SG42_Arb_Editor.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Moves the real pointer onto the picture box and presses, moves and releases the left button
    ''' as xdotool words (down x y / move x y / up / click x y), x and y in the box's pixels.
    ''' </summary>
    Public Sub Mouse(box As Control, ParamArray steps() As String)
        Dim args As New List(Of String)
        For Each s As String In steps
            Dim w() As String = s.Split(" "c)
            If w.Length = 3 Then
                Dim p As Point
                Main.Invoke(Sub() p = box.PointToScreen(New Point(CInt(w(1)), CInt(w(2)))))
                args.Add("mousemove --sync " & p.X & " " & p.Y)
                args.Add("sleep 0.3")
            End If
            If w(0) = "down" Then args.Add("mousedown 1")
            If w(0) = "up" Then args.Add("mouseup 1")
            If w(0) = "click" Then args.Add("click 1")
            args.Add("sleep 0.5")
        Next
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", String.Join(" ", args)) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Thread.Sleep(500)
        Main.Invoke(Sub() Application.DoEvents())
    End Sub

    ''' <summary>
    ''' Waits until a condition that another thread brings about holds.
    ''' </summary>
    Public Shared Sub WaitFor(condition As Func(Of Boolean), what As String)
        Dim limit As DateTime = DateTime.Now.AddSeconds(60)
        Do Until condition()
            Assert.True(DateTime.Now < limit, what)
            Thread.Sleep(50)
        Loop
    End Sub

    Public ReadOnly Property WaveFile As String
        Get
            Return Path.Combine(Dir, "wave.txt")
        End Get
    End Property

    ''' <summary>
    ''' Runs body with the instrument stand-in listening, its SG answering *OPT? with opt and
    ''' writing the waves it receives to WaveFile.
    ''' </summary>
    Public Sub WithInstruments(opt As String, body As Action)
        Dim standIn As New InstrumentStandIn.Instruments(opt, WaveFile)
        standIn.Start()
        Try
            body()
        Finally
            standIn.Stop()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Main.Invoke(Sub() Main.Close())
        ui.Join(30000)
    End Sub
End Class
