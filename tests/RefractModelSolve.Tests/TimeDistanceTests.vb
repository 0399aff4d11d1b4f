''' <summary>
''' Plot > Time-Distance Curve (frmPlotTD): the first-arrival times, their plot, the read-outs and
''' the line fitting.
''' </summary>
Public Class TimeDistanceTests

    ''' <summary>Opens the model and shows its curve as Plot > Time-Distance Curve does.</summary>
    Friend Shared Function Plot(ByVal Model As String) As frmPlotTD
        Models.Open(Model)
        Dim TD As New frmPlotTD
        TD.Show()
        TD.Refresh()
        Application.DoEvents()
        Return TD
    End Function

    Private Shared Function Marker(ByVal TD As frmPlotTD, ByVal Station As Integer, ByVal Reverse As Boolean) As Point
        Dim GeoXY = Reach.Field(Of Integer(,))(TD, "GeoXY")
        Return If(Reverse, New Point(GeoXY(Station, 3), GeoXY(Station, 4)), New Point(GeoXY(Station, 1), GeoXY(Station, 2)))
    End Function

    Private Shared Function PixelAt(ByVal TD As frmPlotTD, ByVal At As Point) As Integer
        Return CType(TD.picTD.Image, Bitmap).GetPixel(At.X, At.Y).ToArgb()
    End Function

    <Fact>
    Public Sub LoadingComputesEveryStationAndPaintingDrawsTheMarkers()
        TimesComputed = False
        Dim TD = Plot(Models.DippingModel)
        Assert.True(TimesComputed)
        For Station As Integer = 1 To Phones + 1
            Assert.True(FwdArrivals(Station) > 0 AndAlso RvsArrivals(Station) > 0, "station " & Station)
        Next
        ' The shot-to-shot time is the same both ways.
        Assert.Equal(FwdArrivals(Phones + 1), RvsArrivals(Phones + 1), 2)
        Assert.Equal(Color.Red.ToArgb(), PixelAt(TD, Marker(TD, 6, False)))
        Assert.Equal(Color.Red.ToArgb(), PixelAt(TD, Marker(TD, 6, True)))
        TD.Close()
    End Sub

    <Fact>
    Public Sub FirstArrivalIsTheEarliestOverAllLayers()
        Plot(Models.FlatModel).Close()
        ' Geophones 10 to 13 stand at 100 to 130 m: the direct wave at 1000 m/s comes first.
        For Geophone As Integer = 10 To 13
            Assert.Equal(Geophone * 10.0F, FwdArrivals(Geophone), 2)
            Assert.Equal(1, FwdLayerNum(Geophone))
        Next
        ' At 240 m the head wave along the 5000 m/s layer comes first.
        Dim Head As Double = 240 / 5.0 + 2 * 50 * Math.Cos(Math.Asin(0.2)) + 2 * 5 * Math.Cos(Math.Asin(0.22)) / 1.1
        Assert.Equal(Head, FwdArrivals(24), 2)
        Assert.Equal(3, FwdLayerNum(24))
        ' Geophone 1 stands as far from the reverse shot as geophone 24 from the forward shot.
        Assert.Equal(FwdArrivals(24), RvsArrivals(24), 2)
        Assert.Equal(3, RvsLayerNum(24))
    End Sub

    <Fact>
    Public Sub ReverseStationsStandAtTheirOwnGeophonesWhenOffsetsDiffer()
        Dim TD = Plot(Models.UnequalOffsets)
        ' Geophone 24 stands at 230 m, 50 m from the reverse shot: its direct wave takes 100 ms.
        Assert.Equal(100.0F, RvsArrivals(1), 2)
        Assert.Equal(1, RvsLayerNum(1))
        Assert.Equal(Marker(TD, 24, False).X, Marker(TD, 1, True).X)
        TD.Close()
    End Sub

    <Fact>
    Public Sub MaxTimeRoundsUpToTheStepOfItsRange()
        Dim TD = Plot(Models.FlatModel)
        Dim Rounded As New List(Of Single)
        For Each Reciprocal As Single In {87.3F, 100.0F, 250.0F, 730.0F, 1234.0F}
            FwdArrivals(Phones + 1) = Reciprocal
            RvsArrivals(Phones + 1) = 0
            Rounded.Add(CSng(Reach.Invoke(TD, "GetMaxTime")))
        Next
        Assert.Equal({90.0F, 110.0F, 260.0F, 750.0F, 1300.0F}, Rounded)
        TD.Close()
    End Sub

    <Fact>
    Public Sub RightClickReadsOutAndLinesAreDrawnAndErased()
        Dim TD = Plot(Models.FlatModel)
        Dim Geophone5 = Marker(TD, 5, False)
        Reach.Mouse(TD.picTD, "MouseDown", MouseButtons.Right, Geophone5.X + 2, Geophone5.Y - 2)
        Assert.True(TD.panGeoNum.Visible)
        Assert.Equal({"  Geophone Number: 5", "  Offset: 50.0 m", "  Arrival Time: 50.0 msec", "  Computed Layer Number: 1"},
                     {TD.lblGeoNum.Text, TD.lblOffset.Text, TD.lblArrTime.Text, TD.lblLayerNum.Text})

        Dim Middle As New Point(TD.picTD.ClientSize.Width \ 2, TD.picTD.ClientSize.Height - 20)
        TD.cmdDrawLines.PerformClick()
        Reach.Mouse(TD.picTD, "MouseDown", MouseButtons.Left, Middle.X - 50, Middle.Y)
        Reach.Mouse(TD.picTD, "MouseMove", MouseButtons.Left, Middle.X + 20, Middle.Y)
        Reach.Mouse(TD.picTD, "MouseUp", MouseButtons.Left, Middle.X + 50, Middle.Y)
        Assert.Equal(Color.Black.ToArgb(), PixelAt(TD, Middle))

        TD.cmdEraseLines.PerformClick()
        Assert.Equal(TD.picTD.BackColor.ToArgb(), PixelAt(TD, Middle))
        Assert.False(Reach.Field(Of Boolean)(TD, "DrawLines"))
        TD.Close()
    End Sub
End Class
