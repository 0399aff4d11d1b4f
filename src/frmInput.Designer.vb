<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInput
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
    Friend WithEvents grpUnits As System.Windows.Forms.GroupBox
    Friend WithEvents grpDipOrRvs As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents optEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents optMetric As System.Windows.Forms.RadioButton
    Friend WithEvents lblInterfaces As System.Windows.Forms.Label
    Friend WithEvents txtInterfaces As System.Windows.Forms.TextBox
    Friend WithEvents lblPhones As System.Windows.Forms.Label
    Friend WithEvents txtPhones As System.Windows.Forms.TextBox
    Friend WithEvents lblFwdOffset As System.Windows.Forms.Label
    Friend WithEvents txtFwdOffset As System.Windows.Forms.TextBox
    Friend WithEvents lblRvsOffset As System.Windows.Forms.Label
    Friend WithEvents txtRvsOffset As System.Windows.Forms.TextBox
    Friend WithEvents lblSpacing As System.Windows.Forms.Label
    Friend WithEvents txtSpacing As System.Windows.Forms.TextBox
    Friend WithEvents optByDip As System.Windows.Forms.RadioButton
    Friend WithEvents optByRvsDepth As System.Windows.Forms.RadioButton
    Friend WithEvents lblInterface As System.Windows.Forms.Label
    Friend WithEvents lblVel As System.Windows.Forms.Label
    Friend WithEvents lblFwdDepth As System.Windows.Forms.Label
    Friend WithEvents lblDipOrRvs As System.Windows.Forms.Label
    Friend WithEvents lblRow1 As System.Windows.Forms.Label
    Friend WithEvents txtVel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFwdDepth1 As System.Windows.Forms.TextBox
    Friend WithEvents txtThird1 As System.Windows.Forms.TextBox
    Friend WithEvents lblRow2 As System.Windows.Forms.Label
    Friend WithEvents txtVel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFwdDepth2 As System.Windows.Forms.TextBox
    Friend WithEvents txtThird2 As System.Windows.Forms.TextBox
    Friend WithEvents lblRow3 As System.Windows.Forms.Label
    Friend WithEvents txtVel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFwdDepth3 As System.Windows.Forms.TextBox
    Friend WithEvents txtThird3 As System.Windows.Forms.TextBox
    Friend WithEvents lblRow4 As System.Windows.Forms.Label
    Friend WithEvents txtVel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFwdDepth4 As System.Windows.Forms.TextBox
    Friend WithEvents txtThird4 As System.Windows.Forms.TextBox
    Friend WithEvents lblRow5 As System.Windows.Forms.Label
    Friend WithEvents txtVel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFwdDepth5 As System.Windows.Forms.TextBox
    Friend WithEvents txtThird5 As System.Windows.Forms.TextBox
    Friend WithEvents lblVelBottom As System.Windows.Forms.Label
    Friend WithEvents txtVelBottom As System.Windows.Forms.TextBox
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpUnits = New System.Windows.Forms.GroupBox()
        Me.grpDipOrRvs = New System.Windows.Forms.GroupBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.optEnglish = New System.Windows.Forms.RadioButton()
        Me.optMetric = New System.Windows.Forms.RadioButton()
        Me.lblInterfaces = New System.Windows.Forms.Label()
        Me.txtInterfaces = New System.Windows.Forms.TextBox()
        Me.lblPhones = New System.Windows.Forms.Label()
        Me.txtPhones = New System.Windows.Forms.TextBox()
        Me.lblFwdOffset = New System.Windows.Forms.Label()
        Me.txtFwdOffset = New System.Windows.Forms.TextBox()
        Me.lblRvsOffset = New System.Windows.Forms.Label()
        Me.txtRvsOffset = New System.Windows.Forms.TextBox()
        Me.lblSpacing = New System.Windows.Forms.Label()
        Me.txtSpacing = New System.Windows.Forms.TextBox()
        Me.optByDip = New System.Windows.Forms.RadioButton()
        Me.optByRvsDepth = New System.Windows.Forms.RadioButton()
        Me.lblInterface = New System.Windows.Forms.Label()
        Me.lblVel = New System.Windows.Forms.Label()
        Me.lblFwdDepth = New System.Windows.Forms.Label()
        Me.lblDipOrRvs = New System.Windows.Forms.Label()
        Me.lblRow1 = New System.Windows.Forms.Label()
        Me.txtVel1 = New System.Windows.Forms.TextBox()
        Me.txtFwdDepth1 = New System.Windows.Forms.TextBox()
        Me.txtThird1 = New System.Windows.Forms.TextBox()
        Me.lblRow2 = New System.Windows.Forms.Label()
        Me.txtVel2 = New System.Windows.Forms.TextBox()
        Me.txtFwdDepth2 = New System.Windows.Forms.TextBox()
        Me.txtThird2 = New System.Windows.Forms.TextBox()
        Me.lblRow3 = New System.Windows.Forms.Label()
        Me.txtVel3 = New System.Windows.Forms.TextBox()
        Me.txtFwdDepth3 = New System.Windows.Forms.TextBox()
        Me.txtThird3 = New System.Windows.Forms.TextBox()
        Me.lblRow4 = New System.Windows.Forms.Label()
        Me.txtVel4 = New System.Windows.Forms.TextBox()
        Me.txtFwdDepth4 = New System.Windows.Forms.TextBox()
        Me.txtThird4 = New System.Windows.Forms.TextBox()
        Me.lblRow5 = New System.Windows.Forms.Label()
        Me.txtVel5 = New System.Windows.Forms.TextBox()
        Me.txtFwdDepth5 = New System.Windows.Forms.TextBox()
        Me.txtThird5 = New System.Windows.Forms.TextBox()
        Me.lblVelBottom = New System.Windows.Forms.Label()
        Me.txtVelBottom = New System.Windows.Forms.TextBox()
        Me.cmdAccept = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpUnits.SuspendLayout()
        Me.grpDipOrRvs.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpUnits
        '
        Me.grpUnits.Controls.Add(Me.optEnglish)
        Me.grpUnits.Controls.Add(Me.optMetric)
        Me.grpUnits.Location = New System.Drawing.Point(20, 50)
        Me.grpUnits.Name = "grpUnits"
        Me.grpUnits.Size = New System.Drawing.Size(330, 50)
        Me.grpUnits.TabIndex = 4
        Me.grpUnits.TabStop = False
        Me.grpUnits.Text = "Units"
        '
        'grpDipOrRvs
        '
        Me.grpDipOrRvs.Controls.Add(Me.optByDip)
        Me.grpDipOrRvs.Controls.Add(Me.optByRvsDepth)
        Me.grpDipOrRvs.Location = New System.Drawing.Point(20, 210)
        Me.grpDipOrRvs.Name = "grpDipOrRvs"
        Me.grpDipOrRvs.Size = New System.Drawing.Size(330, 50)
        Me.grpDipOrRvs.TabIndex = 16
        Me.grpDipOrRvs.TabStop = False
        Me.grpDipOrRvs.Text = "Enter for each interface"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(130, 18)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Project Title:"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(155, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(380, 20)
        Me.txtTitle.TabIndex = 3
        '
        'optEnglish
        '
        Me.optEnglish.Location = New System.Drawing.Point(15, 18)
        Me.optEnglish.Name = "optEnglish"
        Me.optEnglish.Size = New System.Drawing.Size(130, 20)
        Me.optEnglish.TabIndex = 0
        Me.optEnglish.Text = "&English (ft)"
        '
        'optMetric
        '
        Me.optMetric.Location = New System.Drawing.Point(165, 18)
        Me.optMetric.Name = "optMetric"
        Me.optMetric.Size = New System.Drawing.Size(130, 20)
        Me.optMetric.TabIndex = 1
        Me.optMetric.Text = "&Metric (m)"
        '
        'lblInterfaces
        '
        Me.lblInterfaces.Location = New System.Drawing.Point(20, 115)
        Me.lblInterfaces.Name = "lblInterfaces"
        Me.lblInterfaces.Size = New System.Drawing.Size(180, 18)
        Me.lblInterfaces.TabIndex = 6
        Me.lblInterfaces.Text = "Number of Interfaces (1-5):"
        Me.lblInterfaces.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInterfaces
        '
        Me.txtInterfaces.Location = New System.Drawing.Point(205, 115)
        Me.txtInterfaces.Name = "txtInterfaces"
        Me.txtInterfaces.Size = New System.Drawing.Size(50, 20)
        Me.txtInterfaces.TabIndex = 7
        '
        'lblPhones
        '
        Me.lblPhones.Location = New System.Drawing.Point(270, 115)
        Me.lblPhones.Name = "lblPhones"
        Me.lblPhones.Size = New System.Drawing.Size(190, 18)
        Me.lblPhones.TabIndex = 8
        Me.lblPhones.Text = "Number of Geophones (1-48):"
        Me.lblPhones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhones
        '
        Me.txtPhones.Location = New System.Drawing.Point(465, 115)
        Me.txtPhones.Name = "txtPhones"
        Me.txtPhones.Size = New System.Drawing.Size(50, 20)
        Me.txtPhones.TabIndex = 9
        '
        'lblFwdOffset
        '
        Me.lblFwdOffset.Location = New System.Drawing.Point(20, 145)
        Me.lblFwdOffset.Name = "lblFwdOffset"
        Me.lblFwdOffset.Size = New System.Drawing.Size(180, 18)
        Me.lblFwdOffset.TabIndex = 10
        Me.lblFwdOffset.Text = "Forward Shot Offset:"
        Me.lblFwdOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFwdOffset
        '
        Me.txtFwdOffset.Location = New System.Drawing.Point(205, 145)
        Me.txtFwdOffset.Name = "txtFwdOffset"
        Me.txtFwdOffset.Size = New System.Drawing.Size(50, 20)
        Me.txtFwdOffset.TabIndex = 11
        '
        'lblRvsOffset
        '
        Me.lblRvsOffset.Location = New System.Drawing.Point(270, 145)
        Me.lblRvsOffset.Name = "lblRvsOffset"
        Me.lblRvsOffset.Size = New System.Drawing.Size(190, 18)
        Me.lblRvsOffset.TabIndex = 12
        Me.lblRvsOffset.Text = "Reverse Shot Offset:"
        Me.lblRvsOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRvsOffset
        '
        Me.txtRvsOffset.Location = New System.Drawing.Point(465, 145)
        Me.txtRvsOffset.Name = "txtRvsOffset"
        Me.txtRvsOffset.Size = New System.Drawing.Size(50, 20)
        Me.txtRvsOffset.TabIndex = 13
        '
        'lblSpacing
        '
        Me.lblSpacing.Location = New System.Drawing.Point(20, 175)
        Me.lblSpacing.Name = "lblSpacing"
        Me.lblSpacing.Size = New System.Drawing.Size(180, 18)
        Me.lblSpacing.TabIndex = 14
        Me.lblSpacing.Text = "Geophone Spacing:"
        Me.lblSpacing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSpacing
        '
        Me.txtSpacing.Location = New System.Drawing.Point(205, 175)
        Me.txtSpacing.Name = "txtSpacing"
        Me.txtSpacing.Size = New System.Drawing.Size(50, 20)
        Me.txtSpacing.TabIndex = 15
        '
        'optByDip
        '
        Me.optByDip.Location = New System.Drawing.Point(15, 18)
        Me.optByDip.Name = "optByDip"
        Me.optByDip.Size = New System.Drawing.Size(130, 20)
        Me.optByDip.TabIndex = 0
        Me.optByDip.Text = "&Dip (degrees)"
        '
        'optByRvsDepth
        '
        Me.optByRvsDepth.Location = New System.Drawing.Point(165, 18)
        Me.optByRvsDepth.Name = "optByRvsDepth"
        Me.optByRvsDepth.Size = New System.Drawing.Size(130, 20)
        Me.optByRvsDepth.TabIndex = 1
        Me.optByRvsDepth.Text = "&Reverse depth"
        '
        'lblInterface
        '
        Me.lblInterface.Location = New System.Drawing.Point(40, 275)
        Me.lblInterface.Name = "lblInterface"
        Me.lblInterface.Size = New System.Drawing.Size(70, 18)
        Me.lblInterface.TabIndex = 18
        Me.lblInterface.Text = "Interface"
        '
        'lblVel
        '
        Me.lblVel.Location = New System.Drawing.Point(130, 275)
        Me.lblVel.Name = "lblVel"
        Me.lblVel.Size = New System.Drawing.Size(100, 18)
        Me.lblVel.TabIndex = 19
        Me.lblVel.Text = "Velocity Above"
        '
        'lblFwdDepth
        '
        Me.lblFwdDepth.Location = New System.Drawing.Point(250, 275)
        Me.lblFwdDepth.Name = "lblFwdDepth"
        Me.lblFwdDepth.Size = New System.Drawing.Size(100, 18)
        Me.lblFwdDepth.TabIndex = 20
        Me.lblFwdDepth.Text = "Forward Depth"
        '
        'lblDipOrRvs
        '
        Me.lblDipOrRvs.Location = New System.Drawing.Point(370, 275)
        Me.lblDipOrRvs.Name = "lblDipOrRvs"
        Me.lblDipOrRvs.Size = New System.Drawing.Size(100, 18)
        Me.lblDipOrRvs.TabIndex = 21
        Me.lblDipOrRvs.Text = "Reverse Depth"
        '
        'lblRow1
        '
        Me.lblRow1.Location = New System.Drawing.Point(40, 300)
        Me.lblRow1.Name = "lblRow1"
        Me.lblRow1.Size = New System.Drawing.Size(40, 18)
        Me.lblRow1.TabIndex = 22
        Me.lblRow1.Text = "1"
        '
        'txtVel1
        '
        Me.txtVel1.Location = New System.Drawing.Point(130, 300)
        Me.txtVel1.Name = "txtVel1"
        Me.txtVel1.Size = New System.Drawing.Size(90, 20)
        Me.txtVel1.TabIndex = 23
        '
        'txtFwdDepth1
        '
        Me.txtFwdDepth1.Location = New System.Drawing.Point(250, 300)
        Me.txtFwdDepth1.Name = "txtFwdDepth1"
        Me.txtFwdDepth1.Size = New System.Drawing.Size(90, 20)
        Me.txtFwdDepth1.TabIndex = 24
        '
        'txtThird1
        '
        Me.txtThird1.Location = New System.Drawing.Point(370, 300)
        Me.txtThird1.Name = "txtThird1"
        Me.txtThird1.Size = New System.Drawing.Size(90, 20)
        Me.txtThird1.TabIndex = 25
        '
        'lblRow2
        '
        Me.lblRow2.Location = New System.Drawing.Point(40, 328)
        Me.lblRow2.Name = "lblRow2"
        Me.lblRow2.Size = New System.Drawing.Size(40, 18)
        Me.lblRow2.TabIndex = 26
        Me.lblRow2.Text = "2"
        '
        'txtVel2
        '
        Me.txtVel2.Location = New System.Drawing.Point(130, 328)
        Me.txtVel2.Name = "txtVel2"
        Me.txtVel2.Size = New System.Drawing.Size(90, 20)
        Me.txtVel2.TabIndex = 27
        '
        'txtFwdDepth2
        '
        Me.txtFwdDepth2.Location = New System.Drawing.Point(250, 328)
        Me.txtFwdDepth2.Name = "txtFwdDepth2"
        Me.txtFwdDepth2.Size = New System.Drawing.Size(90, 20)
        Me.txtFwdDepth2.TabIndex = 28
        '
        'txtThird2
        '
        Me.txtThird2.Location = New System.Drawing.Point(370, 328)
        Me.txtThird2.Name = "txtThird2"
        Me.txtThird2.Size = New System.Drawing.Size(90, 20)
        Me.txtThird2.TabIndex = 29
        '
        'lblRow3
        '
        Me.lblRow3.Location = New System.Drawing.Point(40, 356)
        Me.lblRow3.Name = "lblRow3"
        Me.lblRow3.Size = New System.Drawing.Size(40, 18)
        Me.lblRow3.TabIndex = 30
        Me.lblRow3.Text = "3"
        '
        'txtVel3
        '
        Me.txtVel3.Location = New System.Drawing.Point(130, 356)
        Me.txtVel3.Name = "txtVel3"
        Me.txtVel3.Size = New System.Drawing.Size(90, 20)
        Me.txtVel3.TabIndex = 31
        '
        'txtFwdDepth3
        '
        Me.txtFwdDepth3.Location = New System.Drawing.Point(250, 356)
        Me.txtFwdDepth3.Name = "txtFwdDepth3"
        Me.txtFwdDepth3.Size = New System.Drawing.Size(90, 20)
        Me.txtFwdDepth3.TabIndex = 32
        '
        'txtThird3
        '
        Me.txtThird3.Location = New System.Drawing.Point(370, 356)
        Me.txtThird3.Name = "txtThird3"
        Me.txtThird3.Size = New System.Drawing.Size(90, 20)
        Me.txtThird3.TabIndex = 33
        '
        'lblRow4
        '
        Me.lblRow4.Location = New System.Drawing.Point(40, 384)
        Me.lblRow4.Name = "lblRow4"
        Me.lblRow4.Size = New System.Drawing.Size(40, 18)
        Me.lblRow4.TabIndex = 34
        Me.lblRow4.Text = "4"
        '
        'txtVel4
        '
        Me.txtVel4.Location = New System.Drawing.Point(130, 384)
        Me.txtVel4.Name = "txtVel4"
        Me.txtVel4.Size = New System.Drawing.Size(90, 20)
        Me.txtVel4.TabIndex = 35
        '
        'txtFwdDepth4
        '
        Me.txtFwdDepth4.Location = New System.Drawing.Point(250, 384)
        Me.txtFwdDepth4.Name = "txtFwdDepth4"
        Me.txtFwdDepth4.Size = New System.Drawing.Size(90, 20)
        Me.txtFwdDepth4.TabIndex = 36
        '
        'txtThird4
        '
        Me.txtThird4.Location = New System.Drawing.Point(370, 384)
        Me.txtThird4.Name = "txtThird4"
        Me.txtThird4.Size = New System.Drawing.Size(90, 20)
        Me.txtThird4.TabIndex = 37
        '
        'lblRow5
        '
        Me.lblRow5.Location = New System.Drawing.Point(40, 412)
        Me.lblRow5.Name = "lblRow5"
        Me.lblRow5.Size = New System.Drawing.Size(40, 18)
        Me.lblRow5.TabIndex = 38
        Me.lblRow5.Text = "5"
        '
        'txtVel5
        '
        Me.txtVel5.Location = New System.Drawing.Point(130, 412)
        Me.txtVel5.Name = "txtVel5"
        Me.txtVel5.Size = New System.Drawing.Size(90, 20)
        Me.txtVel5.TabIndex = 39
        '
        'txtFwdDepth5
        '
        Me.txtFwdDepth5.Location = New System.Drawing.Point(250, 412)
        Me.txtFwdDepth5.Name = "txtFwdDepth5"
        Me.txtFwdDepth5.Size = New System.Drawing.Size(90, 20)
        Me.txtFwdDepth5.TabIndex = 40
        '
        'txtThird5
        '
        Me.txtThird5.Location = New System.Drawing.Point(370, 412)
        Me.txtThird5.Name = "txtThird5"
        Me.txtThird5.Size = New System.Drawing.Size(90, 20)
        Me.txtThird5.TabIndex = 41
        '
        'lblVelBottom
        '
        Me.lblVelBottom.Location = New System.Drawing.Point(20, 445)
        Me.lblVelBottom.Name = "lblVelBottom"
        Me.lblVelBottom.Size = New System.Drawing.Size(200, 18)
        Me.lblVelBottom.TabIndex = 42
        Me.lblVelBottom.Text = "Velocity of Bottom Layer:"
        Me.lblVelBottom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVelBottom
        '
        Me.txtVelBottom.Location = New System.Drawing.Point(240, 445)
        Me.txtVelBottom.Name = "txtVelBottom"
        Me.txtVelBottom.Size = New System.Drawing.Size(90, 20)
        Me.txtVelBottom.TabIndex = 43
        '
        'cmdAccept
        '
        Me.cmdAccept.Location = New System.Drawing.Point(200, 490)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(60, 25)
        Me.cmdAccept.TabIndex = 44
        Me.cmdAccept.Text = "&Accept"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(290, 490)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 45
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 535)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.txtVelBottom)
        Me.Controls.Add(Me.lblVelBottom)
        Me.Controls.Add(Me.txtThird5)
        Me.Controls.Add(Me.txtFwdDepth5)
        Me.Controls.Add(Me.txtVel5)
        Me.Controls.Add(Me.lblRow5)
        Me.Controls.Add(Me.txtThird4)
        Me.Controls.Add(Me.txtFwdDepth4)
        Me.Controls.Add(Me.txtVel4)
        Me.Controls.Add(Me.lblRow4)
        Me.Controls.Add(Me.txtThird3)
        Me.Controls.Add(Me.txtFwdDepth3)
        Me.Controls.Add(Me.txtVel3)
        Me.Controls.Add(Me.lblRow3)
        Me.Controls.Add(Me.txtThird2)
        Me.Controls.Add(Me.txtFwdDepth2)
        Me.Controls.Add(Me.txtVel2)
        Me.Controls.Add(Me.lblRow2)
        Me.Controls.Add(Me.txtThird1)
        Me.Controls.Add(Me.txtFwdDepth1)
        Me.Controls.Add(Me.txtVel1)
        Me.Controls.Add(Me.lblRow1)
        Me.Controls.Add(Me.lblDipOrRvs)
        Me.Controls.Add(Me.lblFwdDepth)
        Me.Controls.Add(Me.lblVel)
        Me.Controls.Add(Me.lblInterface)
        Me.Controls.Add(Me.txtSpacing)
        Me.Controls.Add(Me.lblSpacing)
        Me.Controls.Add(Me.txtRvsOffset)
        Me.Controls.Add(Me.lblRvsOffset)
        Me.Controls.Add(Me.txtFwdOffset)
        Me.Controls.Add(Me.lblFwdOffset)
        Me.Controls.Add(Me.txtPhones)
        Me.Controls.Add(Me.lblPhones)
        Me.Controls.Add(Me.txtInterfaces)
        Me.Controls.Add(Me.lblInterfaces)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpDipOrRvs)
        Me.Controls.Add(Me.grpUnits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Model Data Entry"
        Me.grpUnits.ResumeLayout(False)
        Me.grpDipOrRvs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
