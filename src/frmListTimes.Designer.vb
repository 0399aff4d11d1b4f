Partial Class frmListTimes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents sprdTimes As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdTimes_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmListTimes))
        Me.sprdTimes = New FarPoint.Win.Spread.FpSpread
        Me.sprdTimes_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument
        CType(Me.sprdTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdTimes_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sprdTimes
        '
        Me.sprdTimes.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdTimes.Location = New System.Drawing.Point(53, 43)
        Me.sprdTimes.Name = "sprdTimes"
        Me.sprdTimes.Sheets.Add(Me.sprdTimes_Sheet1)
        Me.sprdTimes.Size = New System.Drawing.Size(436, 402)
        Me.sprdTimes.TabIndex = 0
        Me.sprdTimes.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
        Me.sprdTimes.TabStripRatio = 0.5
        '
        'sprdTimes_Sheet1
        '
        Me.sprdTimes_Sheet1.Models = CType(resources.GetObject("sprdTimes_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.sprdTimes_Sheet1.SheetName = "Sheet1"
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(201, 503)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(60, 25)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "&Print"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(281, 503)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 25)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'frmListTimes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(543, 572)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.sprdTimes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListTimes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Computed Travel Times"
        CType(Me.sprdTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdTimes_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
