' Shows first-arrival times for a geophone spread as a four-column table: label, offset, forward
' time and reverse time. On load the form fills a spreadsheet grid from shared values: Phones,
' PhoneSpacing, SprdLen, FwdArrivals, RvsArrivals and Units. The Print button makes PrintDoc raise
' PrintPage, which hands off to PrntArrivalTimes to draw the same rows on one page. Both views
' read RvsArrivals from the far end, so the reverse shot lines up with each geophone's position.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Public Class frmListTimes
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' A fresh PrinterSettings resets the dialog to the default printer each time, rather
            ' than keeping the last choice.
            PrintDialog.PrinterSettings = New PrinterSettings
            Select Case PrintDialog.ShowDialog()
                Case System.Windows.Forms.DialogResult.OK
                    PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
                    ' Print raises PrintPage once, and HasMorePages is never set, so everything
                    ' must fit on one page.
                    PrintDoc.Print()
                Case System.Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        Catch excp As Exception
            MessageBox.Show("Print operation failed " & vbCrLf & excp.Message, "Printing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        PrntArrivalTimes(e)

    End Sub
    Private Sub frmListTimes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer, LastRow As Integer
        ' There is one row per geophone plus the two shot points: row 0 is Forward and the last
        ' row is Reverse. With Phones = 3 there are 5 rows, and rows 1 to 3 are labelled 1, 2 and
        ' 3.
        sprdTimes.Sheets(0).RowCount = Phones + 2
        With sprdTimes.Sheets(0)
            If Units = "E" Then
                .ColumnHeader.Cells(0, 1).Text = " Offset (ft)"
            Else
                .ColumnHeader.Cells(0, 1).Text = " Offset (m)"
            End If
            .Cells(0, 0).Text = "Forward"
            For i = 1 To .RowCount - 2
                .Cells(i, 0).Text = i.ToString
            Next

            .Cells(.RowCount - 1, 0).Text = "Reverse"
            .Cells(0, 1).Value = 0.0F
            For i = 1 To Phones
                .Cells(i, 1).Value = PhoneSpacing(i)
            Next
            ' The reverse shot sits at the spread length, after the last geophone's offset.
            .Cells(Phones + 1, 1).Value = SprdLen


            .Cells(0, 2).Value = 0.0F
            For i = 1 To Phones + 1
                .Cells(i, 2).Value = FwdArrivals(i)
            Next

            ' Reverse times are read backwards. With Phones = 3, LastRow = 4, so rows 0 to 4 get
            ' RvsArrivals(4) down to RvsArrivals(0).
            LastRow = Phones + 1
            For i = 0 To Phones + 1
                .Cells(i, 3).Value = RvsArrivals(LastRow - i)
            Next
            ' This replaces the RvsArrivals(0) written above: the reverse shot point's own reverse
            ' time is shown as zero.
            .Cells(.RowCount - 1, 3).Value = 0.0F

        End With
    End Sub
    Private Sub PrntArrivalTimes(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pFont As New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        Dim pFont2 As New System.Drawing.Font("Courier New", 10, FontStyle.Underline)
        Dim pFont_3_Header As New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        Dim pFont_4_SubHdr As New System.Drawing.Font("Courier New", 11, FontStyle.Bold)

        Try
            'use inch as unit for this sub routine
            e.Graphics.PageUnit = GraphicsUnit.Inch
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

            Dim LeftMargin As Single, RightMargin As Single, TopMargin As Single, BottomMargin As Single
            With Me.PrintDoc.DefaultPageSettings.Margins
                ' Margins are stored in hundredths of an inch, so dividing by 100 gives inches to
                ' match PageUnit.
                LeftMargin = CSng(.Left / 100)
                RightMargin = CSng(.Right / 100)
                TopMargin = CSng(.Top / 100)
                BottomMargin = CSng(.Bottom / 100)
            End With

            Dim PageWidth As Single, PageHeight As Single
            With Me.PrintDoc.DefaultPageSettings.PaperSize
                ' This gives the printable width in inches. For example, a paper width of 850 with
                ' 100 on each side gives 8.5 - 1 - 1 = 6.5.
                PageWidth = CSng(.Width / 100 - LeftMargin - RightMargin)
                PageHeight = CSng(.Height / 100 - TopMargin - BottomMargin)
            End With

            Dim PrintString As String
            Dim PrintLocX As Single, PrintLocY As Single, NewLineSpace As Single = 0.2F
            PrintString = "First Arrival Times"
            Dim sizef As SizeF = e.Graphics.MeasureString(PrintString, pFont_3_Header)
            ' The string is centred within the printable width, offset by the left margin.
            PrintLocX = LeftMargin + (PageWidth - sizef.Width) / 2
            PrintLocY = TopMargin
            e.Graphics.DrawString(PrintString, pFont_3_Header, Brushes.Black, PrintLocX, PrintLocY)

            PrintString = "Project: " & ProjTitle
            sizef = e.Graphics.MeasureString(PrintString, pFont_4_SubHdr)
            PrintLocX = LeftMargin + (PageWidth - sizef.Width) / 2
            ' The header spacings come from NewLineSpace. This gap is 0.3 in, the column header
            ' sits 0.4 in lower, and data rows are 0.15 in apart.
            PrintLocY = PrintLocY + NewLineSpace * 1.5F
            e.Graphics.DrawString(PrintString, pFont_4_SubHdr, Brushes.Black, PrintLocX, PrintLocY)

            If Units = "E" Then
                PrintString = "Geophone No.    Offset (ft)    Forward Time (ms)    Reverse Time (ms)"
            Else
                PrintString = "Geophone No.    Offset (m)     Forward Time (ms)    Reverse Time (ms)"
            End If

            sizef = e.Graphics.MeasureString(PrintString, pFont2)
            PrintLocX = LeftMargin + (PageWidth - sizef.Width) / 2
            PrintLocY = PrintLocY + NewLineSpace * 2
            e.Graphics.DrawString(PrintString, pFont2, Brushes.Black, PrintLocX, PrintLocY)

            PrintLocY = PrintLocY + NewLineSpace
            Dim temp As Single = 0.0F
            ' Columns are placed in inches from the centred header's left edge.
            Dim xPhone As Single = PrintLocX + 0.4F
            Dim xOffset As Single = PrintLocX + 1.4F
            Dim xFwdTime As Single = PrintLocX + 2.9F
            Dim xRvsTime As Single = PrintLocX + 4.7F

            'print offset zero data
            n = Phones + 1

            For i = 0 To Phones + 1
                If i = 0 Then 'print forward line data
                    ' The label starts 0.2 in further left, so the seven-letter word lines up
                    ' under the heading.
                    e.Graphics.DrawString("Forward", pFont, Brushes.Black, xPhone - 0.2F, PrintLocY)
                    ' PadLeft right-aligns each value in a fixed width. This only gives even
                    ' columns because Courier New is monospaced.
                    e.Graphics.DrawString(temp.ToString("###0.0").PadLeft(6, " "c), pFont, Brushes.Black, xOffset, PrintLocY)
                    e.Graphics.DrawString(temp.ToString("###0.#0").PadLeft(7, " "c), pFont, Brushes.Black, xFwdTime, PrintLocY)

                    e.Graphics.DrawString( _
                    RvsArrivals(Phones + 1).ToString("###0.#0").PadLeft(7, " "c), _
                    pFont, Brushes.Black, xRvsTime, PrintLocY)
                ElseIf i > 0 And i <= Phones Then 'print geophone text
                    e.Graphics.DrawString(i.ToString("##").PadLeft(2, " "c), pFont, Brushes.Black, xPhone, PrintLocY)
                    e.Graphics.DrawString(PhoneSpacing(i).ToString("###0.0").PadLeft(6, " "c), pFont, Brushes.Black, xOffset, PrintLocY)
                    e.Graphics.DrawString(FwdArrivals(i).ToString("###0.#0").PadLeft(7, " "c), pFont, Brushes.Black, xFwdTime, PrintLocY)
                    ' For geophone i this prints RvsArrivals(n - i). With Phones = 3, geophone 1
                    ' shows RvsArrivals(3).
                    e.Graphics.DrawString(RvsArrivals(n - i).ToString("###0.#0").PadLeft(7, " "c), pFont, Brushes.Black, xRvsTime, PrintLocY)
                ElseIf i = Phones + 1 Then 'print reverse line data
                    e.Graphics.DrawString("Reverse", pFont, Brushes.Black, xPhone - 0.2F, PrintLocY)
                    e.Graphics.DrawString(SprdLen.ToString("###0.0").PadLeft(6, " "c), pFont, Brushes.Black, xOffset, PrintLocY)
                    ' Here i equals Phones + 1, so this prints the forward time at the reverse
                    ' shot point.
                    e.Graphics.DrawString(FwdArrivals(i).ToString("###0.#0").PadLeft(7, " "c), pFont, Brushes.Black, xFwdTime, PrintLocY)
                    e.Graphics.DrawString(temp.ToString("###0.#0").PadLeft(7, " "c), pFont, Brushes.Black, xRvsTime, PrintLocY)
                End If
                PrintLocY = PrintLocY + NewLineSpace * 0.75F 'shortest spacing is line height

            Next



        Catch excp As Exception
            MessageBox.Show("Print operation failed " & vbCrLf & excp.Message, "Printing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The failure is also recorded in ChkErr, besides the message box.
            ChkErr = 1
        End Try
        ' The fonts are disposed after the Try block, so this runs whether or not drawing failed.
        pFont.Dispose() : pFont2.Dispose() : pFont_3_Header.Dispose() : pFont_4_SubHdr.Dispose()
    End Sub
End Class
