' Draws sampled waveforms, grids, cursors, markers and axis labels onto a Graphics surface, and
' builds test waveforms that it can save to and load from disk. Before plotting, a caller sets the
' drawing target with SetPlotGraph, the pixel rectangle with SetPlotRange and the value window
' with SetPlotScale. DispWave and DispWave2 do all three for a PictureBox. The PlotWave methods
' then map each sample through those two pairs, and reduce the data to min/max pairs when many
' samples fall on one pixel. Each wave plot also records StartAddress and EndAddress, which the
' marker and line helpers use to place sample addresses, so those helpers belong after a wave
' plot. GenerateWave builds one cycle with a shape helper, repeats it across the range with
' CopyArray and applies phase and offset through Plus_Phase_Offset; FileBinRead and FileBinWrite
' move such arrays to and from raw 4-byte floats.
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class DispWaveLib
    ''' <summary>
    ''' Horizontal margin in pixels that DispWave, DispWave2 and DispGridforArbEdit leave clear on
    ''' both sides; a 600-pixel-wide box gets a plot range from x 10 to 590.
    ''' </summary>
    Private Const MARGINX As Integer = 10

    ''' <summary>
    ''' Pixel rectangle of the plot on the drawing surface; every x and y mapping in the class
    ''' interpolates between its two corners.
    ''' </summary>
    Public PlotRange(1) As Point
    ''' <summary>
    ''' Index 0 holds the lower x and y and index 1 the upper; GetInDivP puts PlotScale(1).y at the
    ''' top row PlotRange(0).Y and PlotScale(0).y at the bottom row.
    ''' </summary>
    Public PlotScale(1) As PointD '(x)  x座標の　ｘの物理的最小と最大座標、　(y)ｙの物理的最小と最大値
    ''' <summary>
    ''' Only element 0 is written here, by DispWave and DispWave2, with the Graphics they create.
    ''' </summary>
    Public dwPicBox(1) As Graphics
    ''' <summary>
    ''' Address window of the latest PlotWave, PlotWaveXY or PlotWaveI call; PlotTP, PlotXMark,
    ''' PlotLine1 and PlotLineS place sample addresses between these bounds, so they line up with a
    ''' trace only after one of those calls.
    ''' </summary>
    Public StartAddress As Integer
    Public EndAddress As Integer
    Public StepAddress As Integer

    ''' <summary>
    ''' Drawing target for every Plot method, set through SetPlotGraph; DispWave, DispWave2 and
    ''' DispGridforArbEdit set it on the instance they are given.
    ''' </summary>
    Private dw As Graphics
    '********************************************
    '========================================================
    ' called by other class
    '========================================================
    '********************************************
    Public Sub SetPlotGraph(ByVal wg As Graphics)
        dw = wg
    End Sub


    '********************************************
    '========================================================
    ' Set PlotRange
    '   PlotRange: PlotRange of y(time) direction
    '          WavePic.width and height come from Captured WavePic
    'PlotRange(0) =Left Top point of Plot Range
    'PlotRange(1) =Right Bottom point of plot range
    '========================================================
    '********************************************
    Public Sub SetPlotRange(ByVal PRange() As Point)
        ' Keeps the caller's array itself, not a copy, so later changes to that array move the
        ' plot rectangle too.
        PlotRange = PRange
    End Sub

    '********************************************
    '========================================================
    ' call by other class
    '========================================================
    '********************************************
    Public Sub SetPlotScale(ByVal PScale() As PointD)

        ' Stored by reference like PlotRange; a zero x or y span makes the PlotWave methods draw
        ' nothing.
        PlotScale = PScale

    End Sub
    '========================================================
    ' Plot Wave Data
    '========================================================
    Public Sub PlotWave(ByVal PenColor As Pen, _
                        ByRef wave() As Single, _
                        ByVal stp As Integer, _
                        ByVal endp As Integer, _
                        ByVal byp As Integer)
        Dim ix As Long
        Dim ip As Long
        Dim sxp(2) As Integer
        Dim sph(2) As Integer
        Dim wdx As Double
        Dim sdx As Double
        Dim rwd As Double
        Dim wdy As Double
        Dim xstep As Integer
        Dim npix As Integer
        Dim sstp As Integer
        Dim sendp As Integer
        Dim ph(1) As Integer
        Dim dp(1) As Point


        ' Any run-time error while mapping or drawing jumps to L0, and the method leaves without
        ' raising it to the caller.
        On Error GoTo L0

        StartAddress = stp
        EndAddress = endp
        StepAddress = byp

        wdx = (PlotRange(1).X - PlotRange(0).X) ' wave disp rectangle x width
        sdx = PlotScale(1).x - PlotScale(0).x     'N sampling point
        ' Pixels per unit of scale x; for example, a 780-pixel range over a scale from 0 to 1000
        ' gives 0.78.
        rwd = wdx / sdx       ' rate winwidth /sample data width
        wdy = PlotScale(1).y - PlotScale(0).y

        ' A zero x span would divide the x mapping by zero, and a zero y span would do the same
        ' inside GetInDivP, so nothing is drawn.
        If sdx * wdy = 0 Then Exit Sub
        ' Samples per pixel, rounded: 100000 samples (stp 0, endp 99999) over 500 pixels give 200,
        ' which takes the min/max branch below.
        xstep = CInt((endp - stp + 1) / wdx)      'number of data averaged

        ' Below 100 samples per pixel, every byp-th sample becomes one vertex, and X uses the
        ' sample index itself as the scale x value.
        If xstep < 100 Then
            ' Room for endp + 1 points, enough for any stp of 0 or more and byp of 1 or more; the
            ' unused tail is cut off after the loop.
            ReDim dp(endp)
            ip = 0
            For ix = stp To endp Step byp
                dp(ip).X = CInt((ix - PlotScale(0).x) * rwd + PlotRange(0).X)
                dp(ip).Y = CInt(GetInDivP(wave(ix)))
                ip += 1
            Next ix
            ReDim Preserve dp(ip - 1)

            dw.DrawLines(PenColor, dp)

        Else
            ' Each pass reduces 2*xstep samples to their minimum and maximum, so the trace keeps
            ' its peaks while drawing about one vertex per pixel.
            npix = CInt(wdx)
            ip = 0
            ' Holds npix*2 + 1 points, while the loop fills two per pass for at most npix/2 + 1
            ' passes.
            ReDim dp(npix * 2)

            For ix = 0 To CLng(npix / 2)

                ' Each pass covers two pixels and scans 2*xstep samples starting at stp +
                ' ix*2*xstep.
                sstp = stp + ix * xstep * 2 'step each 2 pixcel
                ' Passes that would start at or beyond endp add no points.
                If sstp < endp Then
                    sendp = sstp + xstep * 2 - 1
                    ' The last chunk is clipped to endp.
                    If sendp > endp Then sendp = endp
                    ' ph receives the two extreme indices in ascending order, so the two vertices
                    ' keep time order and the polyline does not double back.
                    GetMinMax(wave, sstp, sendp, ph)
                    sxp(1) = CInt((ph(0) - PlotScale(0).x) * rwd + PlotRange(0).X)
                    ' Y is rounded half up through Floor(v + 0.5), unlike the CInt in the direct
                    ' branch, which rounds halves to the even integer.
                    sph(1) = Math.Floor(GetInDivP(wave(ph(0))) + 0.5)
                    sxp(2) = CInt((ph(1) - PlotScale(0).x) * rwd + PlotRange(0).X)
                    sph(2) = Math.Floor(GetInDivP(wave(ph(1))) + 0.5)

                    dp(ip) = New Point(sxp(1), sph(1))
                    dp(ip + 1) = New Point(sxp(2), sph(2))

                    ip += 2
                End If
            Next ix
            ReDim Preserve dp(ip - 1)

            dw.DrawLines(PenColor, dp)
        End If

        Exit Sub

