<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrntSelect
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
    Friend WithEvents optGrafOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optGrafRept As System.Windows.Forms.RadioButton
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optGrafOnly = New System.Windows.Forms.RadioButton()
        Me.optGrafRept = New System.Windows.Forms.RadioButton()
        Me.cmdAccept = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optGrafOnly)
        Me.GroupBox1.Controls.Add(Me.optGrafRept)
        Me.GroupBox1.Location = New System.Drawing.Point(40, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 85)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print"
        '
        'optGrafOnly
        '
        Me.optGrafOnly.Checked = True
        Me.optGrafOnly.Location = New System.Drawing.Point(20, 22)
        Me.optGrafOnly.Name = "optGrafOnly"
        Me.optGrafOnly.Size = New System.Drawing.Size(260, 20)
        Me.optGrafOnly.TabIndex = 1
        Me.optGrafOnly.Text = "&Graph only"
        '
        'optGrafRept
        '
        Me.optGrafRept.Location = New System.Drawing.Point(20, 50)
        Me.optGrafRept.Name = "optGrafRept"
        Me.optGrafRept.Size = New System.Drawing.Size(260, 20)
        Me.optGrafRept.TabIndex = 2
        Me.optGrafRept.Text = "Graph with model &report (portrait)"
        '
        'cmdAccept
        '
        Me.cmdAccept.Location = New System.Drawing.Point(110, 130)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(60, 25)
        Me.cmdAccept.TabIndex = 3
        Me.cmdAccept.Text = "&Accept"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(210, 130)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmPrntSelect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(380, 175)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrntSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select What to Print"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
