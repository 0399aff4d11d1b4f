Partial Class frmPlotTD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.picTD = New System.Windows.Forms.PictureBox
        Me.lblFor = New System.Windows.Forms.Label
        Me.lblRev = New System.Windows.Forms.Label
        Me.cmdDrawLines = New System.Windows.Forms.Button
        Me.cmdEraseLines = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.panLayerNum = New System.Windows.Forms.Panel
        Me.lblLayerNum = New System.Windows.Forms.Label
        Me.panArrTime = New System.Windows.Forms.Panel
        Me.lblArrTime = New System.Windows.Forms.Label
        Me.panOffset = New System.Windows.Forms.Panel
        Me.lblOffset = New System.Windows.Forms.Label
        Me.panGeoNum = New System.Windows.Forms.Panel
        Me.lblGeoNum = New System.Windows.Forms.Label
        Me.panGeoStatus = New System.Windows.Forms.Panel
        Me.lblGeoStatus = New System.Windows.Forms.Label
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.panLayerNum.SuspendLayout()
        Me.panArrTime.SuspendLayout()
        Me.panOffset.SuspendLayout()
        Me.panGeoNum.SuspendLayout()
        Me.panGeoStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'picTD
        '
        Me.picTD.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        Me.picTD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTD.Cursor = System.Windows.Forms.Cursors.Cross
        Me.picTD.Location = New System.Drawing.Point(136, 70)
        Me.picTD.Name = "picTD"
        Me.picTD.Size = New System.Drawing.Size(635, 419)
        Me.picTD.TabIndex = 0
        Me.picTD.TabStop = False
        '
        'lblFor
        '
        Me.lblFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.Location = New System.Drawing.Point(91, 40)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.Size = New System.Drawing.Size(88, 21)
        Me.lblFor.TabIndex = 1
        Me.lblFor.Text = "Forward"
        Me.lblFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRev
        '
        Me.lblRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev.Location = New System.Drawing.Point(722, 40)
        Me.lblRev.Name = "lblRev"
        Me.lblRev.Size = New System.Drawing.Size(88, 21)
        Me.lblRev.TabIndex = 2
        Me.lblRev.Text = "Reverse"
        Me.lblRev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDrawLines
        '
        Me.cmdDrawLines.Location = New System.Drawing.Point(133, 592)
        Me.cmdDrawLines.Name = "cmdDrawLines"
        Me.cmdDrawLines.Size = New System.Drawing.Size(149, 25)
        Me.cmdDrawLines.TabIndex = 3
        Me.cmdDrawLines.Text = "&Draw Line Segments"
        '
        'cmdEraseLines
        '
        Me.cmdEraseLines.Location = New System.Drawing.Point(619, 592)
        Me.cmdEraseLines.Name = "cmdEraseLines"
        Me.cmdEraseLines.Size = New System.Drawing.Size(149, 25)
        Me.cmdEraseLines.TabIndex = 4
        Me.cmdEraseLines.Text = "&Erase Line Segments"
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(420, 592)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(60, 25)
        Me.cmdPrint.TabIndex = 5
        Me.cmdPrint.Text = "&Print"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(420, 637)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 25)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'panLayerNum
        '
        Me.panLayerNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panLayerNum.Controls.Add(Me.lblLayerNum)
        Me.panLayerNum.Location = New System.Drawing.Point(670, 715)
        Me.panLayerNum.Name = "panLayerNum"
        Me.panLayerNum.Size = New System.Drawing.Size(226, 29)
        Me.panLayerNum.TabIndex = 19
        Me.panLayerNum.Visible = False
        '
        'lblLayerNum
        '
        Me.lblLayerNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayerNum.Location = New System.Drawing.Point(3, 4)
        Me.lblLayerNum.Name = "lblLayerNum"
        Me.lblLayerNum.Size = New System.Drawing.Size(185, 16)
        Me.lblLayerNum.TabIndex = 0
        Me.lblLayerNum.Text = "Computed Layer No:"
        '
        'panArrTime
        '
        Me.panArrTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panArrTime.Controls.Add(Me.lblArrTime)
        Me.panArrTime.Location = New System.Drawing.Point(434, 711)
        Me.panArrTime.Name = "panArrTime"
        Me.panArrTime.Size = New System.Drawing.Size(240, 29)
        Me.panArrTime.TabIndex = 18
        Me.panArrTime.Visible = False
        '
        'lblArrTime
        '
        Me.lblArrTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArrTime.Location = New System.Drawing.Point(3, 4)
        Me.lblArrTime.Name = "lblArrTime"
        Me.lblArrTime.Size = New System.Drawing.Size(199, 16)
        Me.lblArrTime.TabIndex = 0
        Me.lblArrTime.Text = "Arrival Time:"
        '
        'panOffset
        '
        Me.panOffset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panOffset.Controls.Add(Me.lblOffset)
        Me.panOffset.Location = New System.Drawing.Point(226, 711)
        Me.panOffset.Name = "panOffset"
        Me.panOffset.Size = New System.Drawing.Size(201, 29)
        Me.panOffset.TabIndex = 17
        Me.panOffset.Visible = False
        '
        'lblOffset
        '
        Me.lblOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffset.Location = New System.Drawing.Point(3, 4)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(160, 16)
        Me.lblOffset.TabIndex = 0
        Me.lblOffset.Text = "Offset:"
        '
        'panGeoNum
        '
        Me.panGeoNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panGeoNum.Controls.Add(Me.lblGeoNum)
        Me.panGeoNum.Location = New System.Drawing.Point(17, 707)
        Me.panGeoNum.Name = "panGeoNum"
        Me.panGeoNum.Size = New System.Drawing.Size(188, 29)
        Me.panGeoNum.TabIndex = 16
        Me.panGeoNum.Visible = False
        '
        'lblGeoNum
        '
        Me.lblGeoNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeoNum.Location = New System.Drawing.Point(4, 4)
        Me.lblGeoNum.Name = "lblGeoNum"
        Me.lblGeoNum.Size = New System.Drawing.Size(160, 16)
        Me.lblGeoNum.TabIndex = 0
        Me.lblGeoNum.Text = "Geophone No:"
        '
        'panGeoStatus
        '
        Me.panGeoStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panGeoStatus.Controls.Add(Me.lblGeoStatus)
        Me.panGeoStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panGeoStatus.Location = New System.Drawing.Point(0, 753)
        Me.panGeoStatus.Name = "panGeoStatus"
        Me.panGeoStatus.Size = New System.Drawing.Size(901, 29)
        Me.panGeoStatus.TabIndex = 15
        '
        'lblGeoStatus
        '
        Me.lblGeoStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeoStatus.Location = New System.Drawing.Point(102, 3)
        Me.lblGeoStatus.Name = "lblGeoStatus"
        Me.lblGeoStatus.Size = New System.Drawing.Size(693, 18)
        Me.lblGeoStatus.TabIndex = 0
        Me.lblGeoStatus.Text = "Use cross-hair to identify geophones; click RIGHT mouse button for parameters; cl" & _
        "ick LEFT button to draw lines"
        Me.lblGeoStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPlotTD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(901, 782)
        Me.Controls.Add(Me.panLayerNum)
        Me.Controls.Add(Me.panArrTime)
        Me.Controls.Add(Me.panOffset)
        Me.Controls.Add(Me.panGeoNum)
        Me.Controls.Add(Me.panGeoStatus)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdEraseLines)
        Me.Controls.Add(Me.cmdDrawLines)
        Me.Controls.Add(Me.lblRev)
        Me.Controls.Add(Me.lblFor)
        Me.Controls.Add(Me.picTD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlotTD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time-Distance Curve"
        Me.panLayerNum.ResumeLayout(False)
        Me.panArrTime.ResumeLayout(False)
        Me.panOffset.ResumeLayout(False)
        Me.panGeoNum.ResumeLayout(False)
        Me.panGeoStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picTD As System.Windows.Forms.PictureBox
    Friend WithEvents lblFor As System.Windows.Forms.Label
    Friend WithEvents lblRev As System.Windows.Forms.Label
    Friend WithEvents cmdDrawLines As System.Windows.Forms.Button
    Friend WithEvents cmdEraseLines As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents panLayerNum As System.Windows.Forms.Panel
    Friend WithEvents lblLayerNum As System.Windows.Forms.Label
    Friend WithEvents panArrTime As System.Windows.Forms.Panel
    Friend WithEvents lblArrTime As System.Windows.Forms.Label
    Friend WithEvents panOffset As System.Windows.Forms.Panel
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents panGeoNum As System.Windows.Forms.Panel
    Friend WithEvents lblGeoNum As System.Windows.Forms.Label
    Friend WithEvents panGeoStatus As System.Windows.Forms.Panel
    Friend WithEvents lblGeoStatus As System.Windows.Forms.Label
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog

End Class
