<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeoSec
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents picGeoSec As System.Windows.Forms.PictureBox
    Friend WithEvents lblFor As System.Windows.Forms.Label
    Friend WithEvents lblRev As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picGeoSec = New System.Windows.Forms.PictureBox
        Me.lblFor = New System.Windows.Forms.Label
        Me.lblRev = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.SuspendLayout()
        '
        'picGeoSec
        '
        Me.picGeoSec.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.picGeoSec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGeoSec.Location = New System.Drawing.Point(138, 99)
        Me.picGeoSec.Name = "picGeoSec"
        Me.picGeoSec.Size = New System.Drawing.Size(678, 448)
        Me.picGeoSec.TabIndex = 0
        Me.picGeoSec.TabStop = False
        '
        'lblFor
        '
        Me.lblFor.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblFor.Location = New System.Drawing.Point(99, 66)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.Size = New System.Drawing.Size(75, 17)
        Me.lblFor.TabIndex = 1
        Me.lblFor.Text = "Forward"
        Me.lblFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRev
        '
        Me.lblRev.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblRev.Location = New System.Drawing.Point(769, 66)
        Me.lblRev.Name = "lblRev"
        Me.lblRev.Size = New System.Drawing.Size(75, 17)
        Me.lblRev.TabIndex = 2
        Me.lblRev.Text = "Reverse"
        Me.lblRev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(403, 650)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(60, 25)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Text = "&Print"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(492, 650)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(60, 25)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "&Exit"
        '
        'frmGeoSec
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(955, 724)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.lblRev)
        Me.Controls.Add(Me.lblFor)
        Me.Controls.Add(Me.picGeoSec)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGeoSec"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Geologic Section"
        Me.ResumeLayout(False)

    End Sub

End Class
