' Draws a seismic-refraction layer model as a depth-versus-distance cross-section, both on screen
' and on a printed page. On each paint, DrawDepthAxis draws its axes and sets MaxDepth, and
' DrawGeoSection then reuses MaxDepth to scale the layers, so the paint handler must call them in
' that order. Axes go straight onto the form's surface around picGeoSec, while the section is
' painted into a bitmap that becomes picGeoSec's image. Printing runs through select, axes-size,
' page-setup and print dialogs, and then PrintGeosection redraws everything in inches. Portrait
' printouts can also carry a report table of the model's values.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.CalcEngine
Imports FarPoint.Excel
Imports System.Drawing.Drawing2D
''' <summary>
''' Reads the model from shared module-level values (Interfaces, FwdThick, RvsThick, FwdDepth,
''' RvsDepth, Vel, Dip, SprdLen, Units) and never changes them.
''' </summary>
Public Class frmGeoSec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Length of the depth axis from the ground surface down to MaxDepth. It is in pixels after
    ''' screen drawing and in inches after printing, so each routine sets it before use.
    ''' </summary>
    Private DepthAxisLen As Single
    ''' <summary>
    ''' Written only by PrintGeosection; DrawDistanceAxis declares its own local of the same name.
    ''' </summary>
    Private DistScale As Single
    ''' <summary>
    ''' Full-scale values for both axes, set from SprdLen and GetMaxDepth on every draw or print.
    ''' </summary>
    Private MaxDist, MaxDepth As Single
    ''' <summary>
    ''' Stops quietly whenever a dialog leaves ChkErr nonzero, and resets ChkErr to zero so the next
    ''' attempt starts clear. Page setup is skipped while PrntGrafRept is True, so any earlier page
    ''' settings stay in force.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim FrmNewAxes As frmAxesDim
        Dim FrmPrntSel As frmPrntSelect
        Dim DlgResult As DialogResult
        ' GraphType is shared state, set before the dialogs open so they can see which graph is
        ' being printed.
        Try : GraphType = "Geosection"
            FrmPrntSel = New frmPrntSelect
            FrmPrntSel.ShowDialog()
            If ChkErr <> 0 Then : ChkErr = 0 : Exit Sub : End If
            FrmNewAxes = New frmAxesDim
            FrmNewAxes.ShowDialog()
            If ChkErr <> 0 Then : ChkErr = 0 : Exit Sub : End If
            If PrntGrafRept = False Then
                ' Seeds the dialog with the current defaults, so the user's earlier margin and
                ' orientation choices come back up.
                PageSetupDialog.PageSettings = PrintDoc.DefaultPageSettings
                DlgResult = PageSetupDialog.ShowDialog
                If DlgResult = DialogResult.OK Then
                    PrintDoc.DefaultPageSettings = PageSetupDialog.PageSettings
                ElseIf DlgResult = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            ' Each print starts from new PrinterSettings, so the dialog opens on the system
            ' default printer rather than the last choice.
            PrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            DlgResult = PrintDialog.ShowDialog
            If DlgResult = DialogResult.OK Then
                PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
                ' Raises PrintDoc.PrintPage, which hands the page to PrintGeosection.
                PrintDoc.Print()
            ElseIf DlgResult = DialogResult.Cancel Then
                Exit Sub
            End If
        Catch Ex As Exception
            MessageBox.Show("Print operation failed!" & ControlChars.NewLine & Ex.Message, "Printing Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Draws a horizontal axis just below picGeoSec, with 11 ticks and labels running from 0 to
    ''' SprdLen. For example, with SprdLen = 115 the labels read 0.0, 11.5, 23.0 … 115.0, one every
    ''' tenth of the client width.
    ''' </summary>
    Private Sub DrawDistanceAxis()
        Dim SprdPen As New Pen(Color.Black, 1)
        Dim AxesTics As Short = 10
        Dim AxesTicLen As Short = 6
        Dim DistFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim TitleFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        ' Draws on the form itself, not in the picture box, so the axis sits outside the plotted
        ' bitmap.
        Dim Plt As Graphics = Me.CreateGraphics
        'Draw Distance Axis Line:
        Dim AxisStartX As Single = picGeoSec.Left + (picGeoSec.Width - picGeoSec.ClientSize.Width) / 2
        ' Half a tick length below the box's outer bottom edge, so the ticks clear the frame.
        Dim AxisStartY As Single = picGeoSec.Top + picGeoSec.Height + AxesTicLen / 2
        Plt.DrawLine(SprdPen, AxisStartX, AxisStartY, AxisStartX + picGeoSec.ClientSize.Width, AxisStartY)
        'Draw the axes' tics and labels:
        MaxDist = SprdLen
        Dim DistScale As Single = MaxDist / AxesTics
        Dim AxisTicX As Single
        Dim Scale As Single
        Dim AxisTicY As Single = AxisStartY
        Dim DistLabel As String
        Dim DistLblSize As SizeF
        Dim DistLblX, DistLblY As Integer
        Dim TickSpcX As Single = picGeoSec.ClientSize.Width / AxesTics
        Dim Ticks As Integer
        For Ticks = 0 To AxesTics
            AxisTicX = AxisStartX + Ticks * TickSpcX
            Plt.DrawLine(SprdPen, AxisTicX, AxisTicY, AxisTicX, AxisTicY + AxesTicLen)
            Scale = Ticks * DistScale
            ' The format "###0.0" always shows one decimal and no thousands separator, so 1150
            ' prints as "1150.0".
            DistLabel = Scale.ToString("###0.0")
            DistLblSize = Plt.MeasureString(DistLabel, DistFont)
            ' Centres each label on its tick, then sets it a quarter of its own height below the
            ' tick's end.
            DistLblX = CType(AxisTicX - DistLblSize.Width / 2, Integer)
            DistLblY = CType(AxisStartY + AxesTicLen + DistLblSize.Height * 0.25, Integer)
            Plt.DrawString(DistLabel, DistFont, New SolidBrush(Color.Black), DistLblX, DistLblY)
        Next Ticks
        'Print Distance Axis Label:
        Dim DistTitle As String
        ' Units = "E" picks feet; any other value falls back to metres.
        If Units = "E" Then : DistTitle = "Distance (ft)" : Else : DistTitle = "Distance (m)" : End If
        DistLblSize = Plt.MeasureString(DistTitle, TitleFont)
        DistLblX = CType(AxisStartX + (picGeoSec.ClientSize.Width - DistLblSize.Width) / 2, Integer)
        ' Two title heights below the axis line, which leaves room for the tick labels above it.
        DistLblY = CType(AxisStartY + 2 * DistLblSize.Height, Integer)
        Plt.DrawString(DistTitle, TitleFont, New SolidBrush(Color.Black), DistLblX, DistLblY)
        'Dispose the objects:
        SprdPen.Dispose() : Plt.Dispose() : DistFont.Dispose() : TitleFont.Dispose()
    End Sub
    ''' <summary>
    ''' Draws matching depth axes on both sides of picGeoSec, with 0 at the ground surface and
    ''' MaxDepth at the bottom. It also sets MaxDepth, which DrawGeoSection needs. Depth grows
    ''' downward because the tick Y values grow with the label index.
    ''' </summary>
    Private Sub DrawDepthAxis()
        Dim DepthTitle As String
        Dim AxisPen As New Pen(Color.Black, 1)
        Dim AxesTicLen, AxesTics As Short
        Dim TickSpcY As Single
        Dim Length, X, Y As Integer
        Dim DepthLabel As String
        Dim DepthFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim TitleFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim Plt As Graphics = Me.CreateGraphics
        Dim LabelSize As SizeF
        AxesTicLen = 6 : AxesTics = 10
        'Draw depth axis line:
        DepthAxisLen = picGeoSec.ClientSize.Height - picGeoSec.ClientSize.Height * 0.075F
        Dim DAxisX As Single = picGeoSec.Left - 0.5 * AxesTicLen
        ' The bottom of the client area in form coordinates: the outer bottom minus half the
        ' border thickness.
        Dim DAxisY As Single = picGeoSec.Top + picGeoSec.Height - (picGeoSec.Height - picGeoSec.ClientSize.Height) / 2
        Plt.DrawLine(AxisPen, DAxisX, DAxisY, DAxisX, DAxisY - DepthAxisLen)
        ' From here on, DAxisY holds the top of the axis, where depth is 0, and ticks are laid
        ' downward from it.
        DAxisY = DAxisY - DepthAxisLen
        'Draw the depth axis' tics and labels:
        Dim DepAxisTicX As Single = DAxisX
        MaxDepth = GetMaxDepth()
        ' For example, MaxDepth = 80 gives labels 0.0, 8.0 … 80.0, each 37 pixels apart on a
        ' 370-pixel axis.
        Dim DepScale As Single = MaxDepth / AxesTics
        TickSpcY = DepthAxisLen / AxesTics
        Dim TickX, TickY As Single
        Dim Labels As Short
        For Labels = 0 To AxesTics
            DepthLabel = Format(Labels * DepScale, "###0.0") : LabelSize = Plt.MeasureString(DepthLabel, DepthFont)
            TickY = DAxisY + (Labels * TickSpcY)
            Plt.DrawLine(AxisPen, DepAxisTicX, TickY, DepAxisTicX - AxesTicLen, TickY)
            ' The label is right-aligned so that it ends 1.5 tick lengths left of the axis, and it
            ' is vertically centred on the tick.
            TickX = CType(DepAxisTicX - 1.5 * AxesTicLen - LabelSize.Width, Integer)
            TickY = CType(TickY - LabelSize.Height / 2, Integer)
            Plt.DrawString(DepthLabel, DepthFont, New SolidBrush(Color.Black), TickX, TickY)
        Next Labels
        ' Y-axis labels:
        DAxisX = picGeoSec.Left + picGeoSec.Width + 0.5 * AxesTicLen
        Plt.DrawLine(AxisPen, DAxisX, DAxisY, DAxisX, (DAxisY + DepthAxisLen))
        Dim DepAxisTicX1 As Single = DAxisX
        For Labels = 0 To AxesTics
            DepthLabel = Format(Labels * DepScale, "###0.0") : LabelSize = Plt.MeasureString(DepthLabel, DepthFont)
            TickY = DAxisY + (Labels * TickSpcY)
            Plt.DrawLine(AxisPen, DepAxisTicX1, TickY, DepAxisTicX1 + AxesTicLen, TickY)
            TickX = CType(DepAxisTicX1 + 1.5 * AxesTicLen, Integer)
            TickY = CType(TickY - LabelSize.Height / 2, Integer)
            Plt.DrawString(DepthLabel, DepthFont, New SolidBrush(Color.Black), TickX, TickY)
        Next Labels
        'Print depth axis label:
        If Units = "E" Then : DepthTitle = "Depth (ft)" : Else : DepthTitle = "Depth (m)" : End If
        ' Length holds the width of the last tick label drawn, which is the widest, MaxDepth's
        ' label. It is used to set the rotated title clear of the tick labels.
        Length = LabelSize.Width : DAxisX = picGeoSec.Left - 0.5 * AxesTicLen : X = DAxisX - Length * 2
        'Draw left-hand Text:
        LabelSize = Plt.MeasureString(DepthTitle, TitleFont)
        ' After a 270° rotation the text reads bottom to top from the origin, so starting half its
        ' width below the box's middle centres it vertically.
        Y = picGeoSec.Top + (picGeoSec.Height + LabelSize.Width) / 2
        Plt.TranslateTransform(X, Y)
        Plt.RotateTransform(270)
        Plt.DrawString(DepthTitle, TitleFont, New SolidBrush(Color.Black), 0, 0)
        'Draw right-hand Text:
        X = picGeoSec.Left + picGeoSec.Width + 2.5 * Length
        ' With a 90° rotation the text runs top to bottom, so it starts half its width above the
        ' middle.
        Y = picGeoSec.Top + (picGeoSec.Height - LabelSize.Width) / 2
        ' Clears the left-title rotation first; otherwise the second translate and rotate would
        ' compound with it.
        Plt.ResetTransform()
        Plt.TranslateTransform(X, Y)
        Plt.RotateTransform(90)
        Plt.DrawString(DepthTitle, TitleFont, New SolidBrush(Color.Black), 0, 0)
        'Dispose the objects:
        Plt.ResetTransform()
        Plt.Dispose()
        DepthFont.Dispose()
        TitleFont.Dispose()
        AxisPen.Dispose()
    End Sub
    ''' <summary>
    ''' Rounds the depth at index Interfaces of FwdDepth and RvsDepth (the larger of the two) up to
    ''' a round axis maximum. The step grows with the depth's range: 20 up to 100, then 50, 100, 250
    ''' and 500. The result is always strictly above a non-negative depth: 73 becomes 80, 100
    ''' becomes 120, 150 becomes 200 and 1200 becomes 1500. A depth of 0 gives 20, and a negative
    ''' depth gives 0.
    ''' </summary>
    Private Function GetMaxDepth() As Single
        Dim TempDepth, Depth1 As Single
        Dim Layer As Integer = Interfaces
        If FwdDepth(Layer) > RvsDepth(Layer) Then : Depth1 = FwdDepth(Layer) : Else : Depth1 = RvsDepth(Layer) : End If
        If Depth1 <= 100 Then
            TempDepth = 0
            Do While TempDepth <= Depth1
                TempDepth = TempDepth + 20
            Loop
        ElseIf Depth1 > 100 And Depth1 <= 200 Then
            TempDepth = 100
            Do While TempDepth <= Depth1
                TempDepth = TempDepth + 50
            Loop
        ElseIf Depth1 > 200 And Depth1 <= 500 Then
            TempDepth = 200
            Do While TempDepth <= Depth1
                TempDepth = TempDepth + 100
            Loop
        ElseIf Depth1 > 500 And Depth1 <= 1000 Then
            TempDepth = 500
            Do While TempDepth <= Depth1
                TempDepth = TempDepth + 250
            Loop
        ElseIf Depth1 > 1000 Then
            TempDepth = 1000
            Do While TempDepth <= Depth1
                TempDepth = TempDepth + 500
            Loop
        End If
        GetMaxDepth = TempDepth
    End Function
    ''' <summary>
    ''' Fills one band per layer (Interfaces + 1 of them) into a fresh bitmap for picGeoSec. Each
    ''' interface is a straight line from its forward depth at the left edge to its reverse depth at
    ''' the right edge. It depends on MaxDepth, which DrawDepthAxis has just set.
    ''' </summary>
    Private Sub DrawGeoSection()
        Dim Corners(4) As PointF
        Dim FillCode As Long
        Dim FillPeriod As Long
        Dim Fonte As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim LegendX As Integer
        Dim LegendY As Integer
        Dim Legend As String
        Dim yL As Integer
        ' Replaces picGeoSec's image, so each paint starts from a blank bitmap.
        Dim Plt As Graphics = GetGraphicsObject(picGeoSec)
        DepthAxisLen = picGeoSec.ClientSize.Height - picGeoSec.ClientSize.Height * 0.075F
        Dim Size As SizeF
        Dim X1, X2 As Single
        Dim Y1, SlopeY1, SlopeY2 As Single
        Dim Layer As Integer
        Dim Layers As Integer
        Dim yR As Integer
        Dim Side1, Side2 As Single
        ' Draw surface line:
        Y1 = picGeoSec.ClientSize.Height - DepthAxisLen
        X1 = 0 : X2 = picGeoSec.ClientSize.Width : SlopeY1 = Y1 : SlopeY2 = SlopeY1
        Plt.DrawLine(New Pen(Color.Black, 2), X1, SlopeY1, X2, SlopeY2)
        Layers = Interfaces + 1 : yL = CInt(Y1) : yR = CInt(Y1)
        ' Shades run from pure blue downward, 40 per layer for up to five layers and 20 beyond
        ' that. For example, with four layers the blue values are 255, 215, 175 and 135.
        FillCode = 255 : If Layers <= 5 Then : FillPeriod = 40 : ElseIf Layers > 5 Then : FillPeriod = 20 : End If
        For Layer = 1 To (Layers)
            If Layer = 1 Then
                ' Thicknesses add up as pixel offsets scaled by DepthAxisLen / MaxDepth. For
                ' example, with a thickness of 10, a MaxDepth of 80 and a 370-pixel axis, the
                ' interface lands 46.25 pixels below the surface.
                SlopeY1 = Y1 + DepthAxisLen * (FwdThick(Layer) / MaxDepth)
                SlopeY2 = Y1 + DepthAxisLen * (RvsThick(Layer) / MaxDepth)
                Corners(0).X = X1 : Corners(0).Y = Y1
                Corners(1).X = X2 : Corners(1).Y = Y1
                ' The bottom corners go 3 pixels past the interface. The next band, drawn
                ' afterwards from the rounded yL/yR, paints over that strip, so no unpainted seam
                ' is left where rounding would otherwise open one.
                Corners(2).X = X2 : Corners(2).Y = SlopeY2 + 3
                Corners(3).X = X1 : Corners(3).Y = SlopeY1 + 3
                Plt.FillPolygon(New SolidBrush(Color.FromArgb(0, 0, CInt(FillCode))), Corners)
                'Print Velocity Label:
                Legend = Vel(Layer).ToString("##,##0") & Vlbl
                Size = Plt.MeasureString(Legend, Fonte)
                LegendX = CType((picGeoSec.ClientSize.Width - Size.Width) / 2, Integer)
                Side1 = Y1 : Side2 = (SlopeY1 + SlopeY2) / 2
                ' The label is centred halfway between the surface and the average depth of the
                ' layer's lower interface.
                LegendY = CType(Side1 + (Side2 - Side1) / 2, Integer)
                LegendY = CType(LegendY - Size.Height / 2, Integer)
                Plt.DrawString(Legend, Fonte, New SolidBrush(Color.White), LegendX, LegendY)
                ' Moving to the next blue value after each band gives neighbouring layers distinct
                ' shades.
                FillCode = FillCode - FillPeriod
                ' Carries the left (forward) interface y in yL and the right (reverse) interface y
                ' in yR into the next layer, rounded to whole pixels.
                yL = CType(SlopeY1, Integer) : yR = CType(SlopeY2, Integer)
            ElseIf Layer > 1 And Layer < Layers Then
                ' Each middle layer hangs below the previous interface, so its lower edge is the
                ' running sum of thicknesses on each side.
                SlopeY1 = yL + DepthAxisLen * (FwdThick(Layer) / MaxDepth)
                SlopeY2 = yR + DepthAxisLen * (RvsThick(Layer) / MaxDepth)
                Corners(0).X = X1 : Corners(0).Y = yL
                Corners(1).X = X2 : Corners(1).Y = yR
                Corners(2).X = X2 : Corners(2).Y = SlopeY2 + 3
                Corners(3).X = X1 : Corners(3).Y = SlopeY1 + 3
                Plt.FillPolygon(New SolidBrush(Color.FromArgb(0, 0, CInt(FillCode))), Corners)
                'Print Velocity Label:
                Legend = Vel(Layer).ToString("##,##0") & Vlbl
                Size = Plt.MeasureString(Legend, Fonte)
                LegendX = CType((picGeoSec.ClientSize.Width - Size.Width) / 2, Integer)
                ' The label's vertical centre is the midpoint of the band's average top and
                ' average bottom.
                Side1 = (yL + yR) / 2 : Side2 = (SlopeY1 + SlopeY2) / 2
                LegendY = CType(Side1 + (Side2 - Side1) / 2, Integer)
                LegendY = CType(LegendY - Size.Height / 2, Integer)
                Plt.DrawString(Legend, Fonte, New SolidBrush(Color.White), LegendX, LegendY)
                FillCode = FillCode - FillPeriod
                yL = CType(SlopeY1, Integer) : yR = CType(SlopeY2, Integer)
            ElseIf Layer = Layers Then
                Corners(0).X = X1 : Corners(0).Y = yL
                Corners(1).X = X2 : Corners(1).Y = yR
                Corners(2).X = X2 : Corners(2).Y = picGeoSec.ClientSize.Height
                Corners(3).X = X1 : Corners(3).Y = picGeoSec.ClientSize.Height
                Plt.FillPolygon(New SolidBrush(Color.FromArgb(0, 0, CInt(FillCode))), Corners)
                'Print Velocity Label:
                Legend = Vel(Layer).ToString("##,##0") & Vlbl
                Size = Plt.MeasureString(Legend, Fonte)
                LegendX = CType((picGeoSec.ClientSize.Width - Size.Width) / 2, Integer)
                Side1 = (yL + yR) / 2 : Side2 = Y1 + DepthAxisLen
                LegendY = CType(Side1 + (Side2 - Side1) / 2, Integer)
                LegendY = CType(LegendY - Size.Height / 2, Integer)
                Plt.DrawString(Legend, Fonte, New SolidBrush(Color.White), LegendX, LegendY)
            End If
        Next Layer
        'Dispose the objects:
        Plt.Dispose() : Fonte.Dispose()
    End Sub
    ''' <summary>
    ''' The order matters: DrawDepthAxis sets MaxDepth, and DrawGeoSection then divides by it.
    ''' </summary>
    Private Sub frmGeoSec_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            DrawDepthAxis()
            DrawDistanceAxis()
            DrawGeoSection()
        Catch Ex As Exception
            MessageBox.Show("Plot operation failed!  Form incomplete." & ControlChars.NewLine & Ex.Message, _
                            "Plotting Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the whole page in inches: a title, a framed plot with depth ticks on both sides,
    ''' distance ticks, and hatched layer bands. In portrait mode with PrntGrafRept set, a boxed
    ''' report of the model values follows below the plot.
    ''' </summary>
    Private Sub PrintGeosection(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The width is in inches once PageUnit is Inch, so 0.0075 gives a hairline.
        Dim Pen As New Pen(Color.Black, 0.0075F)
        Dim TitleFont As New Font("Arial", 14, FontStyle.Bold)
        Dim AxisFont As New Font("Arial", 12, FontStyle.Bold)
        Dim LabelFont As New Font("Arial", 8, FontStyle.Bold)
        Dim LegendFont As New Font("Arial", 10, FontStyle.Regular)
        Dim LeftMargin, RightMargin, TopMargin, BottomMargin As Single
        Dim mLeft, mRight, mTop, mBottom As Single
        Dim Ticks As Single = 0.05  ' tic length in inches
        Dim PageWidth, PageHeight As Single
        Dim Text, Str As String
        Dim Depth As Integer
        Dim TicValue As Single
        Dim TicSpacingX, TicSpacingY, DepthScale As Single
        Dim Labels As Integer     ' number of tic labels for each axis
        Dim TextY, TextX As Single
        Dim Length As Single
        Dim GraphicHeight, GraphicWidth As Single
        Dim Xaxis As Integer
        Dim PltLeft, PltTop As Single     'plot left & top coordinates
        Dim ZeroY, Y1, Y2 As Single
        Dim LegSize As SizeF                        'Legend size information
        Dim SlopeY1, SlopeY2 As Single
        Dim Side1, Side2 As Single
        Dim Layer As Integer
        Dim Layers As Integer
        Dim Lbl, Lbl1, Lbl2, Lbl3, Lbl4, Lbl5 As String
        Dim PtX1, PtY As Single
        Dim NewY As Single
        Dim LineHeight As Single
        e.Graphics.PageUnit = GraphicsUnit.Inch
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        'Obtain the page margin coordinates:
        LeftMargin = PrintDoc.DefaultPageSettings.Margins.Left / 100
        RightMargin = PrintDoc.DefaultPageSettings.Margins.Right / 100
        TopMargin = PrintDoc.DefaultPageSettings.Margins.Top / 100
        BottomMargin = PrintDoc.DefaultPageSettings.Margins.Bottom / 100
        'If orientation is portrait:
        If PrintDoc.DefaultPageSettings.Landscape = False Then
            PageWidth = PrintDoc.DefaultPageSettings.PaperSize.Width / 100 - LeftMargin - RightMargin
            PageHeight = PrintDoc.DefaultPageSettings.PaperSize.Height / 100 - TopMargin - BottomMargin
            GraphicWidth = 5.5
            GraphicHeight = 3.5
        ElseIf PrintDoc.DefaultPageSettings.Landscape = True Then
            'If orientation is landscape:
            PageWidth = PrintDoc.DefaultPageSettings.PaperSize.Height / 100 - LeftMargin - RightMargin
            PageHeight = PrintDoc.DefaultPageSettings.PaperSize.Width / 100 - TopMargin - BottomMargin
            GraphicWidth = XaxisIN
            GraphicHeight = YaxisIN
            ' Clearing PrntGrafRept also stops the report block below and brings back the
            ' page-setup dialog on the next print.
            PrntGrafRept = False
        End If
        'Print Title:
        Text = "Model Geosection" : LegSize = e.Graphics.MeasureString(Text, TitleFont)
        TextX = LeftMargin + (PageWidth - LegSize.Width) / 2
        TextY = TopMargin
        e.Graphics.DrawString(Text, TitleFont, Brushes.Black, TextX, TextY)
        'Print the axes:
        PltTop = TopMargin + 0.35
        PltLeft = LeftMargin + (PageWidth - GraphicWidth) / 2
        e.Graphics.DrawLine(Pen, PltLeft, PltTop, PltLeft, PltTop + GraphicHeight)
        e.Graphics.DrawLine(Pen, PltLeft, PltTop + GraphicHeight, PltLeft + GraphicWidth, PltTop + GraphicHeight)
        e.Graphics.DrawLine(Pen, PltLeft + GraphicWidth, PltTop + GraphicHeight, PltLeft + GraphicWidth, PltTop)
        'Draw depth axis line:
        DepthAxisLen = GraphicHeight - 0.25
        ZeroY = PltTop + GraphicHeight - DepthAxisLen
        'Draw the depth axis' tics and labels:
        Labels = 10
        MaxDepth = GetMaxDepth()
        DepthScale = MaxDepth / Labels : TicSpacingY = DepthAxisLen / Labels
        For Depth = 0 To Labels
            ' One pass draws the same tick and label on both the left and the right frame edges.
            TicValue = Depth * DepthScale : Text = TicValue.ToString("###0.0") : LegSize = e.Graphics.MeasureString(Text, LabelFont)
            PtX1 = PltLeft
            PtY = ZeroY + Depth * TicSpacingY
            e.Graphics.DrawLine(Pen, PtX1, PtY, PtX1 - Ticks, PtY)
            TextX = PtX1 - 1.5 * Ticks - LegSize.Width : TextY = PtY - LegSize.Height / 2
            e.Graphics.DrawString(Text, LabelFont, New SolidBrush(Color.Black), TextX, TextY)
            PtX1 = PltLeft + GraphicWidth
            e.Graphics.DrawLine(Pen, PtX1, PtY, PtX1 + Ticks, PtY)
            TextX = PtX1 + 1.5 * Ticks : TextY = PtY - LegSize.Height / 2
            e.Graphics.DrawString(Text, LabelFont, New SolidBrush(Color.Black), TextX, TextY)
        Next Depth
        'Print the depth axis title:
        If Units = "E" Then : Text = "Depth (ft)" : Else : Text = "Depth (m)" : End If
        ' Length is the width of the last (MaxDepth) tick label, which keeps the rotated titles
        ' clear of the labels on both sides.
        Length = LegSize.Width : TextX = PltLeft - Length * 2 : LegSize = e.Graphics.MeasureString(Text, AxisFont)
        ' Same centring as on screen: under a 270° rotation, starting half the title's width below
        ' the middle centres the text.
        TextY = ZeroY + (GraphicHeight + LegSize.Width) / 2
        e.Graphics.TranslateTransform(TextX, TextY)
        e.Graphics.RotateTransform(270)
        e.Graphics.DrawString(Text, AxisFont, New SolidBrush(Color.Black), 0, 0)
        TextX = PltLeft + GraphicWidth + 2 * Length
        TextY = ZeroY + (GraphicHeight - LegSize.Width) / 2
        e.Graphics.ResetTransform()
        e.Graphics.TranslateTransform(TextX, TextY)
        e.Graphics.RotateTransform(90)
        e.Graphics.DrawString(Text, AxisFont, New SolidBrush(Color.Black), 0, 0)
        e.Graphics.ResetTransform()
        'Draw distance axis line:
        MaxDist = SprdLen
        DistScale = MaxDist / Labels
        TicSpacingX = GraphicWidth / Labels
        ' The distance axis runs along the bottom of the depth axis, which is also the frame's
        ' bottom edge.
        PtY = ZeroY + DepthAxisLen
        'Draw the distance axis' tics and labels:
        For Xaxis = 0 To Labels
            PtX1 = PltLeft + Xaxis * TicSpacingX
            e.Graphics.DrawLine(Pen, PtX1, PtY, PtX1, PtY + Ticks)
            TicValue = Xaxis * DistScale : Text = TicValue.ToString("###0.0")
            LegSize = e.Graphics.MeasureString(Text, LabelFont)
            TextX = PtX1 - LegSize.Width / 2 : TextY = PtY + Ticks + LegSize.Height * 0.25
            e.Graphics.DrawString(Text, LabelFont, New SolidBrush(Color.Black), TextX, TextY)
        Next Xaxis
        'Print the distance axis title:
        If Units = "E" Then : Text = "Distance (ft)" : Else : Text = "Distance (m)" : End If
        LegSize = e.Graphics.MeasureString(Text, AxisFont)
        TextX = PltLeft + (GraphicWidth - LegSize.Width) / 2
        TextY = PtY + (2 * LegSize.Height)
        e.Graphics.DrawString(Text, AxisFont, New SolidBrush(Color.Black), TextX, TextY)
        'Draw the geologic section:
        Dim Corners(5) As PointF   ' Fill polygon. 
        ' Layer n uses pattern n - 1, and patterns are assigned for indices 0 through 5.
        Dim FillPattern(6) As HatchStyle
        FillPattern(0) = HatchStyle.ForwardDiagonal
        FillPattern(1) = HatchStyle.Cross
        FillPattern(2) = HatchStyle.DashedHorizontal
        FillPattern(3) = HatchStyle.DiagonalCross
        FillPattern(4) = HatchStyle.Vertical
        FillPattern(5) = HatchStyle.Horizontal
        e.Graphics.DrawLine(Pen, PltLeft, ZeroY, PltLeft + GraphicWidth, ZeroY)
        Layers = Interfaces + 1
        ' Y1 and Y2 carry the left and right interface depths from one layer to the next, kept as
        ' unrounded inches.
        Y1 = ZeroY : Y2 = ZeroY : mLeft = PltLeft : mRight = PltLeft + GraphicWidth
        For Layer = 1 To (Layers)
            If Layer = 1 Then
                ' Scaled the same way as the screen version, but in inches. Because nothing is
                ' rounded here, the bands meet exactly and need no overlap.
                SlopeY1 = ZeroY + DepthAxisLen * (FwdThick(Layer) / MaxDepth)
                SlopeY2 = ZeroY + DepthAxisLen * (RvsThick(Layer) / MaxDepth)
                Corners(0).X = mLeft
                Corners(0).Y = ZeroY
                Corners(1).X = mRight
                Corners(1).Y = ZeroY
                Corners(2).X = mRight
                Corners(2).Y = SlopeY2
                Corners(3).X = mLeft
                Corners(3).Y = SlopeY1
                Corners(4).X = mLeft
                ' Each polygon closes explicitly, with its fifth point repeating the first.
                Corners(4).Y = ZeroY
                e.Graphics.FillPolygon(New HatchBrush(FillPattern(Layer - 1), Color.Gray, Color.White), Corners)
                'Print Velocity Labels:
                Lbl = Vel(Layer).ToString("##,##0") & Vlbl : LegSize = e.Graphics.MeasureString(Lbl, AxisFont)
                TextX = PltLeft + (GraphicWidth - LegSize.Width) / 2 : Side1 = ZeroY : Side2 = (SlopeY1 + SlopeY2) / 2
                TextY = Side1 + (Side2 - Side1) / 2 : TextY = TextY - LegSize.Height / 2
                e.Graphics.DrawString(Lbl, AxisFont, New SolidBrush(Color.Black), TextX, TextY)
                Y1 = SlopeY1 : Y2 = SlopeY2
            ElseIf Layer > 1 And Layer < Layers Then
                SlopeY1 = Y1 + DepthAxisLen * (FwdThick(Layer) / MaxDepth)
                SlopeY2 = Y2 + DepthAxisLen * (RvsThick(Layer) / MaxDepth)
                Corners(0).X = mLeft
                Corners(0).Y = Y1
                Corners(1).X = mRight
                Corners(1).Y = Y2
                Corners(2).X = mRight
                Corners(2).Y = SlopeY2
                Corners(3).X = mLeft
                Corners(3).Y = SlopeY1
                Corners(4).X = mLeft
                Corners(4).Y = Y1
                e.Graphics.FillPolygon(New HatchBrush(FillPattern(Layer - 1), Color.Gray, Color.White), Corners)
                'Print Velocity Labels:
                Lbl = Vel(Layer).ToString("##,##0") & Vlbl : LegSize = e.Graphics.MeasureString(Lbl, AxisFont)
                TextX = PltLeft + (GraphicWidth - LegSize.Width) / 2 : Side1 = (Y1 + Y2) / 2 : Side2 = (SlopeY1 + SlopeY2) / 2
                TextY = Side1 + (Side2 - Side1) / 2 : TextY = TextY - LegSize.Height / 2
                e.Graphics.DrawString(Lbl, AxisFont, New SolidBrush(Color.Black), TextX, TextY)
                Y1 = SlopeY1 : Y2 = SlopeY2
            ElseIf Layer = Layers Then
                Corners(0).X = mLeft
                Corners(0).Y = Y1
                Corners(1).X = mRight
                Corners(1).Y = Y2
                Corners(2).X = mRight
                Corners(2).Y = ZeroY + DepthAxisLen
                Corners(3).X = mLeft
                Corners(3).Y = ZeroY + DepthAxisLen
                Corners(4).X = mLeft
                Corners(4).Y = Y1
                e.Graphics.FillPolygon(New HatchBrush(FillPattern(Layer - 1), Color.Gray, Color.White), Corners)
                'Print Velocity Labels:
                Lbl = Vel(Layer).ToString("##,##0") & Vlbl : LegSize = e.Graphics.MeasureString(Lbl, AxisFont)
                TextX = PltLeft + (GraphicWidth - LegSize.Width) / 2 : Side1 = (Y1 + Y2) / 2 : Side2 = ZeroY + DepthAxisLen
                TextY = Side1 + (Side2 - Side1) / 2 : TextY = TextY - LegSize.Height / 2
                e.Graphics.DrawString(Lbl, AxisFont, New SolidBrush(Color.Black), TextX, TextY)
            End If
        Next Layer
        ' The report is printed only for portrait pages when PrntGrafRept is set.
        If PrintDoc.DefaultPageSettings.Landscape = False AndAlso PrntGrafRept = True Then
            ' Measures the last velocity label only to get a line height for the legend font, with
            ' 20% extra for spacing.
            LegSize = e.Graphics.MeasureString(Lbl, LegendFont)
            LineHeight = LegSize.Height * 1.2
            ' The report area is widened to 6 inches and re-centred. The box starts 1 inch below
            ' the plot and 0.1 inch left of the text.
            GraphicWidth = 6 : PltLeft = LeftMargin + (PageWidth - GraphicWidth) / 2
            mLeft = PltLeft - 0.1 : mTop = ZeroY + DepthAxisLen + 1
            TextX = PltLeft + 0.1 : NewY = mTop + LineHeight
            Text = ProjTitle
            ' Titles longer than 40 characters are cut to 40, with "..." appended.
            If ProjTitle.Length > 40 Then
                e.Graphics.DrawString("Project Title:  " & Text.Substring(0, 40) & "...", LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            Else
                e.Graphics.DrawString("Project Title:  " & ProjTitle, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            End If
            NewY = NewY + LineHeight
            Dim FileName As String
            Dim FileToPrint As String
            ' An empty TTFileName is shown as a notice instead of a blank.
            If TTFileName = "" Then : FileName = ("Arrival Times Not Saved!") : Else : FileName = TTFileName : End If
            If TTFileName.Length > 40 Then
                ' Keeps the first three characters and everything from the last path separator
                ' on ("\" on Windows, "/" under Mono on Linux). A long path ending in
                ' "\line1.dat" prints as its first three characters, then "....", then
                ' "\line1.dat".
                FileToPrint = TTFileName.Substring(0, 3) & "...." & TTFileName.Substring(TTFileName.LastIndexOf(IO.Path.DirectorySeparatorChar))
                e.Graphics.DrawString("File Name:  " & FileToPrint, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            Else
                e.Graphics.DrawString("File Name:  " & FileName, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            End If
            NewY = NewY + LineHeight
            Str = "Number of Interfaces:  " & Interfaces
            e.Graphics.DrawString(Str, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            ' Side1 saves this row's Y, so the right-hand column (at the half width) is printed on
            ' the same line.
            NewY = NewY + LineHeight : Side1 = NewY
            Str = "Forward Shot Offset:  " & FwdOffset & Dlbl
            e.Graphics.DrawString(Str, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            TextX = PltLeft + GraphicWidth / 2 : NewY = Side1
            Str = "Reverse Shot Offset:  " & RvsOffset & Dlbl
            e.Graphics.DrawString(Str, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            TextX = PltLeft + 0.1 : NewY = NewY + LineHeight : Side1 = NewY
            Str = "Geophone Spacing:  " & ConstSpac & Dlbl
            e.Graphics.DrawString(Str, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            TextX = PltLeft + GraphicWidth / 2 : NewY = Side1
            Str = "Total Spread Length:  " & SprdLen & Dlbl
            e.Graphics.DrawString(Str, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
            'Draw table for seismic velocities and layer depths:
            Dim VelItem As String
            If Units = "E" Then
                VelItem = "Layer     Velocity (ft/s)     Fwd Depth (ft)     Rvs Depth (ft)     Dip (deg)"
            Else
                VelItem = "Layer     Velocity (m/s)      Fwd Depth (m)      Rvs Depth (m)      Dip (deg)"
            End If
            LegSize = e.Graphics.MeasureString(VelItem, LegendFont)
            ' The header is centred over the 6-inch report width.
            TextX = PltLeft + (GraphicWidth - LegSize.Width) / 2
            NewY = NewY + (LineHeight * 2)
            e.Graphics.DrawString(VelItem, New Font("Arial", 10, FontStyle.Underline), New SolidBrush(Color.Black), TextX, NewY)
            TextX = PltLeft + 0.1
            NewY = NewY + LineHeight
            ' The rows are counted from Module1.Layers, not from the local Layers set from
            ' Interfaces above. The columns sit at fixed inch offsets from PltLeft, and PadLeft
            ' pushes shorter numbers to the right within each column.
            For Layer = 1 To Module1.Layers
                If Layer <> Module1.Layers Then
                    Lbl1 = Layer.ToString("#")
                    Lbl2 = Vel(Layer).ToString("##,##0.0")
                    Lbl3 = FwdDepth(Layer).ToString("#,##0.0")
                    Lbl4 = RvsDepth(Layer).ToString("#,##0.0")
                    Lbl5 = Dip(Layer).ToString("##0.0")
                    TextX = PltLeft + 1 : e.Graphics.DrawString(Lbl1, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    TextX = PltLeft + 1.55 : e.Graphics.DrawString(Lbl2.PadLeft(8), LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    TextX = PltLeft + 2.65 : e.Graphics.DrawString(Lbl3.PadLeft(7), LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    TextX = PltLeft + 3.75 : e.Graphics.DrawString(Lbl4.PadLeft(7), LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    TextX = PltLeft + 4.65 : e.Graphics.DrawString(Lbl5.PadLeft(5), LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    NewY = NewY + LineHeight
                Else
                    Lbl1 = Layer.ToString("#")
                    Lbl2 = Vel(Layer).ToString("##,##0.0")
                    TextX = PltLeft + 1 : e.Graphics.DrawString(Lbl1, LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    TextX = PltLeft + 1.55 : e.Graphics.DrawString(Lbl2.PadLeft(8), LegendFont, New SolidBrush(Color.Black), TextX, NewY)
                    NewY = NewY + LineHeight
                End If
            Next Layer 'Velocity layers
            ' The box extends one blank line below the last row and spans the full report width
            ' from mLeft.
            mRight = PltLeft + GraphicWidth : mBottom = NewY + LineHeight
            e.Graphics.DrawRectangle(Pen, mLeft, mTop, GraphicWidth, mBottom - mTop)
        End If
        Pen.Dispose() : TitleFont.Dispose() : AxisFont.Dispose() : LabelFont.Dispose() : LegendFont.Dispose()
    End Sub
    ''' <summary>
    ''' Makes a bitmap the size of the picture box's outer bounds, installs it as the box's image
    ''' and returns a Graphics that draws into it. The caller must dispose the returned Graphics.
    ''' </summary>
    Private Function GetGraphicsObject(ByVal PltWindow As PictureBox) As Graphics
        Dim WindowImage As New Bitmap(PltWindow.Width, PltWindow.Height)
        ' The image of the previous paint is released once the new one has replaced it.
        Dim OldImage As Image = PltWindow.Image
        PltWindow.Image = WindowImage
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Return Graphics.FromImage(WindowImage)
    End Function
    ''' <summary>
    ''' The whole geosection fits on one page, so each print job prints just one page.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        PrintGeosection(e)
    End Sub
End Class
