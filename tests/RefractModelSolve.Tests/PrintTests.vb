Imports System.Drawing.Printing

''' <summary>
''' Printing the geologic section and the time-distance curve through each form's Print button,
''' its dialogs and its PrintDoc; the pages are kept in memory by a PreviewPrintController.
''' </summary>
Public Class PrintTests

    ''' <summary>Clicks Print and answers: graph only or with the report, the suggested axes, OK; two copies in the print dialog.</summary>
    Private Shared Function PrintPages(ByVal Print As Button, ByVal Doc As PrintDocument, ByVal Report As Boolean, ByVal Seen As List(Of String)) As Bitmap()
        Dim Preview As New PreviewPrintController
        Doc.PrintController = Preview
        Using Dialogs As New Answerer(Answer:=Sub(Dialog)
                                                  If TypeOf Dialog Is frmPrntSelect Then
                                                      CType(Dialog, frmPrntSelect).optGrafRept.Checked = Report
                                                      Answerer.Press(Dialog, "Accept")
                                                  ElseIf TypeOf Dialog Is frmAxesDim Then
                                                      Answerer.Press(Dialog, "Accept")
                                                  Else
                                                      If Dialog.Text = "Print" Then TwoCopies(Dialog)
                                                      Answerer.Press(Dialog, "OK")
                                                  End If
                                              End Sub)
            Print.PerformClick()
            Seen.AddRange(Dialogs.Seen)
        End Using
        Return Preview.GetPreviewPageInfo().Select(Function(Page) New Bitmap(Page.Image)).ToArray()
    End Function

    Private Shared Sub TwoCopies(ByVal Parent As Control)
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is NumericUpDown Then CType(Child, NumericUpDown).Value = 2 Else TwoCopies(Child)
        Next
    End Sub

    ''' <summary>Dark pixels in the lower half of the page, where only the model report is printed.</summary>
    Private Shared Function ReportInk(ByVal Page As Bitmap) As Integer
        Dim Count As Integer = 0
        For Y As Integer = Page.Height \ 2 To Page.Height - 1
            For X As Integer = 0 To Page.Width - 1
                Dim Pixel As Color = Page.GetPixel(X, Y)
                If Pixel.GetBrightness() < 0.5 AndAlso Pixel.A > 0 Then Count += 1
            Next
        Next
        Return Count
    End Function

    Private Const Axes As String = "Enter Distance and Depth Axes Dimensions for Geosection Plot"

    <Fact>
    Public Sub GeosectionPrintsWithAndWithoutTheReport()
        Models.Open(Models.FlatModel)
        ' A saved times file whose path is over 40 characters is shortened in the report.
        TTFileName = IO.Path.Combine(IO.Path.GetTempPath(), "a-long-travel-times-file-name-for-the-report.tt")
        Dim GeoSec As New frmGeoSec
        GeoSec.Show()
        Dim Seen As New List(Of String)
        Dim WithReport = PrintPages(GeoSec.cmdPrint, GeoSec.PrintDoc, True, Seen)
        Assert.True(PrntGrafRept AndAlso Not PrntGrafOnly)
        Dim GraphOnly = PrintPages(GeoSec.cmdPrint, GeoSec.PrintDoc, False, Seen)
        Assert.True(PrntGrafOnly AndAlso Not PrntGrafRept)
        ' The report skips the page setup dialog; the graph alone asks for it.
        Assert.Equal({"Select What to Print", Axes, "Print", "Select What to Print", Axes, "Page Setup", "Print"}, Seen)
        Assert.Single(WithReport)
        Assert.Single(GraphOnly)
        Assert.True(ReportInk(WithReport(0)) > 100)
        Assert.Equal(0, ReportInk(GraphOnly(0)))
        ' The copies chosen in the print dialog reach the document.
        Assert.Equal(2S, GeoSec.PrintDoc.PrinterSettings.Copies)
        GeoSec.Close()
    End Sub

    <Fact>
    Public Sub TimeDistanceCurvePrintsWithAndWithoutTheReport()
        Models.Open(Models.FlatModel)
        TTFileName = ""      ' as frmMain_Load leaves it while no times are saved
        Dim TD As New frmPlotTD
        TD.Show()
        Dim Seen As New List(Of String)
        Dim WithReport = PrintPages(TD.cmdPrint, TD.PrintDoc, True, Seen)
        Dim GraphOnly = PrintPages(TD.cmdPrint, TD.PrintDoc, False, Seen)
        Assert.Equal({"Select What to Print", Axes, "Page Setup", "Print", "Select What to Print", Axes, "Page Setup", "Print"}, Seen)
        Assert.True(ReportInk(WithReport(0)) > 100)
        Assert.Equal(0, ReportInk(GraphOnly(0)))
        Assert.Equal(2S, TD.PrintDoc.PrinterSettings.Copies)
        TD.Close()
    End Sub

    <Fact>
    Public Sub PrintedTimeTicksReachTheTimeScaleOfThePoints()
        ' The shot-to-shot time, 120 m at 230 m/s, is 522 ms: GetMaxTime gives 550, between two 20 ms ticks.
        Models.Open("""Slow"",""M"",1,12,5,5,10,230,100,0,5000")
        Dim TD As New frmPlotTD
        TD.Show()
        Dim PointScale As Single
        AddHandler TD.PrintDoc.PrintPage, Sub(sender, e) PointScale = Reach.Field(Of Single)(TD, "MaxTime")
        PrintPages(TD.cmdPrint, TD.PrintDoc, False, New List(Of String))
        TD.Close()
        Assert.Equal(560.0F, PointScale)
    End Sub

    <Fact>
    Public Sub CancelInPrintSelectionPrintsNothing()
        Models.Open(Models.FlatModel)
        Dim GeoSec As New frmGeoSec
        GeoSec.Show()
        Using Dialogs As New Answerer("Cancel")
            GeoSec.cmdPrint.PerformClick()
            Assert.Equal({"Select What to Print"}, Dialogs.Seen)
        End Using
        Assert.Equal(0, ChkErr)
        GeoSec.Close()
    End Sub
End Class
