Public Class frmPlotTD

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Class parameters "

    'Public Declarations of variables with relevance throughout all subroutines
    Dim MaxTime As Single               'Maximum value of computed times
    Dim GeoXY(,) As Integer             'Screen coordinates of phones
    Dim DistAxisLen As Single           'Length of distance axis in pixels
    Dim TimeAxisLen As Single           'Length of time axis in pixels
    Dim TimeScale As Single             'Scale of time axis ms per unit of distance
    Dim DistScale As Single
    Dim XStart As Single                'Start of line segment
    Dim YStart As Single
    Dim XOld As Single                  'Previous end of line segment
    Dim YOld As Single
    Dim DrawLines As Boolean            'Flag telling if user wish to draw lines
    Dim Plt As Graphics


#End Region

#Region " Load Form "

    Private Sub frmPlotTD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DrawLines = False           'Set flag false for drawing line segments of curve
        GraphType = "Time-Distance"

        'Resize panels on forms based on size of time-distance graph
        panGeoNum.Width = panGeoStatus.Width / 4
        ' Four equal panels tile the width of the status bar and sit just above it. For example, a
        ' width of 901 gives panels 225 wide at 0, 225, 450 and 675.
        panOffset.Width = panGeoNum.Width
        panArrTime.Width = panGeoNum.Width
        panLayerNum.Width = panGeoNum.Width
        panGeoNum.Left = 0
        panOffset.Left = panGeoNum.Left + panGeoNum.Width
        panArrTime.Left = panOffset.Left + panOffset.Width
        panLayerNum.Left = panArrTime.Left + panArrTime.Width
        panGeoNum.Top = panGeoStatus.Top - panGeoNum.Height
        panOffset.Top = panGeoNum.Top
        panArrTime.Top = panGeoNum.Top
        panLayerNum.Top = panGeoNum.Top

        ' Plt must exist, and the times must be computed, before the first Paint. That Paint calls
        ' PlotTimes, which draws through Plt and reads the arrival arrays.
        Plt = GetGraphicsObject()               'Create graphics object

        ComputeRefractTimes()

    End Sub

#End Region

#Region " Picture Box mouse actions "

    Private Sub picTD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTD.MouseDown

        Dim Ap As Integer

        Ap = 5      'Buffer region to identify geophone
        ' Read-outs respond only when line drawing is off. The hit box is Ap pixels on each side
        ' of a marker, which makes it 11 pixels square.
        If e.Button = Windows.Forms.MouseButtons.Right And Not DrawLines Then
            'If right mouse button pressed then display time-distance information
            'about the geophone located at the mouse pointer's coordinates
            panGeoNum.Visible = True
            panOffset.Visible = True
            panArrTime.Visible = True
            panLayerNum.Visible = True
            panGeoStatus.Visible = True

            ' GeoXY must already have been filled by PlotTimes. The first marker that matches
            ' wins. At any station, the forward marker is tested before the reverse one.
            For i = 1 To (Phones + 1)
                If i <> Phones + 1 Then
                    'Check for forward shot geophone location
                    If e.X >= (GeoXY(i, 1) - Ap) And e.X <= (GeoXY(i, 1) + Ap) And _
                    e.Y >= (GeoXY(i, 2) - Ap) And e.Y <= (GeoXY(i, 2) + Ap) Then
                        lblGeoNum.Text = "  Geophone Number: " & i.ToString
                        lblOffset.Text = "  Offset: " & PhoneSpacing(i).ToString("#,##0.0") & Dlbl
                        lblArrTime.Text = "  Arrival Time: " _
                            & FwdArrivals(i).ToString("##0.0") & " msec"
                        lblLayerNum.Text = "  Computed Layer Number: " _
                            & FwdLayerNum(i).ToString
                        Exit For
                    ElseIf e.X >= (GeoXY(i, 3) - Ap) And e.X <= (GeoXY(i, 3) + Ap) And _
                    e.Y >= (GeoXY(i, 4) - Ap) And e.Y <= (GeoXY(i, 4) + Ap) Then
                        'Check reverse shot geophone location
                        lblGeoNum.Text = "  Geophone Number: " & (Phones + 1 - i).ToString
                        ' The reverse arrays count stations from the reverse shot, which is why
                        ' the geophone number above is Phones + 1 - i.
                        lblOffset.Text = "  Offset: " & PhoneSpacing(Phones + 1 - i).ToString("#,##0.0") & Dlbl
                        lblArrTime.Text = "  Arrival Time: " _
                            & RvsArrivals(i).ToString("##0.0") & " msec"
                        lblLayerNum.Text = "  Computed Layer Number: " _
                            & RvsLayerNum(i).ToString
                        Exit For
                    End If
                ElseIf i = Phones + 1 Then
                    'Deal with the reverse and forward shot locations
                    'These locations are at distances zero and SprdLen
                    If e.X >= (GeoXY(i, 1) - Ap) And e.X <= (GeoXY(i, 1) + Ap) And _
                    e.Y >= (GeoXY(i, 2) - Ap) And e.Y <= (GeoXY(i, 2) + Ap) Then
                        ' The forward curve's last point lies at SprdLen, where the reverse shot
                        ' is. Its time is the shot-to-shot reciprocal time.
                        lblGeoNum.Text = "  Reverse Shot"
                        lblOffset.Text = "  Offset: " & SprdLen.ToString("#,##0.0") & Dlbl
                        lblArrTime.Text = "  Reciprocal Time: " _
                            & FwdArrivals(Phones + 1).ToString("##0.0") & " msec"
                        lblLayerNum.Text = "  Computed Layer Number: " _
                            & FwdLayerNum(Phones + 1).ToString
                        Exit For
                    ElseIf e.X >= (GeoXY(i, 3) - Ap) And e.X <= (GeoXY(i, 3) + Ap) And _
                    e.Y >= (GeoXY(i, 4) - Ap) And e.Y <= (GeoXY(i, 4) + Ap) Then
                        lblGeoNum.Text = "  Forward Shot"
                        lblOffset.Text = "  Offset: 0.0" & Dlbl
                        lblArrTime.Text = "  Reciprocal Time: " _
                            & RvsArrivals(Phones + 1).ToString("##0.0") & " msec"
                        lblLayerNum.Text = "  Computed Layer Number: " _
                            & RvsLayerNum(Phones + 1).ToString
                        Exit For
                    End If
                End If
            Next
        ElseIf e.Button = Windows.Forms.MouseButtons.Left And DrawLines Then
            'Start drawing a line by recording start coordinates
            XStart = e.X
            YStart = e.Y
            XOld = e.X
            YOld = e.Y

        End If

    End Sub

    Private Sub picTD_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTD.MouseMove

        Dim GrafBackColor As Color

        GrafBackColor = picTD.BackColor
        ' Rubber-band line. The markers are redrawn, the previous line is covered with the
        ' background colour using a wider pen, and then the new gray line is drawn. Anything else
        ' lying under the old line is painted over too.
        If e.Button = Windows.Forms.MouseButtons.Left And DrawLines Then
            'Working on drawing a line
            PlotTimes()                 'Redraw the geophone locations
            'Erase previous positions of line
            Dim ErasePen As New Pen(GrafBackColor, 2), LinePen As New Pen(Color.LightGray, 1)
            Plt.DrawLine(ErasePen, XStart, YStart, XOld, YOld)
            Plt.DrawLine(LinePen, XStart, YStart, e.X, e.Y)  'New line position
            ErasePen.Dispose() : LinePen.Dispose()
            picTD.Refresh()
            XOld = e.X
            YOld = e.Y
        End If

    End Sub

    Private Sub picTD_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTD.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left And DrawLines Then
            'Working on drawing a line
            PlotTimes()                 'Redraw the geophone locations
            ' The finished line stays in the bitmap until Erase clears it. DrawLines stays True,
            ' so right-click read-outs remain off until then.
            Plt.DrawLine(New Pen(Color.Black, 2), XStart, YStart, e.X, e.Y)  'New line position
            picTD.Refresh()
        End If

    End Sub

    Private Sub TurnOffPanels()
        'Make all information panels invisible

        Me.panGeoNum.Visible = False
        Me.panOffset.Visible = False
        Me.panArrTime.Visible = False
        Me.panLayerNum.Visible = False

    End Sub