L0:
        ' Error exit: the handler is cleared and the sub ends quietly.
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Same two branches as PlotWave, but X comes from the time array ts at each sample index, so
    ''' ts must cover stp to endp and use the units of PlotScale x. This method sets no error
    ''' handler, so a bad index raises to the caller.
    ''' </summary>
    Public Sub PlotWaveXY(ByVal PenColor As Pen, ByRef ts() As Single, ByRef wave() As Single, ByVal stp As Integer, ByVal endp As Integer, ByVal byp As Integer)
        Dim ix As Integer
        Dim ip As Integer
        Dim sxp(2) As Integer
        Dim sph(2) As Integer
        Dim wdx As Double
        Dim sdx As Double
        Dim rwd As Double
        Dim wdy As Double
        Dim xstep As Integer
        Dim npix As Integer
        Dim sstp As Integer
        Dim sendp As Integer
        Dim ph(1) As Integer
        Dim dp(1) As Point


        StartAddress = stp
        EndAddress = endp
        StepAddress = byp

        wdx = (PlotRange(1).X - PlotRange(0).X) ' wave disp rectangle x width
        sdx = PlotScale(1).x - PlotScale(0).x     'N sampling point
        rwd = wdx / sdx       ' rate winwidth /sample data width
        wdy = PlotScale(1).y - PlotScale(0).y

        If sdx * wdy = 0 Then Exit Sub
        xstep = CInt((endp - stp + 1) / wdx)      'number of data averaged
        Dim bp() As Point = {New Point(0, 0)}

        If xstep < 100 Then
            ReDim dp(endp)
            ip = 0
            For ix = stp To endp Step byp
                dp(ip).X = CInt((ts(ix) - PlotScale(0).x) * rwd + PlotRange(0).X)
                dp(ip).Y = CInt(GetInDivP(wave(ix)))
                ip += 1
            Next ix
            ReDim Preserve dp(ip - 1)

            dw.DrawLines(PenColor, dp)

        Else
            npix = CInt(wdx)
            ip = 0
            ReDim dp(npix * 2)
            ' xstep is doubled once here, so each pass below spans two pixels' worth of samples,
            ' matching ix*xstep*2 in PlotWave.
            xstep *= 2
            For ix = 0 To CInt(npix / 2)

                sstp = stp + ix * xstep 'step each 2 pixcel
                If sstp < endp Then
                    sendp = sstp + xstep - 1
                    If sendp > endp Then sendp = endp
                    GetMinMax(wave, sstp, sendp, ph)
                    ' Taking ts at the extreme's index places it at its actual time, even when
                    ' sample times are uneven.
                    sxp(1) = CInt((ts(ph(0)) - PlotScale(0).x) * rwd + PlotRange(0).X)
                    sph(1) = Math.Floor(GetInDivP(wave(ph(0))) + 0.5)
                    sxp(2) = CInt((ts(ph(1)) - PlotScale(0).x) * rwd + PlotRange(0).X)
                    sph(2) = Math.Floor(GetInDivP(wave(ph(1))) + 0.5)

                    dp(ip) = New Point(sxp(1), sph(1))
                    dp(ip + 1) = New Point(sxp(2), sph(2))

                    ip += 2
                End If
            Next ix
            ReDim Preserve dp(ip - 1)

            dw.DrawLines(PenColor, dp)


        End If

    End Sub

    ''' <summary>
    ''' Prepares wavepic for a time-domain trace of channel ch on the dwl instance, which need not
    ''' be Me: it creates a new Graphics, clears it to navy, draws a 10 by 8 grid and then sets the
    ''' scale. The grid needs only the plot range, so it is drawn before SetPlotScale, and any wave
    ''' plot has to come after this call. Drawing done through CreateGraphics is not kept by the
    ''' control and is gone at its next repaint.
    ''' </summary>
    Public Sub DispWave(ByVal pengrid As Pen, ByVal ch As Integer, ByVal wavepic As PictureBox, ByVal dwl As DispWaveLib, dso As DSOCtrl, ByRef stp As Integer, ByRef endp As Integer)
        Dim t1 As Single
        Dim t2 As Single
        Dim sdp(1) As Point
        Dim sdps(1) As PointD
        Dim dw As Graphics


        sdp(0) = New Point(MARGINX, 0)
        sdp(1) = New Point(wavepic.Width - MARGINX, wavepic.Height)
        dw = wavepic.CreateGraphics


        ' Time window in seconds, sample addresses times the sample interval: stp 0 and endp 999
        ' with DeltaX 1e-6 give 0 to 0.000999.
        t1 = stp * dso.DeltaX
        t2 = endp * dso.DeltaX
        dwl.dwPicBox(0) = dw
        dwl.SetPlotGraph(dw)
        dw.Clear(Color.Navy)
        dwl.SetPlotRange(sdp)
        ' 10 x divisions and 8 y divisions.
        dwl.PlotGrid(pengrid, 10, 8)
        sdps(0).x = t1
        ' The y window covers eight vertical divisions centred on minus the channel offset; vdiv
        ' 0.5 and voffset 0.2 give -2.2 to 1.8.
        sdps(0).y = -dso.vdiv(ch) * 4 - dso.voffset(ch)
        sdps(1).x = t2
        sdps(1).y = dso.vdiv(ch) * 4 - dso.voffset(ch)
        dwl.SetPlotScale(sdps)

    End Sub
    ''' <summary>
    ''' Same setup as DispWave with a chosen background and an optional xdiv by ydiv grid. It sets
    ''' no plot scale, so PlotScale keeps whatever was set last, and it does not store the Graphics
    ''' in dwPicBox.
    ''' </summary>
    Public Sub DispGridforArbEdit(ByVal pengrid As Pen, ByVal gridbackcolor As Color, ByVal wavepic As PictureBox, ByVal dwl As DispWaveLib, ByVal xdiv As Integer, ByVal ydiv As Integer, ByVal grid As Boolean)
        Dim sdp(1) As Point
        Dim dw As Graphics


        sdp(0) = New Point(MARGINX, 0)
        sdp(1) = New Point(wavepic.Width - MARGINX, wavepic.Height)
        dw = wavepic.CreateGraphics

        dwl.SetPlotGraph(dw)
        dw.Clear(gridbackcolor)
        dwl.SetPlotRange(sdp)
        If grid = True Then
            dwl.PlotGrid(pengrid, xdiv, ydiv)
        End If

    End Sub

    ''' <summary>
    ''' Like DispWave with an optional 16 by 10 grid, except that the scale is copied straight from
    ''' the xs and ys pairs of dso instead of being derived from addresses and volts per division.
    ''' </summary>
    Public Sub DispWave2(ByVal pengrid As Pen, ByVal ch As Integer, ByVal wavepic As PictureBox, ByVal dwl As DispWaveLib, dso As DSOCtrl, ByRef stp As Integer, ByRef endp As Integer, ByVal grid As Boolean)
        Dim sdp(1) As Point
        Dim sdps(1) As PointD
        Dim dw As Graphics


        sdp(0) = New Point(MARGINX, 0)
        sdp(1) = New Point(wavepic.Width - MARGINX, wavepic.Height)
        dw = wavepic.CreateGraphics


        dwl.dwPicBox(0) = dw
        dwl.SetPlotGraph(dw)
        dw.Clear(Color.Navy)
        dwl.SetPlotRange(sdp)
        If grid = True Then
            dwl.PlotGrid(pengrid, 16, 10)
        End If

        sdps(0).x = dso.xs(0)
        sdps(0).y = dso.ys(0)
        sdps(1).x = dso.xs(1)
        sdps(1).y = dso.ys(1)
        dwl.SetPlotScale(sdps)

    End Sub

    ''' <summary>
    ''' Plots Short samples; the raw counts go through GetInDivP, so PlotScale y must be in the same
    ''' counts. The direct branch rounds both axes with Floor(v + 0.5).
    ''' </summary>
    Public Sub PlotWaveI(ByVal PenColor As Pen, ByRef wave() As Short, ByVal stp As Integer, ByVal endp As Integer, ByVal byp As Integer)
        Dim ix As Integer
        Dim ip As Integer
        Dim ox(2) As Integer
        Dim ph(2) As Integer
        Dim wdx As Double
        Dim sdx As Double
        Dim rwd As Double
        Dim wdy As Double
        Dim xstep As Integer
        Dim npix As Integer
        Dim sstp As Integer
        Dim sendp As Integer
        Dim ixp(1) As Integer
        Dim dp(1) As Point

        StartAddress = stp
        EndAddress = endp
        StepAddress = byp

        wdx = (PlotRange(1).X - PlotRange(0).X) ' wave disp rectangle x width
        sdx = PlotScale(1).x - PlotScale(0).x     'N sampling point
        rwd = wdx / sdx       ' rate winwidth /sample data width
        wdy = PlotScale(1).y - PlotScale(0).y

        If sdx * wdy = 0 Then Exit Sub
        xstep = CInt((endp - stp + 1) / wdx)      'number of data averaged

        ' The threshold here is 10, lower than the 100 used by PlotWave.
        If xstep < 10 Then
            ReDim dp(endp)
            ip = 0
            For ix = stp To endp Step byp
                ox(0) = Math.Floor((ix - PlotScale(0).x) * rwd + PlotRange(0).X + 0.5)
                ph(0) = Math.Floor(GetInDivP(wave(ix)) + 0.5)
                dp(ip) = New Point(ox(0), ph(0))
                ip += 1
            Next ix
            ReDim Preserve dp(ip - 1)
            dw.DrawLines(PenColor, dp)

        Else
            npix = CInt(wdx)
            ReDim dp(npix * 2)
            ip = 0
            ' Doubled as in PlotWaveXY, so each pass covers two pixels.
            xstep *= 2

            For ix = 0 To CInt(npix / 2)

                sstp = stp + ix * xstep
                If sstp < endp Then
                    sendp = sstp + xstep - 1
                    If sendp > endp Then sendp = endp
                    ' GetMinMaxI writes the two extreme indices into ixp in ascending order.
                    GetMinMaxI(wave, sstp, sendp, ixp)
                    ' x is mapped through PlotScale and PlotRange, as in PlotWave.
                    ox(1) = CInt((ixp(0) - PlotScale(0).x) * rwd + PlotRange(0).X)
                    ph(1) = Math.Floor(GetInDivP(wave(ixp(0))) + 0.5)
                    ox(2) = CInt((ixp(1) - PlotScale(0).x) * rwd + PlotRange(0).X)
                    ph(2) = Math.Floor(GetInDivP(wave(ixp(1))) + 0.5)

                    dp(ip) = New Point(ox(1), ph(1))
                    dp(ip + 1) = New Point(ox(2), ph(2))

                    ip += 2
                End If
            Next ix
            ReDim Preserve dp(ip - 1)

            dw.DrawLines(PenColor, dp)

        End If

    End Sub

    ''' <summary>
    ''' Draws a vertical tick of height wy/20 at sample address x, running down from pixel row y,
    ''' with an arrowhead at the top for "↑" and at the bottom for any other dir. With a 780 by 400
    ''' range, ys is 20 and xs is CInt(7.8) = 8, so each barb runs 8 pixels sideways and 20/2.5 = 8
    ''' pixels along the stroke.
    ''' </summary>
    Public Sub PlotTP(ByVal PenColor As Pen, ByVal x As Integer, ByVal y As Integer, ByVal dir As String)
        Dim px As Integer
        Dim wx As Double = (PlotRange(1).X - PlotRange(0).X)
        Dim wy As Double = (PlotRange(1).Y - PlotRange(0).Y)
        Dim sx As Double
        Dim rwd As Double
        Dim ys As Integer
        Dim xs As Integer

        sx = EndAddress - StartAddress      'N sampling point
        rwd = wx / sx                     ' rate winwidth /sample data width
        ys = CInt(wy / 20)
        xs = CInt(wx / 100)

        ' Address to pixel with halves rounded up: address 500 in a window of 0..1000 over 780
        ' pixels starting at 10 gives Floor(390 + 10 + 0.5) = 400.
        px = Math.Floor((x - StartAddress) * rwd + PlotRange(0).X + 0.5)
        dw.DrawLine(PenColor, px, y, px, y + ys)

        If dir = "↑" Then
            dw.DrawLine(PenColor, px, y, px - xs, CInt(y + ys / 2.5))
            dw.DrawLine(PenColor, px, y, px + xs, CInt(y + ys / 2.5))
        Else
            dw.DrawLine(PenColor, px, y + ys, px - xs, CInt(y + ys - ys / 2.5))
            dw.DrawLine(PenColor, px, y + ys, px + xs, CInt(y + ys - ys / 2.5))

        End If


    End Sub

    ''' <summary>
    ''' Draws a horizontal arrow whose tip is at address x on row y. The shaft is wx/40 long; it
    ''' comes from the right and points left for "←", and comes from the left otherwise. The barbs
    ''' are half the shaft length and wy/80 high. For a 780 by 400 range, the shaft is CInt(19.5) =
    ''' 20 pixels and the barbs are 10 long and 5 high.
    ''' </summary>
    Public Sub PlotXMark(ByVal Pen1 As Pen, ByVal x As Integer, ByVal y As Integer, ByVal dir As String)
        Dim px As Integer
        Dim wx As Double = (PlotRange(1).X - PlotRange(0).X)
        Dim wy As Double = (PlotRange(1).Y - PlotRange(0).Y)
        Dim sx As Double
        Dim rwd As Double
        Dim ys As Integer
        Dim xs As Integer

        sx = EndAddress - StartAddress      'N sampling point
        rwd = wx / sx                     ' rate winwidth /sample data width
        ys = CInt(wy / 80)
        xs = CInt(wx / 40)

        px = Math.Floor((x - StartAddress) * rwd + PlotRange(0).X + 0.5)
        If dir = "←" Then
            dw.DrawLine(Pen1, px + xs, y, px, y)
            ' xs is halved after the shaft is drawn, so the barbs are half its length.
            xs = CInt(xs / 2)
            dw.DrawLine(Pen1, px, y, px + xs, y + ys)
            dw.DrawLine(Pen1, px, y, px + xs, y - ys)

        Else
            dw.DrawLine(Pen1, px - xs, y, px, y)
            xs = CInt(xs / 2)
            dw.DrawLine(Pen1, px, y, px - xs, y + ys)
            dw.DrawLine(Pen1, px, y, px - xs, y - ys)

        End If


    End Sub

    ''' <summary>
    ''' Maps a value to a pixel row by linear interpolation between the plot edges. c and p are the
    ''' value's distances to the top and bottom of the scale, and their sum is the y span. With a
    ''' scale of -4..4 and rows 0..400, y = 2 gives c = 2, p = 6 and (0*6 + 400*2)/8 = 100. Values
    ''' outside the scale map outside the rectangle.
    ''' </summary>
    Public Function GetInDivP(ByVal y As Double) As Double
        Dim c, p As Double

        On Error Resume Next
        'convert y value to in vertical division
        c = PlotScale(1).y - y
        p = y - PlotScale(0).y

        GetInDivP = (PlotRange(0).Y * p + PlotRange(1).Y * c) / (c + p)
    End Function


    ''' <summary>
    ''' Scans stp..endp inclusive for the extremes, and strict comparisons keep the earliest index
    ''' on ties. The two indices go into xp in ascending order, and a flat chunk gives stp twice. xp
    ''' is passed ByVal but is an array, so the caller sees the writes.
    ''' </summary>
    Public Sub GetMinMax(ByVal wave() As Single, _
                         ByVal stp As Integer, _
                         ByVal endp As Integer, _
                         ByVal xp() As Integer)
        Dim ixmax As Integer
        Dim ixmin As Integer
        Dim ix As Integer
        Dim vmax As Single
        Dim vmin As Single

        ixmax = stp
        vmax = wave(stp)
        ixmin = stp
        vmin = wave(stp)

        For ix = stp To endp
            If vmax < wave(ix) Then
                vmax = wave(ix)
                ixmax = ix
            End If
            If vmin > wave(ix) Then
                vmin = wave(ix)
                ixmin = ix
            End If
        Next ix
        If ixmin < ixmax Then
            xp(0) = ixmin
            xp(1) = ixmax
        Else
            xp(0) = ixmax
            xp(1) = ixmin
        End If
    End Sub

    ''' <summary>
    ''' Starting vmax and vmin at the Short limits gives the same result as starting from wave(stp):
    ''' the first sample either replaces them or already equals them with index stp.
    ''' </summary>
    Public Sub GetMinMaxI(ByVal wave() As Short, ByVal stp As Integer, ByVal endp As Integer, ByRef xp() As Integer)
        Dim ixmax As Integer
        Dim ixmin As Integer
        Dim ix As Integer
        Dim vmax As Integer
        Dim vmin As Integer

        ixmax = stp
        vmax = -32768
        ixmin = stp
        vmin = 32767

        For ix = stp To endp
            If vmax < wave(ix) Then
                vmax = wave(ix)
                ixmax = ix
            End If
            If vmin > wave(ix) Then
                vmin = wave(ix)
                ixmin = ix
            End If
        Next ix
        If ixmin < ixmax Then
            xp(0) = ixmin
            xp(1) = ixmax
        Else
            xp(0) = ixmax
            xp(1) = ixmin
        End If
    End Sub

    ''' <summary>
    ''' Draws the whole grid as one dotted polyline. The first loop walks the x divisions two at a
    ''' time: down one vertical, along the bottom to the next division, up it, and along the top.
    ''' One point at division 4 on the top edge then links to the second loop, which zigzags the
    ''' same way across the y divisions between the left and right edges. dp holds 101 points, and
    ''' even counts use 2*(divx + divy) + 9 of them: 45 for 10 by 8 and 61 for 16 by 10.
    ''' </summary>
    Public Sub PlotGrid(ByVal Peng As Pen, ByVal divx As Integer, ByVal divy As Integer)
        Dim p1 As Integer
        Dim i As Integer
        Dim ip As Integer
        Dim dp(100) As Point

        ' Changes the caller's pen, which stays dotted after the call.
        Peng.DashStyle = DashStyle.Dot

        ip = 0
        For i = 0 To divx Step 2
            ' Division i of divx sits at the weighted average of the left and right edges: with
            ' edges 10 and 790 and divx 10, i = 2 gives (8*10 + 2*790)/10 = 166.
            p1 = CInt((((divx - i) * PlotRange(0).X) + (i * PlotRange(1).X)) / divx)
            dp(ip).X = p1
            dp(ip).Y = PlotRange(0).Y
            ip += 1
            dp(ip).X = p1
            dp(ip).Y = PlotRange(1).Y
            ip += 1
            p1 = CInt((((divx - (i + 1)) * PlotRange(0).X) + ((i + 1) * PlotRange(1).X)) / divx)
            dp(ip).X = p1
            dp(ip).Y = PlotRange(1).Y
            ip += 1
            dp(ip).X = p1
            dp(ip).Y = PlotRange(0).Y
            ip += 1
        Next i
        i = 4
        p1 = CInt((((divx - i) * PlotRange(0).X) + (i * PlotRange(1).X)) / divx)
        dp(ip).X = p1
        dp(ip).Y = PlotRange(0).Y
        ip += 1
        For i = 0 To divy Step 2
            p1 = CInt((((divy - i) * PlotRange(0).Y) + (i * PlotRange(1).Y)) / divy)
            dp(ip).X = PlotRange(0).X
            dp(ip).Y = p1
            ip += 1
            p1 = CInt((((divy - (i + 1)) * PlotRange(0).Y) + ((i + 1) * PlotRange(1).Y)) / divy)
            dp(ip).X = PlotRange(0).X
            dp(ip).Y = p1
            ip += 1
            dp(ip).X = PlotRange(1).X
            dp(ip).Y = p1
            ip += 1
            p1 = CInt((((divy - (i + 2)) * PlotRange(0).Y) + ((i + 2) * PlotRange(1).Y)) / divy)
            dp(ip).X = PlotRange(1).X
            dp(ip).Y = p1
            ip += 1
        Next i

        ReDim Preserve dp(ip - 1)

        dw.DrawLines(Peng, dp)

    End Sub

    ''' <summary>
    ''' Draws vertical lines from row iy(0) to row iy(1) at the addresses in xp(0..2), stopping at
    ''' the first negative address, so xp needs three entries with unused slots set negative.
    ''' </summary>
    Public Sub PlotLineV2(ByVal Peng As Pen, ByVal style As Integer, ByVal xp() As Integer, ByVal iy() As Integer)
        Dim ix(1) As Integer
        Dim i As Integer

        For i = 0 To 2

            If xp(i) < 0 Then Exit Sub
            ix(0) = xp(i)
            ix(1) = xp(i)
            PlotLine1(Peng, style, ix, iy)
        Next i
    End Sub
    ''' <summary>
    ''' One vertical line at address xp between pixel rows iy(0) and iy(1), drawn through PlotLine1.
    ''' </summary>
    Public Sub PlotLineV(ByVal Peng As Pen, ByVal style As Integer, ByVal xp As Integer, ByVal iy() As Integer)
        Dim ix(1) As Integer

        ix(0) = xp
        ix(1) = xp

        PlotLine1(Peng, style, ix, iy)

    End Sub

    ''' <summary>
    ''' Full-height vertical line at xp in scale x units rather than addresses, so it follows
    ''' SetPlotScale and not the address window of the last wave plot. The pen takes style as its
    ''' DashStyle and keeps it after the call.
    ''' </summary>
    Public Sub PlotCursor(ByVal Peng As Pen, ByVal style As Integer, ByVal xp As Integer)
        Dim ix(1) As Integer
        Dim iy(1) As Integer
        Dim sdata As Single
        Dim xd1 As Single
        Dim xd2 As Single

        xd1 = CInt(PlotRange(1).X - PlotRange(0).X)
        xd2 = PlotScale(1).x - PlotScale(0).x
        sdata = xd1 / xd2
        ' With a scale of 0..1000 over 780 pixels from 10, xp 250 gives CInt(195 + 10 + 0.5) =
        ' CInt(205.5) = 206, since CInt rounds the half to the even integer.
        ix(0) = CInt((xp - PlotScale(0).x) * sdata + PlotRange(0).X + 0.5)
        ix(1) = ix(0)
        iy(0) = PlotRange(0).Y
        iy(1) = PlotRange(1).Y

        Peng.DashStyle = style
        dw.DrawLine(Peng, ix(0), iy(0), ix(1), iy(1))
    End Sub


    ''' <summary>
    ''' Draws from (ix(0), iy(0)) to (ix(1), iy(1)), where the x values are sample addresses mapped
    ''' through StartAddress..EndAddress and the y values are pixel rows used as given.
    ''' </summary>
    Public Sub PlotLine1(ByVal Peng As Pen, ByVal style As Integer, ByVal ix() As Integer, ByVal iy() As Integer)
        Dim xp(1) As Integer
        Dim rdwperadd As Double

        ' Without a valid address window from a wave plot (start at least 0 and below end), the
        ' scale below would divide by zero or run backwards, so the line is skipped.
        If StartAddress < 0 Or EndAddress < 1 Or StartAddress >= EndAddress Then
            Exit Sub
        End If
        Peng.DashStyle = style
        rdwperadd = GetDWperAddress1(PlotRange(0).X, PlotRange(1).X, StartAddress, EndAddress)
        xp(0) = CInt((ix(0) - StartAddress) * rdwperadd + PlotRange(0).X + 0.5)
        xp(1) = CInt((ix(1) - StartAddress) * rdwperadd + PlotRange(0).X + 0.5)
        dw.DrawLine(Peng, xp(0), iy(0), xp(1), iy(1))

    End Sub

    Private Function GetDWperAddress1(ByVal range1 As Integer, ByVal range2 As Integer, ByVal stp As Integer, ByVal endp As Integer) As Double

        ' Pixels per sample address: a range of 10..790 over addresses 0..1000 gives 0.78.
        GetDWperAddress1 = (range2 - range1) / (endp - stp)

    End Function

    ''' <summary>
    ''' Horizontal line at value yv between addresses xp(0) and xp(1); the value maps to a row
    ''' through GetInDivP, so both the address window and the plot scale must be set.
    ''' </summary>
    Public Sub PlotLineH(ByVal Peng As Pen, ByVal style As Integer, ByVal xp() As Integer, ByVal yv As Double)
        Dim dy(1) As Double

        dy(0) = yv
        dy(1) = yv

        Peng.DashStyle = style
        PlotLineS(Peng, xp, dy)
    End Sub
    ''' <summary>
    ''' Works like PlotLine1, except that the y values are values mapped through GetInDivP rather
    ''' than pixel rows.
    ''' </summary>
    Private Sub PlotLineS(ByVal Peng As Pen, ByVal ix() As Integer, ByVal y() As Double)
        Dim xp(1) As Integer
        Dim yp(1) As Integer
        Dim rdwperadd As Double

        If StartAddress < 0 Or EndAddress < 1 Or StartAddress >= EndAddress Then
            Exit Sub
        End If

        rdwperadd = GetDWperAddress1(PlotRange(0).X, PlotRange(1).X, StartAddress, EndAddress)
        xp(0) = CInt((ix(0) - StartAddress) * rdwperadd + PlotRange(0).X + 0.5)
        xp(1) = CInt((ix(1) - StartAddress) * rdwperadd + PlotRange(0).X + 0.5)
        yp(0) = CInt(GetInDivP(y(0)))
        yp(1) = CInt(GetInDivP(y(1)))
        dw.DrawLine(Peng, xp(0), yp(0), xp(1), yp(1))

    End Sub

    ''' <summary>
    ''' Solid vertical line at scale position x from value ys to value ye. Both axes use PlotScale,
    ''' so no address window is needed, and the pen is left solid afterwards.
    ''' </summary>
    Public Sub PlotVLine(ByVal Peng As Pen, ByVal x As Double, ByVal ys As Double, ByVal ye As Double)
        Dim py1 As Integer
        Dim ydata() As Integer
        Dim rX1 As Double
        Dim rX2 As Double
        Dim Sdata As Double

        ReDim ydata(1)

        rX1 = CInt(PlotRange(1).X - PlotRange(0).X)
        rX2 = PlotScale(1).x - PlotScale(0).x
        Sdata = rX1 / rX2
        Peng.DashStyle = DashStyle.Solid
        py1 = CInt(((x - PlotScale(0).x) * Sdata) + PlotRange(0).X)
        ydata(0) = CInt(GetInDivP(ys))
        ydata(1) = CInt(GetInDivP(ye))
        dw.DrawLine(Peng, py1, ydata(0), py1, ydata(1))

    End Sub
    '********************************************

    '========================================================
    ' called by other class
    '========================================================
    '********************************************
    Public Sub PlotAxisLabel(ByVal xytype As String, ByVal Axislabel() As Label, ByRef postype As String, ByVal gridpicbox As PictureBox, ByVal xorypos As Integer)
        Dim ix As Integer
        Dim iy As Integer
        Dim ip As Integer

        If xytype = "X" Then
            For ip = 0 To 2
                Axislabel(ip).Visible = True
                If ip = 0 Then
                    ix = gridpicbox.Left + PlotRange(0).X
                ElseIf ip = 1 Then
                    ix = CInt(gridpicbox.Left + (PlotRange(0).X + PlotRange(1).X) / 2)
                Else
                    ix = gridpicbox.Left + PlotRange(1).X
                End If
                ix = CInt(ix - Axislabel(ip).Width / 2)

                If postype = "B" Then
                    iy = xorypos
                Else
                    ' Label 0's height is used for all three labels.
                    iy = xorypos - Axislabel(0).Height
                End If
                Axislabel(ip).Top = iy
                Axislabel(ip).Left = ix

            Next ip

        Else
            For ip = 0 To 2
                Axislabel(ip).Visible = True
                If ip = 0 Then
                    iy = gridpicbox.Top + PlotRange(1).Y - Axislabel(0).Height
                ElseIf ip = 1 Then
                    ' Row of value 0, as GetInDivP(0) would give, raised by three quarters of the
                    ' label height; with a scale of -4..4 and rows 0..400, that row is 200.
                    iy = CInt(gridpicbox.Top + (PlotRange(0).Y * (-PlotScale(0).y) + PlotRange(1).Y * PlotScale(1).y) / (PlotScale(1).y - PlotScale(0).y) - Axislabel(1).Height * 0.75)
                Else
                    iy = gridpicbox.Top + PlotRange(0).Y
                End If
                If postype = "R" Then
                    ix = xorypos
                Else
                    ix = xorypos - Axislabel(ip).Width
                End If
                Axislabel(ip).Top = iy
                Axislabel(ip).Left = ix

            Next ip

        End If

    End Sub

    ''' <summary>
    ''' Fills the time labels (0, half and full record length, plus seconds per division in
    ''' xlabel(3), which PlotAxisLabel does not move) and the lower and upper voltage labels, then
    ''' places them below and to the left of wavepic. ylabel(1) is moved to the zero row, but its
    ''' text is left as it is; that row comes from PlotScale, so SetPlotScale must run first.
    ''' </summary>
    Public Sub PlotXYAxisLabel(ByVal ch As Integer, ByVal xlabel() As Label, ByVal ylabel() As Label, ByVal wavepic As PictureBox, dso As DSOCtrl)

        xlabel(0).Text = "0 s"
        ' Record length in seconds is WaveLength samples times DeltaX: 1000 samples at 1e-6 give
        ' 0.001 s.
        xlabel(2).Text = (dso.WaveLength * dso.DeltaX) & " s"
        xlabel(1).Text = (dso.WaveLength * dso.DeltaX / 2) & " s"
        xlabel(3).Text = dso.TimepDiv & " s/div"
        PlotAxisLabel("X", xlabel, "B", wavepic, wavepic.Top + wavepic.Height)

        ' Same bounds as the y scale that DispWave sets, so the labels match its trace.
        ylabel(0).Text = (-dso.vdiv(ch) * 4 - dso.voffset(ch)) & " V"
        ylabel(2).Text = (dso.vdiv(ch) * 4 - dso.voffset(ch)) & " V"
        PlotAxisLabel("Y", ylabel, "L", wavepic, wavepic.Left)

    End Sub

    ''' <summary>
    ''' Writes numeric tick values on two separate PictureBoxes: xdiv + 1 x values from PlotScale x,
    ''' rounded to whole numbers, and ydiv + 1 y values running down from the top of the scale,
    ''' rounded to three decimals. The Graphics, font and format created here are disposed at the
    ''' end.
    ''' </summary>
    Public Sub PlotXYAxisScale(ByVal Xaxispb As PictureBox, ByVal xdiv As Integer, ByVal Yaxispb As PictureBox, ByVal ydiv As Integer)
        Dim xg As Graphics
        Dim yg As Graphics
        Dim ip As Integer
        Dim xp As Double
        Dim yp As Double

        Dim sp As Font
        Dim sf As StringFormat
        Dim ss As SizeF

        Dim s As String
        Dim xr(1) As Double
        Dim yr(1) As Double

        xg = Xaxispb.CreateGraphics
        yg = Yaxispb.CreateGraphics

        sp = New Font("MS UI Gothic", 9.0)
        sf = New StringFormat

        xg.Clear(Color.White)

        xr(0) = PlotScale(0).x
        xr(1) = PlotScale(1).x
        yr(0) = PlotScale(0).y
        yr(1) = PlotScale(1).y

        For ip = 0 To xdiv
            ' Evenly spaced values: a scale of 0..1000 with xdiv 10 gives 0, 100, ..., 1000.
            xp = xr(0) + (xr(1) - xr(0)) * ip / xdiv
            s = Math.Round(xp, 0)
            ss = xg.MeasureString(s, sp, 1000, sf)
            ' The first value is left-aligned and the last is pulled in by 95 percent of its width
            ' so that neither is clipped; the others centre on their tick.
            If ip = 0 Then
                xp = 0
            ElseIf ip < xdiv Then
                xp = Xaxispb.Width * ip / xdiv - ss.Width / 2
            Else
                xp = Xaxispb.Width - ss.Width * 0.95
            End If
            xg.DrawString(s, sp, Brushes.Black, xp, 0)
        Next ip

        yg.Clear(Color.White)

        For ip = 0 To ydiv
            yp = yr(1) - (yr(1) - yr(0)) * ip / ydiv
            s = Math.Round(yp, 3)
            ss = yg.MeasureString(s, sp, 1000, sf)

            ' Y values are right-aligned to the box. The top one is nudged down by 30 percent of
            ' its height, the bottom one sits above the bottom edge, and the others centre on
            ' their tick.
            xp = Yaxispb.Width - ss.Width
            If ip = 0 Then
                yp = ss.Height * 0.3
            ElseIf ip = ydiv Then
                yp = Yaxispb.Height / ydiv * ip - ss.Height
            Else
                yp = Yaxispb.Height / ydiv * ip - ss.Height / 2
            End If
            yg.DrawString(s, sp, Brushes.Black, xp, yp)
        Next ip
        xg.Dispose()
        yg.Dispose()
        sp.Dispose()
        sf.Dispose()

    End Sub
    ''' <summary>
    ''' Fills wavef(range1..range2) with cycles periods of the named shape, matched without regard
    ''' to case. ample is the peak, offset is added to every sample and phase is in degrees. SINE,
    ''' NOISE and DC are computed sample by sample, while the other shapes build one cycle and copy
    ''' it forward. GAUSSIAN and unmatched names leave the array as it was.
    ''' </summary>
    Public Sub GenerateWave(ByVal WaveType As String, ByVal range1 As Integer, ByVal range2 As Integer, ByVal cycles As Integer, ByVal wavef() As Single, ByVal ample As Double, ByVal offset As Double, ByVal phase As Double, ByVal sym As Double, ByVal duty As Double, ByVal stf As Double, ByVal endf As Double)

        Dim lenofwave As Double
        Dim dwn As Double
        Dim pimu As Double = Math.PI * 2
        Dim phx As Double
        Dim wtype As String
        Dim ix As Integer
        Dim ny As Integer
        Dim wux As Double
        Dim wub As Double

        lenofwave = (range2 - range1 + 1)
        ' Samples per cycle, rounded: a range of 0..999 with 4 cycles gives 250.
        dwn = Math.Round(lenofwave / cycles)

        wtype = WaveType.ToUpper
        ' Phase in radians; 90 degrees gives pi/2.
        phx = pimu * phase / 360
        Select Case wtype

            Case "SINE"

                For ix = range1 To range2
                    ' Uses the rounded dwn, so with 1000 samples and 3 cycles (dwn 333) the range
                    ' holds slightly more than three periods.
                    wavef(ix) = (Math.Sin(pimu * (ix - range1) / dwn + phx) * ample + offset)
                Next ix
            Case "SQUARE"

                ' Periodic shapes build one cycle at range1 and copy it cycles-1 times behind
                ' itself, the last copy running to range2. Phase, per cycle, and offset are then
                ' applied across the whole range. Both are 0 in this first step, so they are not
                ' applied twice.
                Get_Pulse(wavef, ample, 0.0, 0.0, duty, range1, CInt(range1 + dwn - 1))

                ny = range1
                For ix = 0 To cycles - 2
                    ' Each copy reads the previous cycle, so the cycles chain. With 0..999 and 4
                    ' cycles, the copies land at 250, 500 and 750, the last one 999 - 500 - 250 +
                    ' 1 = 250 long. With 3 cycles (dwn 333), the last copy is 334 long, and the
                    ' forward order of CopyArray repeats the pattern into the extra sample.
                    CopyArray(wavef, ny, wavef, CInt(ny + dwn), CInt(If(ix = cycles - 2, range2 - ny - dwn + 1, Math.Min(dwn, range2 - ny - dwn + 1))))
                    ny = CInt(ny + dwn)
                Next ix

                ' Dividing by cycles turns the phase into a share of one cycle: phase 90 over 4
                ' cycles of 250 shifts by CInt(22.5 * 1000 / 360) = CInt(62.5) = 62 samples, about
                ' a quarter period.
                Plus_Phase_Offset(wavef, offset, phase / cycles, range1, range2)

            Case "RAMP"

                ' sym is the ramp symmetry in percent, handed to Get_Ramp.
                Get_Ramp(wavef, ample, 0.0, 0.0, sym, range1, CInt(range1 + dwn - 1))

                ny = range1
                For ix = 0 To cycles - 2
                    CopyArray(wavef, ny, wavef, CInt(ny + dwn), CInt(If(ix = cycles - 2, range2 - ny - dwn + 1, Math.Min(dwn, range2 - ny - dwn + 1))))
                    ny = CInt(ny + dwn)
                Next ix

                Plus_Phase_Offset(wavef, offset, phase / cycles, range1, range2)

            Case "NOISE"
                Dim rnd As New System.Random
                Dim r As Double

                For ix = range1 To range2
                    ' Uniform value from -1 up to 1, scaled by ample; each NOISE call creates a
                    ' new Random.
                    r = rnd.NextDouble * 2 - 1
                    wavef(ix) = r * ample + offset
                Next ix

            Case "SINC"
                ' Get_Sinc1 mirrors the right half of its span onto the left, giving one symmetric
                ' pulse per cycle.
                Get_Sinc1(wavef, ample, 0.0, 0.0, range1, CInt(range1 + dwn - 1))

                ny = range1
                For ix = 0 To cycles - 2
                    CopyArray(wavef, ny, wavef, CInt(ny + dwn), CInt(If(ix = cycles - 2, range2 - ny - dwn + 1, Math.Min(dwn, range2 - ny - dwn + 1))))
                    ny = CInt(ny + dwn)
                Next ix

                Plus_Phase_Offset(wavef, offset, phase / cycles, range1, range2)
            Case "DC"
                For ix = range1 To range2
                    wavef(ix) = offset
                Next ix
            Case "EXPRISE"
                ' Get_ExpRise and Get_ExpFall read their time constant from
                ' WaveSelDialog.ConvRate, so the text of that control changes the shape.
                Get_ExpRise(wavef, ample, 0.0, 0.0, range1, CInt(range1 + dwn - 1))

                ny = range1
                For ix = 0 To cycles - 2
                    CopyArray(wavef, ny, wavef, CInt(ny + dwn), CInt(If(ix = cycles - 2, range2 - ny - dwn + 1, Math.Min(dwn, range2 - ny - dwn + 1))))
                    ny = CInt(ny + dwn)
                Next ix

                Plus_Phase_Offset(wavef, offset, phase / cycles, range1, range2)
            Case "EXPFALL"
                Get_ExpFall(wavef, ample, 0.0, 0.0, range1, CInt(range1 + dwn - 1))

                ny = range1
                For ix = 0 To cycles - 2
                    CopyArray(wavef, ny, wavef, CInt(ny + dwn), CInt(If(ix = cycles - 2, range2 - ny - dwn + 1, Math.Min(dwn, range2 - ny - dwn + 1))))
                    ny = CInt(ny + dwn)
                Next ix

                Plus_Phase_Offset(wavef, offset, phase / cycles, range1, range2)
            Case "GAUSSIAN"

        End Select
    End Sub
    ''' <summary>
    ''' Fills stp..endp with a bell curve a*exp(-(t-b)^2/(2c^2)), where t runs from -0.5 at stp to
    ''' 0.5 at endp. b moves the peak in fractions of the span, and c sets the width in the same
    ''' units. With stp 0, endp 100 and b 0, the peak value a sits at index 50.
    ''' </summary>
    Public Sub Gaussian(ByVal wave() As Single, ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal stp As Integer, ByVal endp As Integer)
        Dim t As Double, P As Double
        ' auto correl for delta(w(x-bian))
        Dim ix As Long

        For ix = stp To endp
            t = (ix - stp - (endp - stp) / 2) / (endp - stp)

            P = a * Math.Exp(-((t - b) ^ 2 / (2 * c * c)))
            wave(ix) = P
        Next ix
    End Sub
    ''' <summary>
    ''' Builds a sin(x)/x pulse that peaks at mid; the right half is computed and then mirrored onto
    ''' the left. xp grows by 18*pi/mid per sample from 0 at ix = mid, so with stp 0 the right half
    ''' spans about nine periods of the sine: endp 249 gives mid 124 and xp near 2*pi*9.07 at endp.
    ''' </summary>
    Public Sub Get_Sinc1(ByVal wave() As Single, ByVal ample As Double, ByVal offset As Double, ByVal phase As Double, ByVal stp As Integer, ByVal endp As Integer)

        Dim ix As Integer
        Dim xp As Double
        Dim mid As Integer
        Dim sdata As Double
        Dim pimu As Double = 2 * Math.PI

        mid = Int((endp + stp) / 2)

        For ix = mid To endp
            xp = pimu * ((ix - mid) * 9 - mid) / mid + pimu
            ' At ix = mid the expression is 0, and this guard supplies the limit value 1 instead
            ' of computing 0/0.
            If xp = 0 Then
                sdata = 1
            Else
                sdata = Math.Sin(xp) / xp
            End If
            wave(ix) = sdata * ample + offset
        Next ix
        ' Copies wave(mid + ix) to wave(mid - ix); with stp 0 and endp 249, ix runs 0..124,
        ' filling 0..124 from 124..248.
        For ix = 0 To Math.Round((endp - stp + 1) / 2 - 1)
            wave(mid - ix) = wave(mid + ix)
        Next ix

    End Sub
    ''' <summary>
    ''' Decays from ample toward 0 over stp..endp. len makes the span equal to ConvRate time
    ''' constants, so at rate 5 the last sample is ample*e^-5, about 0.0067*ample. The
    ''' Plus_Phase_Offset call changes nothing when GenerateWave passes 0 for both offset and phase.
    ''' </summary>
    Public Sub Get_ExpFall(ByVal wave() As Single, ByVal ample As Double, ByVal offset As Double, ByVal phase As Double, ByVal stp As Integer, ByVal endp As Integer)

        Dim ix As Integer
        Dim len As Double
        Dim isize As Integer

        len = (endp - stp) / Val(WaveSelDialog.ConvRate.Text)

        For ix = stp To endp
            wave(ix) = Math.Exp(-(ix - stp) / len) * ample
        Next ix
        Plus_Phase_Offset(wave, offset, phase, stp, endp)
    End Sub

    ''' <summary>
    ''' Rotates stp..endp left by ip samples, wrapping indices past endp back to stp, and adds
    ''' offset. wavew is sized to endp + 1 so it keeps the same indices as wave, and the copy is
    ''' needed because the rotation reads samples that are already overwritten. With 0..999 and
    ''' phase 90, ip is 250, and sample 800 takes the old value at 1050 - 1000 = 50.
    ''' </summary>
    Public Sub Plus_Phase_Offset(ByVal wave() As Single, ByVal offset As Double, ByVal phase As Double, ByVal stp As Integer, ByVal endp As Integer)

        Dim ix As Integer
        Dim nx As Integer
        Dim ip As Integer
        Dim wavew() As Single

        ReDim wavew(endp)
        CopyArray(wave, stp, wavew, stp, endp - stp + 1)
        ip = CInt((phase * (endp - stp + 1)) / 360)

        For ix = stp To endp
            nx = ix + ip
            If nx > endp Then nx = nx - endp - 1 + stp
            wave(ix) = wavew(nx) + offset
        Next ix

    End Sub

    ''' <summary>
    ''' Mirror image of Get_ExpFall: rises from 0 toward ample with the same ConvRate time constant
    ''' and reaches ample*(1 - e^-rate) at endp.
    ''' </summary>
    Public Sub Get_ExpRise(ByVal wave() As Single, ByVal ample As Double, ByVal offset As Double, ByVal phase As Double, ByVal stp As Integer, ByVal endp As Integer)

        Dim ix As Integer
        Dim len As Double
        Dim isize As Integer

        len = (endp - stp) / Val(WaveSelDialog.ConvRate.Text)

        For ix = stp To endp
            wave(ix) = ample - Math.Exp(-(ix - stp) / len) * ample
        Next ix
        Plus_Phase_Offset(wave, offset, phase, stp, endp)

    End Sub

    ''' <summary>
    ''' offset and phase are not applied here. GenerateWave applies them afterwards through
    ''' Plus_Phase_Offset.
    ''' </summary>
    Public Sub Get_Pulse(ByVal wave() As Single, ByVal ample As Double, ByVal offset As Double, ByVal phase As Double, ByVal duty As Double, ByVal stp As Integer, ByVal endp As Integer)

        Dim ix As Integer
        Dim length As Integer
        Dim sdata As Double

        ' High samples per cycle, from duty in percent: 250 samples at duty 25 give CInt(62.5) =
        ' 62, so samples 0..61 are +ample and the rest are -ample.
        length = CInt(duty * (endp - stp + 1) / 100)

        For ix = stp To endp
            If ix - stp < length Then
                sdata = 1.0
            Else
                sdata = -1.0
            End If
            wave(ix) = sdata * ample
        Next ix

    End Sub
    ''' <summary>
    ''' Builds one cycle from three straight pieces: 0 up to ample, ample down to -ample, then
    ''' -ample back up to 0, with each rising piece rm1 samples long. Neighbouring pieces share an
    ''' end sample, which the later piece rewrites with the same value.
    ''' </summary>
    Public Sub Get_Ramp(ByVal wave() As Single, ByVal ample As Double, ByVal offset As Double, ByVal phase As Double, ByVal symmetry As Double, ByVal stp As Integer, ByVal endp As Integer)

        Dim rm1 As Double
        Dim ret As Integer
        Dim wapwave() As Single



        ReDim wapwave(endp)

        If stp < endp Then

            ' sym in percent sets rm1 to half the share of the cycle spent rising. For 250 samples
            ' at sym 50, Round(62.5) gives 62, because Math.Round rounds halves to even, so the
            ' pieces are 0..62, 62..187 and 187..249.
            rm1 = Math.Round((symmetry * (endp - stp + 1) / 200))
            ret = Get_Line(stp, 0.0, CInt(stp + rm1), ample, wave, stp)
            ' sym 0 makes rm1 zero, so the first piece has no length and sets only its end
            ' sample.
            If ret < 0 Then
                Exit Sub
            End If
            ret = Get_Line(CInt(stp + rm1), ample, CInt(endp - rm1), -ample, wave, CInt(stp + rm1))
            If ret < 0 Then
                Exit Sub
            End If
            ret = Get_Line(CInt(endp - rm1), -ample, endp, 0.0, wave, CInt(endp - rm1))
            If ret < 0 Then
                Exit Sub
            End If
            Plus_Phase_Offset(wave, offset, phase, stp, endp)
        End If

    End Sub

    '********************************************
    Public Sub CopyArray(ByVal src() As Single, ByVal S_stp As Integer, ByVal dest() As Single, ByVal d_stp As Integer, ByVal dl As Integer)


        Dim ip As Integer

        ' Copies dl elements in ascending order; a dl of 0 or less copies nothing. When src and
        ' dest are the same array and dest starts fewer than dl places after src, the loop
        ' re-reads values it just wrote and repeats the first stretch, as in the last cycle copy
        ' of GenerateWave.
        For ip = 0 To dl - 1
            dest(d_stp + ip) = src(S_stp + ip)
        Next ip

    End Sub

    ''' <summary>
    ''' Puts the two values of data in ascending order in place; the caller sees the change because
    ''' the array is shared, not copied.
    ''' </summary>
    Public Sub SwapInt(ByVal data() As Integer)
        Dim wd As Integer

        If data(0) > data(1) Then
            wd = data(0)
            data(0) = data(1)
            data(1) = wd
        End If
    End Sub
    ''' <summary>
    ''' Fills data(x1..x2) with the straight line through (x1, y1) and (x2, y2), using absolute
    ''' indices and Single arithmetic. (0, 0) to (62, 1) gives slope 1/62 and fills 63 samples. If
    ''' x2 is below x1, the loop does not run and nothing is written. Returns 0.
    ''' </summary>
    Public Function Get_Line(ByVal x1 As Integer, ByVal y1 As Single, ByVal x2 As Integer, ByVal y2 As Single, ByVal data() As Single, ByVal stp As Integer) As Integer
        Dim sdata As Single
        Dim offset As Single
        Dim ip As Integer

        Get_Line = 0

        If x1 <> x2 Then
            sdata = (y1 - y2) / (x1 - x2)
            offset = y1 - sdata * x1

            For ip = x1 To x2
                data(ip) = sdata * ip + offset
            Next ip
        Else
            ' A piece of no length sets its one sample to the end value.
            data(x2) = y2
        End If

    End Function

    ''' <summary>
    ''' Like GetMinMax, but returns values instead of indices: yp(0) gets the maximum and yp(1) the
    ''' minimum of wave(stp..endp).
    ''' </summary>
    Public Sub GetMinMax2(ByVal wave() As Single, _
                     ByVal stp As Integer, _
                     ByVal endp As Integer, _
                     ByVal yp() As Single)
        Dim ixmax As Integer
        Dim ixmin As Integer
        Dim ix As Integer
        Dim vmax As Single
        Dim vmin As Single

        ixmax = stp
        vmax = wave(stp)
        ixmin = stp
        vmin = wave(stp)

        For ix = stp To endp
            If vmax < wave(ix) Then
                vmax = wave(ix)
                ixmax = ix
            End If
            If vmin > wave(ix) Then
                vmin = wave(ix)
                ixmin = ix
            End If
        Next ix

        yp(0) = wave(ixmax)
        yp(1) = wave(ixmin)

    End Sub
    ''' <summary>
    ''' Reads bsize 4-byte Single values into wavef(0..bsize-1), in blocks of 10000 values and then
    ''' the remainder, decoding each value with BitConverter in machine byte order. wavef must have
    ''' room for bsize values, and the result is 0 unless the check at the end sets -1.
    ''' </summary>
    Public Function FileBinRead(ByVal fn As String, ByVal wavef() As Single, ByVal bsize As Integer) As Integer
        ' A missing or short file returns -1, and wavef keeps whatever was not overwritten.
        On Error Resume Next
        Dim fs As FileStream
        Dim ix As Integer
        Dim iy As Integer
        Dim isize As Integer
        Dim ibyte As Byte()
        Dim ic As Byte()
        Dim dx As Integer
        Dim ixx As Integer
        Dim iz As Integer
        Dim iax As Integer

        isize = 10000

        fs = New FileStream(fn, FileMode.Open, FileAccess.Read)

        ReDim ibyte(isize * 4)
        ReDim ic(4)

        ' Block split: bsize 25000 gives two full blocks of 40000 bytes and a remainder of 5000
        ' values.
        dx = bsize Mod isize
        ix = Math.Floor(bsize / isize)

        iz = 0

        If ix > 0 Then

            For iy = 0 To ix - 1
                fs.Read(ibyte, 0, isize * 4)
                ixx = 0
                For iax = 0 To isize - 1
                    wavef(iz) = BitConverter.ToSingle(ibyte, ixx)
                    iz += 1
                    ixx += 4
                Next iax
            Next iy

        End If

        fs.Read(ibyte, 0, dx * 4)
        ixx = 0
        For iax = 0 To dx - 1
            wavef(iz) = BitConverter.ToSingle(ibyte, ixx)
            iz += 1
            ixx += 4
        Next iax

        ' Success requires the stream to have moved past all bsize*4 bytes.
        If fs Is Nothing OrElse fs.Position < bsize * 4L Then FileBinRead = -1
        fs.Close()
    End Function
    ''' <summary>
    ''' Writes wavef(0..bsize-1) as raw 4-byte Singles in the same block layout that FileBinRead
    ''' reads, replacing any existing file; the function returns 0.
    ''' </summary>
    Public Function FileBinWrite(ByVal fn As String, ByVal wavef() As Single, ByVal bsize As Integer) As Integer
        Dim fs As FileStream
        Dim ix As Integer
        Dim iy As Integer
        Dim isize As Integer
        Dim ibyte As Byte()
        Dim ic As Byte()
        Dim dx As Integer
        Dim ixx As Integer
        Dim iz As Integer
        Dim iax As Integer
        Dim ija As Integer

        isize = 10000

        fs = New FileStream(fn, FileMode.Create, FileAccess.Write)

        ReDim ibyte(isize * 4)
        ReDim ic(4)

        dx = bsize Mod isize
        ix = Math.Floor(bsize / isize)

        iz = 0

        If ix > 0 Then

            For iy = 0 To ix - 1
                ixx = 0
                For iax = 0 To isize - 1
                    ' GetBytes gives the four bytes in machine order, the order in which
                    ' FileBinRead decodes them.
                    ic = BitConverter.GetBytes(wavef(iz))
                    For ija = 0 To 3
                        ibyte(ixx) = ic(ija)
                        ixx += 1
                    Next ija
                    iz += 1
                Next iax

                fs.Write(ibyte, 0, isize * 4)
            Next iy

        End If

        ixx = 0
        For iax = 0 To dx - 1
            ic = BitConverter.GetBytes(wavef(iz))
            For ija = 0 To 3
                ibyte(ixx) = ic(ija)
                ixx += 1
            Next ija
            iz += 1
        Next iax

        fs.Write(ibyte, 0, dx * 4)

        fs.Close()
    End Function

    Public Sub New()


    End Sub
    ''' <summary>
    ''' Close and dispose release nothing; the Graphics objects held in dw and dwPicBox are not
    ''' disposed through them.
    ''' </summary>
    Public Sub Close()


    End Sub

    Public Sub dispose()


    End Sub

End Class
