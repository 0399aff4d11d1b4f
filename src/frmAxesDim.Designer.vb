<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAxesDim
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSize As System.Windows.Forms.CheckBox
    Friend WithEvents editxAxis As System.Windows.Forms.TextBox
    Friend WithEvents edityAxis As System.Windows.Forms.TextBox
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblXaxis As System.Windows.Forms.Label
    Friend WithEvents lblYaxis As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSize = New System.Windows.Forms.CheckBox()
        Me.lblXaxis = New System.Windows.Forms.Label()
        Me.lblYaxis = New System.Windows.Forms.Label()
        Me.editxAxis = New System.Windows.Forms.TextBox()
        Me.edityAxis = New System.Windows.Forms.TextBox()
        Me.cmdAccept = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSize)
        Me.GroupBox1.Location = New System.Drawing.Point(60, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 59)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkSize
        '
        Me.chkSize.Checked = True
        Me.chkSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSize.Location = New System.Drawing.Point(14, 21)
        Me.chkSize.Name = "chkSize"
        Me.chkSize.Size = New System.Drawing.Size(312, 18)
        Me.chkSize.TabIndex = 1
        Me.chkSize.Text = "&Suggested: Distance Axis = 5 in;  Depth Axis = 3.5 in"
        '
        'lblXaxis
        '
        Me.lblXaxis.Enabled = False
        Me.lblXaxis.Location = New System.Drawing.Point(112, 117)
        Me.lblXaxis.Name = "lblXaxis"
        Me.lblXaxis.Size = New System.Drawing.Size(174, 18)
        Me.lblXaxis.TabIndex = 1
        Me.lblXaxis.Text = "Distance Axis Length in Inches:"
        Me.lblXaxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblYaxis
        '
        Me.lblYaxis.Enabled = False
        Me.lblYaxis.Location = New System.Drawing.Point(112, 149)
        Me.lblYaxis.Name = "lblYaxis"
        Me.lblYaxis.Size = New System.Drawing.Size(174, 18)
        Me.lblYaxis.TabIndex = 2
        Me.lblYaxis.Text = "Depth Axis Length in Inches:"
        Me.lblYaxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'editxAxis
        '
        Me.editxAxis.BackColor = System.Drawing.SystemColors.Control
        Me.editxAxis.Enabled = False
        Me.editxAxis.Location = New System.Drawing.Point(289, 117)
        Me.editxAxis.Name = "editxAxis"
        Me.editxAxis.Size = New System.Drawing.Size(56, 20)
        Me.editxAxis.TabIndex = 3
        Me.editxAxis.Text = ""
        '
        'edityAxis
        '
        Me.edityAxis.BackColor = System.Drawing.SystemColors.Control
        Me.edityAxis.Enabled = False
        Me.edityAxis.Location = New System.Drawing.Point(289, 149)
        Me.edityAxis.Name = "edityAxis"
        Me.edityAxis.Size = New System.Drawing.Size(56, 20)
        Me.edityAxis.TabIndex = 4
        Me.edityAxis.Text = ""
        '
        'cmdAccept
        '
        Me.cmdAccept.Location = New System.Drawing.Point(169, 203)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(60, 25)
        Me.cmdAccept.TabIndex = 5
        Me.cmdAccept.Text = "&Accept"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(252, 203)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmAxesDim
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(481, 266)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.edityAxis)
        Me.Controls.Add(Me.editxAxis)
        Me.Controls.Add(Me.lblYaxis)
        Me.Controls.Add(Me.lblXaxis)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAxesDim"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Distance and Depth Axes Dimensions for Geosection Plot"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