#End Region

#Region " Printing the graph "

    'Code for print graphic
    Private Sub PrntTDgraf(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

#Region " Declarations "

        'This code prints a plot of the curve on the printer
        Dim PrintFont As New Font("Arial", 14, FontStyle.Bold)
        Dim GrafTitle As String         'Graph's title
        Dim PrntLen As Single           'Length of printed object
        Dim XstartPage As Single        'Starting x coordinate on page (inches)
        Dim YstartPage As Single        'Starting y coordinate of page (inches)
        Dim SecondFont As New Font("Arial", 12, FontStyle.Bold)
        Dim ThirdFont As New Font("Arial", 8, FontStyle.Bold)
        Dim AxLabl As String            'Axis Label
        Dim TickLen As Single           'Tick length on axis
        Dim ActD As Single, ActT As Single, Dval As String
        Dim RowY As Single
        Dim ActLA As String, ActLgnd As String, ActSp As Single
        Dim LblW As Single
        Dim TickNum As Integer
        Dim XP As Single, YP As Single
        Dim DistCoor As Single, TimeCoor As Single
        Dim BgnPntD As PointF, EndPntR As PointF
        Dim Sz As SizeF
        Dim HalfSz As Single            'Half the size of the rectangle
        Dim PFile As String, ActuFile As String
        Dim MarginWd As Single, LeftM As Single, RightM As Single
        Dim TopM As Single, BottomM As Single
        Dim PrintWdth As Single, PrintHght As Single
        Dim PgWth As Single, PgHt As Single
        Dim ClmVal As String, ClmDep As String, ClmRvsDep As String, ClmDip As String
        Dim DataBF As New Font("Arial", 10, FontStyle.Regular)
        Dim i As Integer
        Dim BoxLeft As Single, BoxTop As Single       'Upper left corner of parameter box
        Dim BoxBottom As Single                       'Bottom of parameter box

#End Region

        MarginWd = 0.05

#Region " Making pen "

        Dim TDPen As New Pen(Color.Black, 0.0075)

#End Region

#Region " Printing Attributes "

        e.Graphics.PageUnit = GraphicsUnit.Inch                 'Set page units to inches
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias    'Set Anti Aliasing

#End Region

#Region " Determining Page Setup and Specifications "

        'Get the right and left margins on the page
        With PrintDoc.DefaultPageSettings.Margins
            ' Margins and PaperSize are in hundredths of an inch, and the page is drawn in inches.
            LeftM = .Left / 100
            RightM = .Right / 100
            TopM = .Top / 100
            BottomM = .Bottom / 100
        End With
        With PrintDoc.DefaultPageSettings
            If Not .Landscape Then                              'Portrait mode setup
                With .PaperSize
                    PrintWdth = (.Width / 100) - LeftM - RightM
                    PrintHght = (.Height / 100) - TopM - BottomM
                End With

                'Define the axes dimensions of the plot (Portrait)
                PgWth = 5.5         'Width of time-distance plot (inches)
                PgHt = 3.5          'Height of time-distance plot (inches)

            ' PaperSize keeps its portrait dimensions, so width and height are swapped for
            ' landscape. The plot size comes from XaxisIN and YaxisIN instead of the fixed 5.5 x
            ' 3.5 used in portrait.
            ElseIf .Landscape Then                              'Landscape mode setup
                With .PaperSize
                    PrintWdth = (.Height / 100) - LeftM - RightM
                    PrintHght = (.Width / 100) - TopM - BottomM
                End With

                'Define the axes dimensions of the time-distance plot (Landscape)
                PgWth = XaxisIN         'Width of time-distance plot (inches)
                PgHt = YaxisIN          'Height of time-distance plot (inches)
                ' This clears the shared PrntGrafRept flag. Nothing in this form sets it back to
                ' True.
                PrntGrafRept = False
            End If

        End With

#End Region

#Region " Printing Plot Title "

        GrafTitle = "Time-Distance Curve"
        PrntLen = e.Graphics.MeasureString(GrafTitle, PrintFont).Width
        XstartPage = LeftM + (PrintWdth - PrntLen) / 2
        YstartPage = TopM
        e.Graphics.DrawString(GrafTitle, PrintFont, Brushes.Black, XstartPage, YstartPage)

#End Region

#Region " Draw Axes with Frame "

        ' The frame starts 0.4 inch below the top margin to leave room for the title. Only the
        ' left, bottom and right sides are drawn.
        YP = TopM + 0.4
        XP = LeftM + (PrintWdth - PgWth) / 2
        e.Graphics.DrawLine(TDPen, XP, YP, XP, YP + PgHt)
        e.Graphics.DrawLine(TDPen, XP, YP + PgHt, XP + PgWth, YP + PgHt)
        e.Graphics.DrawLine(TDPen, XP + PgWth, YP + PgHt, XP + PgWth, YP)

#End Region

#Region " Draw time axis of Time-Distance Curve "

        'Print time axis on left side of plot area
        MaxTime = GetMaxTime()              'Determine maximum time
        ' Examples: MaxTime 130 gives TimeScale 10 and 13 ticks, and MaxTime 240 gives TimeScale
        ' 20 and 12 ticks. The tick spacing is PgHt / TickNum.
        TimeScale = 10                      'Time scale 10 msec, or 20 msec if MaxTime > 160
        If MaxTime > 160 Then TimeScale = 20
        TickNum = Int(MaxTime / TimeScale)  'Number of ticks on the axis
        ' A MaxTime between two steps (550 with 20 ms ticks) is raised to the next step (560), so
        ' that the tick labels and the plotted points share one scale.
        If TickNum * TimeScale < MaxTime Then TickNum = TickNum + 1 : MaxTime = TickNum * TimeScale
        TickLen = PgHt / TickNum            'Length of ticks on graph (inches)
        YP = YP + PgHt              'Starting y-point of time axis
        For i = 0 To TickNum
            ActT = TimeScale * i        'Actual time value at tick location
            Dval = ActT.ToString("##0.0")
            DistCoor = XP
            TimeCoor = YP - i * TickLen
            e.Graphics.DrawLine(TDPen, DistCoor, TimeCoor, DistCoor - MarginWd, TimeCoor)
            LblW = e.Graphics.MeasureString(Dval, ThirdFont).Width
            XstartPage = DistCoor - LblW - MarginWd
            YstartPage = TimeCoor - e.Graphics.MeasureString(Dval, ThirdFont).Height / 2
            'Print the tick value onscreen
            e.Graphics.DrawString(Dval, ThirdFont, New SolidBrush(Color.Black), _
                XstartPage, YstartPage)
            DistCoor = XP + PgWth
            e.Graphics.DrawLine(TDPen, DistCoor, TimeCoor, DistCoor + MarginWd, TimeCoor)
            XstartPage = DistCoor + 1.5 * MarginWd
            YstartPage = TimeCoor - e.Graphics.MeasureString(Dval, ThirdFont).Height / 2
            'Print the tick value onscreen
            e.Graphics.DrawString(Dval, ThirdFont, New SolidBrush(Color.Black), _
                XstartPage, YstartPage)
        Next

#End Region

#Region " Time Axis Label "

        AxLabl = "Time (ms)"                    'Label for Time Axis
        XstartPage = XP - MarginWd - LblW * 1.5 - e.Graphics.MeasureString(AxLabl, SecondFont).Height
        YstartPage = YP - (PgHt - e.Graphics.MeasureString(AxLabl, SecondFont).Width) / 2
        ' A 270° rotation makes the text read upward. The transform has to be reset before the
        ' right-hand label is placed.
        e.Graphics.TranslateTransform(XstartPage, YstartPage)
        e.Graphics.RotateTransform(270)
        e.Graphics.DrawString(AxLabl, SecondFont, New SolidBrush(Color.Black), 0, 0)
        XstartPage = XP + PgWth + MarginWd + 1.5 * LblW + e.Graphics.MeasureString(AxLabl, SecondFont).Height
        YstartPage = YP - (PgHt + e.Graphics.MeasureString(AxLabl, SecondFont).Width) / 2
        e.Graphics.ResetTransform()                             'Rest transformation to original coordinate system
        e.Graphics.TranslateTransform(XstartPage, YstartPage)
        e.Graphics.RotateTransform(90)
        e.Graphics.DrawString(AxLabl, SecondFont, New SolidBrush(Color.Black), 0, 0)

        'reset transformation to original coordinate system
        e.Graphics.ResetTransform()

#End Region

#Region " Draw distance axis of Time-Distance Curve "

        'Print Distance axis on bottom of plot area
        DistScale = SprdLen / TickNum       'Actual distance scale for ticks
        ' Both axes share TickNum, so distance labels are SprdLen / TickNum apart and need not be
        ' round numbers. For example, 240 over 13 ticks gives 18.46.
        TickLen = PgWth / TickNum           'Length of ticks on printed graph (inches)
        TimeCoor = YP                       'Use TimeCoor as ordinate variable
        For i = 0 To TickNum
            DistCoor = XP + i * TickLen     'Current x coordinate for printing (inches)
            e.Graphics.DrawLine(TDPen, DistCoor, TimeCoor, DistCoor, TimeCoor + MarginWd)
            ActD = i * DistScale            'Actual Distance value at tick location
            Dval = ActD.ToString("###0.0")
            LblW = e.Graphics.MeasureString(Dval, ThirdFont).Width
            XstartPage = DistCoor - LblW / 2
            YstartPage = TimeCoor + MarginWd + e.Graphics.MeasureString(Dval, ThirdFont).Height * 0.25
            'Print the tick value onscreen
            e.Graphics.DrawString(Dval, ThirdFont, New SolidBrush(Color.Black), _
                XstartPage, YstartPage)
        Next

#End Region

#Region " Distance Axis Label "

        If Units = "E" Then
            AxLabl = "Distance (ft)"                        'Distance Axis Label
        Else
            AxLabl = "Distance (m)"                         'Distance Axis Label
        End If
        LblW = e.Graphics.MeasureString(AxLabl, SecondFont).Width               'Width of distance axis label
        XstartPage = XP + (PgWth - LblW) / 2
        YstartPage = YP + MarginWd + 1.5 * e.Graphics.MeasureString(AxLabl, SecondFont).Height
        e.Graphics.DrawString(AxLabl, SecondFont, New SolidBrush(Color.Black), XstartPage, YstartPage)

#End Region

#Region " Draw point for forward and reverse arrival times "

        'Print a rectangle on the appropriate place on the plot for each time
        HalfSz = 0.025
        ' Squares 0.05 inch wide, centred on each point. Forward times are blue, reverse times are
        ' red, and the shot points are not drawn.
        Sz = New SizeF(0.05, 0.05)              'Size of rectangle to plot time
        For i = 1 To Phones
            DistCoor = XP + PgWth * (PhoneSpacing(i) / SprdLen) 'scale actual distance to length on graph
            TimeCoor = YP - PgHt * (FwdArrivals(i) / MaxTime)   'scale actual time to length on graph
            BgnPntD = New PointF(DistCoor - HalfSz, TimeCoor - HalfSz)
            e.Graphics.FillRectangle(Brushes.Blue, New RectangleF(BgnPntD, Sz))
        Next
        For i = 1 To Phones
            DistCoor = XP + PgWth * (PhoneSpacing(Phones + 1 - i) / SprdLen)
            TimeCoor = YP - PgHt * (RvsArrivals(i) / MaxTime)
            EndPntR = New PointF(DistCoor - HalfSz, TimeCoor - HalfSz)
            e.Graphics.FillRectangle(Brushes.Red, New RectangleF(EndPntR, Sz))
        Next

#End Region

#Region " Showing Plot Parameters "
        'Print Labels for Parameters consistant with graph

        If Not PrintDoc.DefaultPageSettings.Landscape Then          'Do this section if in portrait mode
            ' The parameter box is printed only in portrait, and only when PrntGrafRept is True.
            If PrntGrafRept = True Then
                ActSp = e.Graphics.MeasureString(Dval, DataBF).Height * 1.2
                ' The box is 6 inches wide, wider than the 5.5-inch plot, so XP is recentred for
                ' it.
                PgWth = 6
                XP = LeftM + (PrintWdth - PgWth) / 2
                BoxLeft = XP - 0.1
                ' Starts 1 inch below the distance axis to clear the tick labels and the axis
                ' title. The line spacing ActSp is 1.2 times the text height.
                BoxTop = YP + 1
                XstartPage = XP + 0.1
                YstartPage = BoxTop + ActSp

                ActLgnd = ProjTitle
                If ProjTitle.Length > 40 Then
                    e.Graphics.DrawString("Project Title:  " & ActLgnd.Substring(0, 40) & "...", DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                Else
                    e.Graphics.DrawString("Project Title:  " & ProjTitle, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                End If

                YstartPage = YstartPage + ActSp
                If TTFileName = "" Then
                    ActuFile = "Arrival Times Not Saved!"
                Else
                    ActuFile = TTFileName
                End If
                ' A path longer than 40 characters keeps its first 3 characters and the part from
                ' the last path separator onward.
                If TTFileName.Length > 40 Then
                    PFile = TTFileName.Substring(0, 3) & "...." & TTFileName.Substring(TTFileName.LastIndexOf(IO.Path.DirectorySeparatorChar))
                    e.Graphics.DrawString("File Name:  " & PFile, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                Else
                    e.Graphics.DrawString("File Name:  " & ActuFile, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                End If

                YstartPage = YstartPage + ActSp
                e.Graphics.DrawString("Number of Layers:  " & Layers, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)

                YstartPage = YstartPage + ActSp
                RowY = YstartPage
                e.Graphics.DrawString("Forward Shot Offset:  " & FwdOffset & Dlbl, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)

                ' RowY holds the row's y so that two values can be printed side by side, the
                ' second at half the box width.
                XstartPage = XP + PgWth / 2
                YstartPage = RowY
                e.Graphics.DrawString("Reverse Shot Offset:  " & RvsOffset & Dlbl, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)

                XstartPage = XP + 0.1
                YstartPage = YstartPage + ActSp
                RowY = YstartPage
                e.Graphics.DrawString("Geophone Spacing:  " & ConstSpac & Dlbl, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)

                XstartPage = XP + PgWth / 2
                YstartPage = RowY
                e.Graphics.DrawString("Total Spread Length:  " & SprdLen & Dlbl, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)

                If Units = "E" Then
                    GrafTitle = "Layer     Velocity (ft/s)     Fwd Depth (ft)     Rvs Depth (ft)     Dip (deg)"
                Else
                    GrafTitle = "Layer     Velocity (m/s)      Fwd Depth (m)      Rvs Depth (m)      Dip (deg)"
                End If
                PrntLen = e.Graphics.MeasureString(GrafTitle, DataBF).Width
                XstartPage = XP + (PgWth - PrntLen) / 2
                YstartPage = YstartPage + ActSp * 2
                e.Graphics.DrawString(GrafTitle, New Font("Arial", 10, FontStyle.Underline), New SolidBrush(Color.Black), XstartPage, YstartPage)

                XstartPage = XP + 0.1
                YstartPage = YstartPage + ActSp
                ' Columns are placed at fixed offsets in inches from XP. The last layer has no
                ' lower interface, so it has only a velocity.
                For i = 1 To Layers
                    If i <> Layers Then
                        ActLA = i.ToString("#")
                        ClmVal = Vel(i).ToString("##,##0.0")
                        ClmDep = FwdDepth(i).ToString("#,##0.0")
                        ClmRvsDep = RvsDepth(i).ToString("#,##0.0")
                        ClmDip = Dip(i).ToString("##0.0")
                        XstartPage = XP + 1
                        e.Graphics.DrawString(ActLA, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        XstartPage = XP + 1.55
                        e.Graphics.DrawString(ClmVal.PadLeft(8), DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        XstartPage = XP + 2.65
                        e.Graphics.DrawString(ClmDep.PadLeft(7), DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        XstartPage = XP + 3.75
                        e.Graphics.DrawString(ClmRvsDep.PadLeft(7), DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        XstartPage = XP + 4.65
                        e.Graphics.DrawString(ClmDip.PadLeft(5), DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        YstartPage = YstartPage + ActSp
                    Else
                        ActLA = i.ToString("#")
                        ClmVal = Vel(i).ToString("##,##0.0")
                        XstartPage = XP + 1
                        e.Graphics.DrawString(ActLA, DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        XstartPage = XP + 1.55
                        e.Graphics.DrawString(ClmVal.PadLeft(8), DataBF, New SolidBrush(Color.Black), XstartPage, YstartPage)
                        YstartPage = YstartPage + ActSp
                    End If
                Next
                BoxBottom = YstartPage + ActSp
                e.Graphics.DrawRectangle(TDPen, BoxLeft, BoxTop, PgWth, BoxBottom - BoxTop)
            End If
        End If

#End Region

    End Sub

#End Region

#Region " Plotting Arrival Times "

    Private Sub PlotTimes()
        'This subroutine will plot the geophone locations on the TD curve

        Dim MarkerSize As Size, AP As Integer, X As Single, Y As Single
        Dim RecCornerXY As Point

        MarkerSize = New Size(5, 5)             'Size of geophone marker
        AP = 3

        ' Re-sized on every redraw. Columns 1 and 2 hold the forward x and y, and columns 3 and 4
        ' hold the reverse x and y. Row Phones + 1 holds the shot points.
        ReDim GeoXY(Phones + 1, 4)
        'Establish time-distance locations on graph
        DistAxisLen = picTD.ClientSize.Width
        TimeAxisLen = picTD.ClientSize.Height
        Dim YAxisLen As Single = picTD.ClientSize.Height

        For i = 1 To Phones + 1
            If i < Phones + 1 Then          'for forward shot times
                ' The forward shot is at the left edge. X grows in proportion to the distance from
                ' it. For example, 120 of a 240 spread on a 631-pixel width gives 315.5.
                X = DistAxisLen * (PhoneSpacing(i) / SprdLen)
            Else
                X = DistAxisLen
            End If

            ' Screen y grows downward, so zero time is at the bottom. A time equal to MaxTime
            ' reaches the top.
            Y = YAxisLen - TimeAxisLen * (FwdArrivals(i) / MaxTime)
            GeoXY(i, 1) = X
            GeoXY(i, 2) = Y

            RecCornerXY = New Point(X - AP, Y - AP)
            Plt.FillRectangle(Brushes.Red, New Rectangle(RecCornerXY, MarkerSize))
        Next

        For i = 1 To Phones + 1
            'for reverse shot times
            If i < Phones + 1 Then
                ' Reverse station i is geophone Phones + 1 - i and is drawn at that geophone. The
                ' last station, the forward shot, sits at x = 0.
                X = (DistAxisLen * (PhoneSpacing(Phones + 1 - i) / SprdLen))
            Else
                X = 0
            End If

            Y = YAxisLen - TimeAxisLen * (RvsArrivals(i) / MaxTime)
            GeoXY(i, 3) = X
            GeoXY(i, 4) = Y

            RecCornerXY = New Point(X - AP, Y - AP)
            Plt.FillRectangle(Brushes.Red, New Rectangle(RecCornerXY, MarkerSize))

        Next

        picTD.Refresh()

    End Sub

#End Region

#Region " Get Maximum Time from TD Curve "

    Private Function GetMaxTime() As Single

        Dim TotTime As Single
        Dim TmLim As Single                 'Maximum time

        ' Only the shot-to-shot (reciprocal) times are checked, on the basis that they are the
        ' latest arrivals on the curve. This also sets the shared n.
        n = Phones + 1
        If FwdArrivals(n) >= RvsArrivals(n) Then
            TotTime = FwdArrivals(n)
        ElseIf FwdArrivals(n) < RvsArrivals(n) Then
            TotTime = RvsArrivals(n)
        End If

        ' Rounds the larger reciprocal time up to the next step that is strictly above it. The
        ' step size depends on the range. Examples: 87.3 gives 90, 100 gives 110, 250 gives 260,
        ' 500 gives 520, 730 gives 750, and 1234 gives 1300. The smallest possible result is 10,
        ' so later divisions by MaxTime never divide by zero.
        If TotTime <= 100 Then
            TmLim = 0
            Do While Not (TmLim > TotTime)
                TmLim = TmLim + 10
            Loop
        ElseIf TotTime > 100 And TotTime <= 500 Then
            TmLim = 100
            Do While Not (TmLim > TotTime)
                TmLim = TmLim + 20
            Loop
        ElseIf TotTime > 500 And TotTime <= 1000 Then
            TmLim = 500
            Do While Not (TmLim > TotTime)
                TmLim = TmLim + 50
            Loop
        ElseIf TotTime > 1000 Then
            TmLim = 1000
            Do While Not (TmLim > TotTime)
                TmLim = TmLim + 100
            Loop
        End If

        Return TmLim

    End Function

#End Region

#Region " Drawing Distance Axis "

    'Draws horizontal x-axis for distance
    Private Sub DrawDistanceAxis()

        Dim Ticks As Integer = 10                                       'Number of tick marks on the axis
        Dim MajorTickLen As Integer = 6                                 'Length of our tickmarks
        Dim TickLabelFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)            'Tick font
        Dim DataLabelFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)           'Axis label font
        Dim axisPen As New Pen(Color.Black, 1)                          'Pen for axis and ticks

        Dim xcoor As Single                                                     'Coordinates on screen to plot
        Dim ycoor As Single
        Dim TickCoor As Single
        Dim str As String                                   'Numerical label for tick
        Dim TickSpace As Single                             'Spacing between ticks
        Dim g As Graphics                                   'Screen where plot is done
        Dim i As Integer

        Dim MyTickSize As SizeF = Nothing
        Dim txtX As Integer
        Dim txtY As Integer
        Dim Stxt As String

        g = Me.CreateGraphics               'Name the screen for plotting
        ' (Width - ClientSize.Width) / 2 is one border's thickness. This lines the axis up with
        ' the drawable area rather than the outer frame.
        xcoor = picTD.Left + (picTD.Width - picTD.ClientSize.Width) / 2
        ycoor = picTD.Top + picTD.Height + MajorTickLen * 0.5

        ' There are always 10 distance ticks. For example, SprdLen 240 gives labels every 24.0.
        DistAxisLen = picTD.ClientSize.Width                    'Length of axis in pixels
        g.DrawLine(axisPen, xcoor, ycoor, xcoor + DistAxisLen, ycoor)  'Plot horizontal line
        'for the x-axis on the screen
        DistScale = SprdLen / Ticks                 'Actual distance scale for ticks*
        TickSpace = DistAxisLen / Ticks               'Spacing on screen coordinates

        For i = 0 To Ticks
            TickCoor = xcoor + i * TickSpace                            'Find x-coordinate on screen
            'of tick
            g.DrawLine(axisPen, TickCoor, ycoor, TickCoor, ycoor + MajorTickLen)   'Draw the tick on the axis
            'find numerical value of tick
            str = Format(i * DistScale, "###0.0")      'Convert TickValue of tick into string
            MyTickSize = g.MeasureString(str, TickLabelFont)                    'Determine dimensions of text
            'Find x-coordinate to start writing of the text with
            'center on the tick
            txtX = CInt(TickCoor - MyTickSize.Width / 2)
            txtY = CInt(ycoor + MajorTickLen + (MyTickSize.Height * 0.25))
            g.DrawString(str, TickLabelFont, New SolidBrush(Color.Black), txtX, txtY)           'Write the value below tick on axis
        Next

        ' Besides the axis title, this sets the unit suffixes Dlbl and Vlbl. The mouse read-outs
        ' and the printout depend on these, so this must run before them.
        If Units = "E" Then
            Stxt = "Distance (ft)"                     'X-axis label and units
            Dlbl = " ft"
            Vlbl = " ft/s"
        Else
            Stxt = "Distance (m)"                     'X-axis label and units
            Dlbl = " m"
            Vlbl = " m/s"
        End If

        MyTickSize = g.MeasureString(Stxt, DataLabelFont)                    'Determine dimensions of text
        'Find x-coordinate to start writing
        'the axis label with center on the tick
        txtX = CInt(xcoor + (picTD.ClientSize.Width - MyTickSize.Width) / 2)
        txtY = CInt(ycoor + 2 * MyTickSize.Height)
        g.DrawString(Stxt, DataLabelFont, New SolidBrush(Color.Black), txtX, txtY)              'Write the axis label below the axis
        axisPen.Dispose()
        g.Dispose()
        TickLabelFont.Dispose()
        DataLabelFont.Dispose()

    End Sub

#End Region

#Region " Drawing Time Axis "

    Private Sub DrawTimeAxis()

        Dim axisPen As New Pen(Color.Black, 1)              'Pen to draw axis

        Dim MaxArrival As Single
        Dim str As String
        Dim TickValue As Single                             'Value of tick
        Dim g As Graphics                                   'Screen where plot is done
        Dim TickSpace As Single
        Dim TickLabelFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim DataLabelFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim Xtick As Single                                 'x-coordinate of the tick on the time axis
        Dim Ytick As Single                                 'y-coordinate of the tick on the time axis
        Dim Xaxis As Single                                 'x-coordinate of the time axis
        Dim YAxis As Single                                 'y-coordinate of the time axis
        Dim Ticks As Integer                                'Number of ticks on axis
        Dim MyTickSize As SizeF = Nothing
        Dim txtX As Integer
        Dim txtY As Integer
        Dim TickLen As Integer
        Dim Stxt As String
        Dim i As Integer

        TickLen = 6
        ' Reads n, so ComputeRefractTimes must have run before the first paint.
        If FwdArrivals(n) >= RvsArrivals(n) Then
            MaxArrival = FwdArrivals(n)
        ElseIf FwdArrivals(n) < RvsArrivals(n) Then
            MaxArrival = RvsArrivals(n)
        End If

        ' GetMaxTime's value is snapped again to a multiple of the screen tick step and pushed
        ' above the largest arrival. For example, 500 gives 520 from GetMaxTime, then step 50
        ' gives Ticks 10 and 500, which rises to 550. The printed axis raises GetMaxTime only to a
        ' whole number of its own 10 or 20 ms steps, so the screen and paper scales can differ.
        MaxTime = GetMaxTime()

        If MaxTime <= 100 Then
            TimeScale = 10
            Ticks = Int(MaxTime / TimeScale)
            MaxTime = Ticks * TimeScale
            Do While MaxTime <= MaxArrival
                MaxTime = MaxTime + 10
            Loop
        ElseIf MaxTime > 100 And MaxTime <= 500 Then
            TimeScale = 20
            Ticks = Int(MaxTime / TimeScale)
            MaxTime = Ticks * TimeScale
            Do While MaxTime <= MaxArrival
                MaxTime = MaxTime + 20
            Loop
        ElseIf MaxTime > 500 And MaxTime <= 1000 Then
            TimeScale = 50
            Ticks = Int(MaxTime / TimeScale)
            MaxTime = Ticks * TimeScale
            Do While MaxTime <= MaxArrival
                MaxTime = MaxTime + 50
            Loop
        ElseIf MaxTime > 1000 Then
            TimeScale = 100
            Ticks = Int(MaxTime / TimeScale)
            MaxTime = Ticks * TimeScale
            Do While MaxTime <= MaxArrival
                MaxTime = MaxTime + 100
            Loop
        End If

        g = Me.CreateGraphics               'Graphics on the screen

        ' The axes are drawn on the form itself, just outside picTD. They are not part of the
        ' bitmap, so they are lost on repaint and must be redrawn on every Paint.
        Xaxis = picTD.Left - (TickLen / 2)
        ' The bottom of the client area is one border's thickness above the outer bottom edge of
        ' picTD.
        YAxis = picTD.Top + picTD.Height - ((picTD.Height - picTD.ClientSize.Height) / 2)
        g.DrawLine(axisPen, Xaxis, YAxis, Xaxis, YAxis - picTD.ClientSize.Height)           'Print the time axis in pixels
        Xtick = Xaxis + picTD.Width + TickLen                                               'Draw the duplicate graph
        Ytick = YAxis                                                                       'of the time axis
        g.DrawLine(axisPen, Xtick, Ytick, Xtick, Ytick - picTD.ClientSize.Height)

        ' After the snapping above, MaxTime is an exact multiple of TimeScale, so the ticks reach
        ' the top of the picture box.
        Ticks = Int(MaxTime / TimeScale)                'Number of ticks on time axis
        TickSpace = picTD.ClientSize.Height / Ticks     'tick interval on screen

        For i = 0 To Ticks
            TickValue = TimeScale * i
            str = TickValue.ToString("###0.0")             'Write the numerical value of the tick
            Xtick = Xaxis
            Ytick = YAxis - (i * TickSpace)
            'draw the ticks on the left side of the plot
            g.DrawLine(axisPen, Xtick, Ytick, Xtick - TickLen, Ytick)

            MyTickSize = g.MeasureString(str, TickLabelFont)            'Determine dimensions of tick label
            txtX = CInt(Xtick - MyTickSize.Width - TickLen)
            txtY = CInt(Ytick - MyTickSize.Height / 2)
            g.DrawString(str, TickLabelFont, New SolidBrush(Color.Black), txtX, txtY)

            Xtick = Xaxis + picTD.Width + TickLen
            g.DrawLine(axisPen, Xtick, Ytick, Xtick + TickLen, Ytick)
            MyTickSize = g.MeasureString(str, TickLabelFont)             'Determine dimensions of tick label
            txtX = CInt(Xtick + TickLen)
            txtY = CInt(Ytick - MyTickSize.Height / 2)
            g.DrawString(str, TickLabelFont, New SolidBrush(Color.Black), txtX, txtY)
        Next
        Stxt = "Time (ms)"
        ' The width of the widest tick label, the last one measured, is used to keep the rotated
        ' titles clear of the tick labels.
        Dim STW As Integer = CInt(MyTickSize.Width)
        MyTickSize = g.MeasureString(Stxt, DataLabelFont)            'Determine dimensions of text
        txtX = CInt((Xaxis - TickLen - STW - MyTickSize.Height * 1.5))
        txtY = CInt(picTD.Top + (picTD.Height + MyTickSize.Width) / 2)
        ' At 270° the text runs upward, so it starts at the lower end. The right-hand copy uses
        ' 90° and starts at the upper end. ResetTransform is needed between them because
        ' transforms accumulate.
        g.TranslateTransform(txtX, txtY)
        g.RotateTransform(270)
        g.DrawString(Stxt, DataLabelFont, New SolidBrush(Color.Black), 0, 0)
        txtX = CInt((Xaxis + picTD.Width + (2 * TickLen) + (1.5 * STW) + MyTickSize.Height))
        txtY = CInt(picTD.Top + (picTD.Height - MyTickSize.Width) / 2)
        g.ResetTransform()

        g.TranslateTransform(txtX, txtY)
        g.RotateTransform(90)
        g.DrawString(Stxt, DataLabelFont, New SolidBrush(Color.Black), 0, 0)
        g.ResetTransform()

        g.Dispose()
        TickLabelFont.Dispose()
        DataLabelFont.Dispose()
        axisPen.Dispose()

    End Sub

#End Region

#Region " Compute refraction times of first and second arrivals "

    ''' <summary>
    ''' Builds the theoretical travel-time tables for a dipping layered model and keeps, for each
    ''' station, the earliest one as the first arrival. Distances are measured along the surface
    ''' from the forward shot. Station Phones + 1 is the far shot point, at SprdLen.
    ''' </summary>
    Private Sub ComputeRefractTimes()

        '----------------------------------------------------------------------
        'Compute the arrival times
        '----------------------------------------------------------------------

        Dim RefrVel As Single       'Velocity of the layer below the interface
        Dim ForTime(,) As Single    'Time of arrival of first arrival in
        'forward shot
        Dim RvsTime(,) As Single    'Time of arrival of first arrival in
        'reverse shot
        Dim bc As Single, fd As Single 'Trig functions to work with
        Dim DelF(,) As Single       'Layer thickness increments at each station
        Dim PntH() As Single        'Depths of the interfaces at a station
        Dim Angle() As Single       'Critical angle at the interface in radians
        Dim Theta() As Single       'Interface angle with horizonal in radians
        Dim fb() As Single
        Dim DelfF() As Single       'Actual thickness of a layer at a station
        Dim semF() As Single        'Horizontal offset for second arrival from
        'the shot
        Dim semFG(,) As Single      'Horizontal offset for second arrival from
        'reference station
        Dim v() As Single
        Dim elem As Single
        Dim Rad As Double = (Math.PI / 180)

        Dim VF1(,) As Single        'Remaining horizontal distance along the interface
        Dim VF2(,) As Single        'Accumulated travel time
        Dim ShotDist As Single          'Distance from the shot along the surface

        ' n is shared state. GetMaxTime, DrawTimeAxis and the reverse indexing below all expect it
        ' to equal Phones + 1.
        n = Phones + 1

        Try

            ' Arrays are 1-based and index 0 is never used. The extra row is needed by the reverse
            ' shift.
            ReDim ForTime(Phones + 2, Layers + 1)       'Forward arrival time array
            ReDim RvsTime(Phones + 2, Layers + 1)       'Reverse Arrival time array
            ReDim DelF(Phones + 2, Interfaces + 1)      'Array of lateral increments in depths
            ReDim PntH(Interfaces + 1)                  'Depths of the interfaces at a station
            ReDim Theta(Interfaces + 1)
            ReDim Angle(Interfaces + 1)                 'Angle of interface with horizontal (rads)
            ReDim fb(Interfaces + 1)
            ReDim semF(Interfaces + 1)
            ReDim semFG(Phones + 2, Interfaces + 1)
            ReDim v(Layers + 1)
            ReDim DelfF(Phones + 2)
            ReDim VF2(Phones + 2, Interfaces + 1)
            ReDim VF1(Phones + 2, Interfaces + 1)

#Region " Critical Angles "

            'This region converts the dips of the interfaces to radians
            For i = 1 To Interfaces
                ' Only the magnitude is kept here. Every formula below tests the sign of Dip to
                ' choose + or - tan(Theta).
                Theta(i) = Math.Abs(Dip(i)) * Rad   'Convert degree dip to rads
            Next

#End Region

#Region " Layer Depth computations "

            'Compute layer depths
            For i = 1 To (Phones + 1)
                If i < Phones + 1 Then
                    ShotDist = PhoneSpacing(i)
                ElseIf i > Phones Then
                    ShotDist = SprdLen
                End If

                For j = 1 To Interfaces
                    bc = Math.Tan(Theta(j)) * ShotDist
                    If Dip(j) = 0 Then
                        PntH(j) = FwdDepth(j) 'For zero dip the depths are the same across the surface
                    ElseIf Dip(j) > 0 Then
                        ' Dip sign sets which way the interface moves relative to the surface. For
                        ' example, a depth of 30 at the shot with a 5° dip gives 30 - 100*tan 5° =
                        ' 21.25 at 100 units.
                        PntH(j) = FwdDepth(j) - bc 'For positive dip the further from the source the shallower
                    ElseIf Dip(j) < 0 Then
                        PntH(j) = FwdDepth(j) + bc 'For negative dip the further from the source the deeper
                    End If
                Next

                ' Converts interface depths into layer thicknesses under each station. Row i later
                ' feeds the per-station slant legs.
                DelF(i, 1) = PntH(1)                     'Depth of first interface equals PntH(1)
                For j = 2 To Interfaces
                    'the thickness of the layer equals the difference of the current and previous interface depths
                    DelF(i, j) = PntH(j) - PntH(j - 1)
                Next
            Next

#End Region

#Region " Get velocities onto 1000/feet "

            'Get the velocities re-written for distances divided by 1000 feet
            For i = 1 To Layers
                ' Velocities are scaled by 1/1000 so that distance / v gives milliseconds when Vel
                ' is in units per second. For example, 300 / (1500/1000) = 200 ms.
                v(i) = Vel(i) / 1000                        'v(i) = 1000/feet
            Next

#End Region

#Region " Arrival Time of head wave along surface "

            For i = 1 To Phones + 1
                If i <= Phones Then
                    ShotDist = PhoneSpacing(i)    'Distance from forward shot to ith phone
                ElseIf i > Phones Then
                    ShotDist = SprdLen
                End If

                ' This is the direct-wave time in the top layer, t = x / v1. It is the starting
                ' candidate for the first arrival at every station.
                ForTime(i, 1) = ShotDist / v(1)           'Sum of the times of first arrival from layer 1
                RvsTime(i, 1) = (SprdLen - PhoneSpacing(n - i)) / v(1) 'Reverse station i is geophone n - i, this far from the reverse shot
            Next

#End Region

#Region " Compute theoretical arrival times "

            'This part of the program computes the theoretical first arrival times in each layer.
            'This forms the matrix ForTime(i,j)
            'See the Birch paper in GEOPHYSICS for a graphical explanation
            fb(1) = FwdThick(1) * Math.Cos(Theta(1))
            'assign depths to first column of DelfF matrix
            For k = 1 To Phones + 1
                DelfF(k) = DelF(k, 1) * Math.Cos(Theta(1))
            Next
            ' semF and fb describe the ray leg on the shot side, so they depend only on i. semFG
            ' and fd describe the leg under each station. Both must be rebuilt from i = 1 for
            ' every j, because Angle changes with the refractor velocity.
            For j = 1 To Interfaces             'Number of interfaces cycle
                RefrVel = v(j + 1)              'Velocity below the interface
                For i = 1 To j                  'Interface cycle
                    ' Angle(i) is the critical angle in layer i for a head wave along interface j,
                    ' from Snell's law: sin(Angle) = v(i) / v(j+1). A real angle needs every layer
                    ' above to be slower than v(j+1), so velocities are expected to increase with
                    ' depth.
                    Angle(i) = Arcsin(v(i) / RefrVel)       'Angle of entry on interface (used in Snell's law)
                    If j <> 1 Then          'for interfaces not at top of model
                        If i = 1 Then                       'First interface only - non specific for slope
                            If Dip(i) >= 0 Then              'Increasing slope
                                semF(1) = fb(1) * (Math.Tan(Angle(1)) - Math.Tan(Theta(1))) * Math.Cos(Theta(1))
                            ElseIf Dip(i) < 0 Then          'Decreasing slope
                                semF(1) = fb(1) * (Math.Tan(Angle(1)) + Math.Tan(Theta(1))) * Math.Cos(Theta(1))
                            End If
                        Else                    'Interfaces after top boundary
                            elem = FwdThick(i)
                            If Dip(i - 1) < 0 And Dip(i) < 0 Then
                                fb(i) = (elem - semF(i - 1) * Math.Tan(Theta(i - 1)) _
                                  + semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i - 1) >= 0 And Dip(i) >= 0 Then
                                fb(i) = (elem + semF(i - 1) * Math.Tan(Theta(i - 1)) _
                                  - semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i - 1) < 0 And Dip(i) >= 0 Then
                                fb(i) = (elem - semF(i - 1) * Math.Tan(Theta(i - 1)) _
                                  - semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i - 1) >= 0 And Dip(i) < 0 Then
                                fb(i) = (elem + semF(i - 1) * Math.Tan(Theta(i - 1)) _
                                  + semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            End If
                            If Dip(i) >= 0 Then    'for dip toward forward shot
                                semF(i) = semF(i - 1) + fb(i) * (Math.Tan(Angle(i)) - Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i) < 0 Then
                                semF(i) = semF(i - 1) + fb(i) * (Math.Tan(Angle(i)) + Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            End If
                        End If
                    End If
                    For k = 1 To (Phones + 1)
                        If k <> Phones + 1 Then
                            'sum of all segments until phone
                            ShotDist = PhoneSpacing(k)
                        Else
                            ShotDist = SprdLen
                        End If

                        If j <> 1 Then
                            If i = 1 Then
                                'for first interface compute horiz. dist. from source
                                If Dip(i) >= 0 Then    'Zone near orig of source
                                    semFG(k, 1) = DelfF(k) * (Math.Tan(Angle(1)) - Math.Tan(Theta(1))) * _
                                      Math.Cos(Theta(1))
                                ElseIf Dip(i) < 0 Then
                                    semFG(k, 1) = DelfF(k) * (Math.Tan(Angle(1)) + Math.Tan(Theta(1))) * _
                                      Math.Cos(Theta(1))
                                End If
                            Else
                                'for further interfaces compute horiz. dist. from source
                                elem = DelF(k, i)
                                If Dip(i - 1) < 0 And Dip(i) < 0 Then
                                    'this section extends concept to decreasing dip
                                    fd = (elem + semFG(k, i - 1) * Math.Tan(Theta(i - 1)) - _
                                      semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i - 1) >= 0 And Dip(i) >= 0 Then
                                    'this section extends concept to increasing dip
                                    fd = (elem - semFG(k, i - 1) * Math.Tan(Theta(i - 1)) + _
                                      semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i - 1) < 0 And Dip(i) >= 0 Then
                                    'this section extends concept to mixed dip
                                    fd = (elem + semFG(k, i - 1) * Math.Tan(Theta(i - 1)) + _
                                      semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i - 1) >= 0 And Dip(i) < 0 Then
                                    'this section extends concept to mixed dip
                                    fd = (elem - semFG(k, i - 1) * Math.Tan(Theta(i - 1)) - _
                                      semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                End If

                                If Dip(i) >= 0 Then
                                    'this part determines the horiz.
                                    ' distance traveled from the source
                                    semFG(k, i) = semFG(k, i - 1) + fd * (Math.Tan(Angle(i)) - _
                                      Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i) < 0 Then
                                    semFG(k, i) = semFG(k, i - 1) + fd * (Math.Tan(Angle(i)) + _
                                      Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                End If
                            End If
                        End If

                        ' VF1 is the length left along the refractor once the down and up slant
                        ' legs are removed. VF2 is the time spent on those legs. For a flat
                        ' two-layer case with v1 = 1.5, v2 = 4.5, h = 30 and x = 300: VF1 = 300 -
                        ' 60*0.354 = 278.8, VF2 = 60/(1.5*0.943) = 42.4, and the total is 42.4 +
                        ' 278.8/4.5 = 104.4 ms. This matches x/v2 + 2h*cos(Angle)/v1.
                        If i = 1 Then
                            'this code is for the first interface
                            VF1(k, i) = ShotDist * Math.Cos(Theta(i)) - (fb(i) + DelfF(k)) _
                                  * Math.Tan(Angle(i))
                            VF2(k, i) = (fb(i) + DelfF(k)) / (v(i) * Math.Cos(Angle(i)))
                        Else
                            VF1(k, i) = VF1(k, i - 1) * Math.Cos(Theta(i) - Theta(i - 1)) _
                                - (fb(i) + fd) * Math.Tan(Angle(i))
                            VF2(k, i) = VF2(k, i - 1) + (fb(i) + fd) / (v(i) * Math.Cos(Angle(i)))
                        End If

                        ' The time for refractor j is final only after the loop over i has added
                        ' every layer above it. That is why ForTime(k, j + 1) is written only when
                        ' i = j.
                        If i = j Then
                            'add the time travelled along the refracting interface
                            VF2(k, i) = VF2(k, i) + VF1(k, i) / RefrVel
                            ForTime(k, j + 1) = VF2(k, i)
                        End If

                    Next

                Next
            Next

#End Region

#Region " Compute theoretical reverse arrival times "

            'This code computes the theoretical reverse arrival times in each layer.
            'This forms the matrix RvsTime(i,j)
            'See the Birch paper in Geophysics for a graphical explanation
            'reverse array
            k = Phones + 2
            ' Shifts every thickness row one station toward the far end, so row r holds the values
            ' for the station before it. The loop goes from the far end downward, so each source
            ' row is read before it is overwritten. This is why DelF has Phones + 2 rows.
            For i = 1 To Phones                         'Phones cycle
                For j = 1 To Interfaces                 'Interfaces cycle
                    'shift the layer thicknesses by one station
                    DelF(k - i, j) = DelF(k - i - 1, j)
                Next
            Next
            ' Row 1 becomes the forward shot point, so the reverse pass has a row for every
            ' station, including the far shot.
            For j = 1 To Interfaces
                DelF(1, j) = FwdThick(j)
            Next
            ' The reverse legs start from the reverse shot thickness. semF must be recomputed from
            ' this, not reused from the forward pass.
            fb(1) = RvsThick(1) * Math.Cos(Theta(1))
            ' The reverse pass numbers stations from the reverse shot. k = 1 reads row Phones + 1,
            ' which is the last geophone, and k = Phones + 1 reads row 1, which is the forward
            ' shot.
            For k = 1 To Phones + 1
                DelfF(k) = DelF(n - k + 1, 1) * Math.Cos(Theta(1))
            Next
            For j = 1 To Interfaces
                RefrVel = v(j + 1)
                For i = 1 To j
                    Angle(i) = Arcsin(v(i) / RefrVel)
                    If j <> 1 Then
                        If i = 1 Then
                            If Dip(i) >= 0 Then    'for positive dip
                                semF(1) = fb(1) * (Math.Tan(Angle(1)) - Math.Tan(Theta(1))) * Math.Cos(Theta(1))
                            ElseIf Dip(i) < 0 Then  'for negative dip
                                semF(1) = fb(1) * (Math.Tan(Angle(1)) + Math.Tan(Theta(1))) * Math.Cos(Theta(1))
                            End If
                        Else
                            elem = RvsThick(i)
                            If Dip(i - 1) < 0 And Dip(i) < 0 Then
                                fb(i) = (elem + semF(i - 1) * Math.Tan(Theta(i - 1)) - _
                                  semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i - 1) >= 0 And Dip(i) >= 0 Then
                                fb(i) = (elem - semF(i - 1) * Math.Tan(Theta(i - 1)) + _
                                  semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i - 1) < 0 And Dip(i) >= 0 Then
                                fb(i) = (elem + semF(i - 1) * Math.Tan(Theta(i - 1)) + _
                                  semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i - 1) >= 0 And Dip(i) < 0 Then
                                fb(i) = (elem - semF(i - 1) * Math.Tan(Theta(i - 1)) - _
                                  semF(i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            End If
                            If Dip(i) >= 0 Then     'positive dip
                                semF(i) = semF(i - 1) + fb(i) * (Math.Tan(Angle(i)) - Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            ElseIf Dip(i) < 0 Then   'negative dip
                                semF(i) = semF(i - 1) + fb(i) * (Math.Tan(Angle(i)) + Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                            End If
                        End If
                    End If
                    For k = 1 To Phones + 1
                        If k <> Phones + 1 Then
                            ' PhoneSpacing(n - k) is the k-th geophone counted back from the far
                            ' end. Its distance from the reverse shot is SprdLen minus its forward
                            ' distance.
                            ShotDist = SprdLen - PhoneSpacing(n - k)
                        Else
                            ShotDist = SprdLen
                        End If
                        If j <> 1 Then
                            If i = 1 Then
                                If Dip(i) >= 0 Then
                                    semFG(k, 1) = DelfF(k) * (Math.Tan(Angle(1)) - Math.Tan(Theta(1))) * Math.Cos(Theta(1))
                                ElseIf Dip(i) < 0 Then
                                    semFG(k, 1) = DelfF(k) * (Math.Tan(Angle(1)) + Math.Tan(Theta(1))) * Math.Cos(Theta(1))
                                End If
                            Else
                                elem = DelF(n - k + 1, i)
                                If Dip(i - 1) < 0 And Dip(i) < 0 Then
                                    fd = (elem - semFG(k, i - 1) * Math.Tan(Theta(i - 1)) + semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i - 1) >= 0 And Dip(i) >= 0 Then
                                    fd = (elem + semFG(k, i - 1) * Math.Tan(Theta(i - 1)) - semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i - 1) < 0 And Dip(i) >= 0 Then
                                    fd = (elem - semFG(k, i - 1) * Math.Tan(Theta(i - 1)) - semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i - 1) >= 0 And Dip(i) < 0 Then
                                    fd = (elem + semFG(k, i - 1) * Math.Tan(Theta(i - 1)) + semFG(k, i - 1) * Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                End If
                                If Dip(i) >= 0 Then
                                    semFG(k, i) = semFG(k, i - 1) + fd * (Math.Tan(Angle(i)) - Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                ElseIf Dip(i) < 0 Then
                                    semFG(k, i) = semFG(k, i - 1) + fd * (Math.Tan(Angle(i)) + Math.Tan(Theta(i))) * Math.Cos(Theta(i))
                                End If
                            End If
                        End If

                        If i = 1 Then
                            VF1(k, i) = ShotDist * Math.Cos(Theta(i)) - (fb(i) + DelfF(k)) * Math.Tan(Angle(i))
                            VF2(k, i) = (fb(i) + DelfF(k)) / (v(i) * Math.Cos(Angle(i)))
                        Else
                            VF1(k, i) = VF1(k, i - 1) * Math.Cos(Theta(i) - Theta(i - 1)) - _
                              (fb(i) + fd) * Math.Tan(Angle(i))
                            VF2(k, i) = VF2(k, i - 1) + (fb(i) + fd) / (v(i) * Math.Cos(Angle(i)))
                        End If
                        If i = j Then
                            VF2(k, i) = VF2(k, i) + VF1(k, i) / RefrVel
                            RvsTime(k, j + 1) = VF2(k, i)
                        End If
                    Next
                Next
            Next

            'first arrival times
            ReDim Preserve FwdArrivals(Phones + 2)     'forward first arrival times
            ReDim Preserve RvsArrivals(Phones + 2)   'reverse first arrival times
            ReDim Preserve FwdLayerNum(Phones + 2)
            ReDim Preserve RvsLayerNum(Phones + 2)

            ' Station Phones + 1 is kept as well. Its value is the reciprocal time between the two
            ' shots, which is shown and used for the time scale.
            For i = 1 To Phones + 1
                FwdArrivals(i) = ForTime(i, 1)
                RvsArrivals(i) = RvsTime(i, 1)
                FwdLayerNum(i) = 1          'The first arrival is likely the
                'direct ray in the top layer
                RvsLayerNum(i) = 1
            Next

            For j = 2 To Layers
                For i = 1 To Phones + 1
                    If ForTime(i, j) < FwdArrivals(i) Then
                        FwdArrivals(i) = ForTime(i, j)
                        FwdLayerNum(i) = j
                    End If
                    If RvsTime(i, j) < RvsArrivals(i) Then
                        RvsArrivals(i) = RvsTime(i, j)
                        RvsLayerNum(i) = j
                    End If
                Next
            Next

            ' Set only when every step above has finished. If an exception reaches the Catch, the
            ' flag is left unchanged and the arrays may be partly filled.
            TimesComputed = True         'Indicates that the operation for computing the
            'time-distance data was successful.

        Catch eex As Exception
            MessageBox.Show("An error has occurred in the computation of REFRACTION times" & ControlChars.CrLf _
                & eex.Message, "Computing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

#End Region

    End Sub

#End Region

#Region " Get graphics object for graphing "
    ''' <summary>
    ''' The bitmap becomes picTD.Image, and everything drawn through the returned Graphics goes into
    ''' it. Changes appear only after picTD.Refresh.
    ''' </summary>
    Private Function GetGraphicsObject() As Graphics

        Dim Bit As New Bitmap(picTD.Width, picTD.Height)

        picTD.Image = Bit

        Return Graphics.FromImage(Bit)

    End Function

#End Region

#Region " Button Click handler "

    Private Sub ButtonClickHandler(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cmdDrawLines.Click, cmdEraseLines.Click, _
     cmdPrint.Click, cmdClose.Click

        If sender Is cmdDrawLines Then
            'Start process to draw lines
            DrawLines = True                                'This flag tells us want to start drawing

        ElseIf sender Is cmdEraseLines Then
            ' Clearing removes both the lines and the markers, so PlotTimes must run afterwards.
            ' This also ends drawing mode.
            Plt.Clear(picTD.BackColor)
            PlotTimes()
            DrawLines = False

        ElseIf sender Is cmdPrint Then

            Try
                'Print graphic on page
                TurnOffPanels()
                GraphType = "Time-Distance"

                'Obtain the axis size of the time-distance curve
                Dim AxDim As frmAxesDim
                Dim PrSel As New frmPrntSelect
                PrSel.ShowDialog()
                ' ChkErr is shared with the selection dialogs. It is reset here so that one
                ' cancelled dialog does not block the next print attempt.
                If ChkErr <> 0 Then
                    ChkErr = 0                      'Reset flag for print grafic selection
                    Exit Sub
                End If
                AxDim = New frmAxesDim()
                AxDim.ShowDialog()
                If ChkErr <> 0 Then
                    ChkErr = 0                      'Reset flag for print grafic selection
                    Exit Sub                        'Exit if an error has occured
                End If

                ' The dialog starts from the current page settings, so orientation and margins
                ' chosen earlier are kept.
                PageSetupDialog.PageSettings = PrintDoc.DefaultPageSettings
                Dim Result1 As DialogResult = PageSetupDialog.ShowDialog()
                ' See if OK was pressed.
                If Result1 = DialogResult.OK Then
                    PrintDoc.DefaultPageSettings = PageSetupDialog.PageSettings
                ElseIf Result1 = DialogResult.Cancel Then
                    Return
                End If

                PrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings
                Dim Result As DialogResult = PrintDialog.ShowDialog()
                ' See if OK was pressed.
                If Result = DialogResult.OK Then
                    PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
                    ' Print the document.
                    PrintDoc.Print()
                    Return
                ElseIf Result = DialogResult.Cancel Then
                    Return
                End If

            Catch exPrnt As Exception
                MessageBox.Show("Print operation failed!" _
                    & ControlChars.CrLf & exPrnt.Message, "Printing Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf sender Is cmdClose Then
            'close window
            Me.Close()
        End If

    End Sub

#End Region

#Region " Print Time-Distance curve "

    ''' <summary>
    ''' HasMorePages is never set, so every print is exactly one page.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDoc.PrintPage

        PrntTDgraf(e)                      'Code to print the graphic

    End Sub

#End Region

#Region " Paint the Graph "

    ''' <summary>
    ''' The order matters. DrawTimeAxis sets MaxTime and TimeScale, and DrawDistanceAxis sets Dlbl.
    ''' Both are needed before PlotTimes scales points and before any mouse read-out.
    ''' </summary>
    Private Sub frmPlotTD_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Try
            'Paint the graph
            DrawTimeAxis()                          'Plot the time axis
            DrawDistanceAxis()                      'Plot the distance axis
            PlotTimes()                             'Plot Time-Distance data
        Catch exTD As Exception
            MessageBox.Show("Plot operation failed!  Form incomplete." _
            & ControlChars.CrLf & exTD.Message, "Plotting Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
