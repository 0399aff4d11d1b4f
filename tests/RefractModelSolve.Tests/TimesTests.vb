Imports System.Drawing.Printing

''' <summary>Show Times (frmListTimes), printing the times, and File > Save > Travel Times.</summary>
Public Class TimesTests

    ''' <summary>Computes the times as Plot > Time-Distance Curve does.</summary>
    Private Shared Sub ComputeTimes()
        ' Plotting fills the shared FwdArrivals, RvsArrivals and layer-number arrays for the
        ' UnequalOffsets model; the form itself is not needed afterwards.
        TimeDistanceTests.Plot(Models.UnequalOffsets).Close()
    End Sub

    <Fact>
    Public Sub ShowTimesListsEveryGeophoneBetweenTheShots()
        ComputeTimes()
        Dim Rows As New List(Of String)
        Dim Headers As String = ""
        ' frmListTimes is shown modally from the menu, so the sheet is read inside the answer and
        ' Close is pressed to let PerformClick return.
        Using New Answerer(Answer:=Sub(Dialog)
                                       Dim Sheet = CType(Dialog, frmListTimes).sprdTimes.Sheets(0)
                                       Headers = String.Join("|", Enumerable.Range(0, 4).Select(Function(Col) Sheet.ColumnHeader.Cells(0, Col).Text))
                                       For Row As Integer = 0 To Sheet.RowCount - 1
                                           Rows.Add(String.Join("|", Enumerable.Range(0, 4).Select(Function(Col) Sheet.Cells(Row, Col).Text)))
                                       Next
                                       Answerer.Press(Dialog, "Close")
                                   End Sub)
            Call New frmMain().mnuTimes.PerformClick()
        End Using
        Assert.Equal("Geophone| Offset (m)|Forward Time (ms)|Reverse Time (ms)", Headers)
        ' There is one row for the forward shot, one per geophone and one for the reverse shot: 24
        ' + 2 = 26.
        Assert.Equal(Phones + 2, Rows.Count)
        ' The shot-to-shot time sits at index Phones + 1 in each array.
        Assert.Equal("Forward|0|0|" & RvsArrivals(Phones + 1), Rows(0))
        ' Reverse arrays count from the reverse end, so geophone 1 reads RvsArrivals(Phones), and
        ' geophone 24 reads RvsArrivals(1), which is 100.
        Assert.Equal("1|0|0|" & RvsArrivals(Phones), Rows(1))
        Assert.Equal("24|230|" & FwdArrivals(24) & "|100", Rows(24))
        ' The reverse shot stands 50 m past geophone 24 at 230 m, which gives 280.
        Assert.Equal("Reverse|280|" & FwdArrivals(Phones + 1) & "|0", Rows(25))
    End Sub

    <Fact>
    Public Sub NewOpenedOrEditedModelLeavesNoEarlierTimesToListOrSave()
        Models.Open(Models.FlatModel)
        Dim Main As New frmMain
        Main.OpenFileDialog.FileName = Models.ModFile(Models.UnequalOffsets)
        Using New Answerer(Answer:=Sub(Dialog)
                                       ' A new model has no entries yet, so the input form is
                                       ' filled once before Accept; an edit of an entered model is
                                       ' simply accepted.
                                       If TypeOf Dialog Is frmInput AndAlso Not ModEntered Then ModelEntryTests.Fill(CType(Dialog, frmInput), True, "0", "0")
                                       Answerer.Press(Dialog, If(TypeOf Dialog Is frmPlotTD, "Close", If(TypeOf Dialog Is frmInput, "Accept", "Open")))
                                   End Sub)
            ' Each pass plots first so the times menus are enabled again, then checks that the
            ' change disables all three.
            For Each Change In {Main.mnuNew, Main.mnuOpen, Main.mnuViewEdit}
                Main.mnuTDCurve.PerformClick()
                Assert.True(Main.mnuTimes.Enabled AndAlso Main.mnuSaveTimes.Enabled AndAlso Main.mnuSaveAsTimes.Enabled)
                Change.PerformClick()
                Assert.False(Main.mnuTimes.Enabled OrElse Main.mnuSaveTimes.Enabled OrElse Main.mnuSaveAsTimes.Enabled, Change.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PrintingTheTimesRendersThePage()
        ComputeTimes()
        Dim List As New frmListTimes
        List.Show()
        Dim Preview As New PreviewPrintController
        List.PrintDoc.PrintController = Preview
        Using Dialogs As New Answerer()
            List.cmdPrint.PerformClick()
            Assert.Equal({"Print"}, Dialogs.Seen)
        End Using
        Dim Page As New Bitmap(Preview.GetPreviewPageInfo().Single().Image)
        ' Only the top quarter is scanned; a dark pixel there shows that text reached the page.
        Dim Pixels = From Y In Enumerable.Range(0, Page.Height \ 4) From X In Enumerable.Range(0, Page.Width) Select Page.GetPixel(X, Y)
        Assert.Contains(Pixels, Function(Pixel) Pixel.GetBrightness() < 0.5)
        List.Close()
    End Sub

    <Fact>
    Public Sub SaveTimesWarnsWithoutAFileNameAndWritesARecordAGeophone()
        ComputeTimes()
        Dim Main As New frmMain
        ' With an empty name, Save only warns; it opens no file dialog.
        TTFileName = ""
        Using Dialogs As New Answerer()
            Main.mnuSaveTimes.PerformClick()
            Assert.Equal({"No file name assigned; use Save As menu option."}, Dialogs.Seen)
        End Using
        TTFileName = Models.ModFile("")
        Main.mnuSaveTimes.PerformClick()
        ' Title, units, geophones and the two offsets, then offset, forward time and layer, reverse time and layer for each geophone.
        Dim Values = IO.File.ReadAllText(TTFileName).TrimEnd(","c, ControlChars.Cr, ControlChars.Lf).Split(","c)
        ' 5 header values plus 5 per geophone: 5 + 5 × 24 = 125.
        Assert.Equal(5 + 5 * Phones, Values.Length)
        Assert.Equal({"""Offsets""", """M""", "24", "0", "50"}, Values.Take(5))
        ' Skipping 5 + 5 × 23 = 120 values leaves geophone 24's record: offset 230, forward time
        ' and layer, then reverse time 100 and layer 1.
        Assert.Equal({"230", FwdArrivals(24).ToString, FwdLayerNum(24).ToString, "100", "1"}, Values.Skip(5 + 5 * 23))
    End Sub
End Class
