Partial Class frmMain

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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveParms As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveTimes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAsParms As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAsTimes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGeoSec As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTDCurve As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTimes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackground As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVersion As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuViewEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuNew = New System.Windows.Forms.MenuItem()
        Me.mnuOpen = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.mnuSaveParms = New System.Windows.Forms.MenuItem()
        Me.mnuSaveTimes = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAsParms = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAsTimes = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuViewEdit = New System.Windows.Forms.MenuItem()
        Me.mnuSep = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuPlot = New System.Windows.Forms.MenuItem()
        Me.mnuGeoSec = New System.Windows.Forms.MenuItem()
        Me.mnuTDCurve = New System.Windows.Forms.MenuItem()
        Me.mnuTimes = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuBackground = New System.Windows.Forms.MenuItem()
        Me.mnuVersion = New System.Windows.Forms.MenuItem()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuPlot, Me.mnuTimes, Me.mnuAbout})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem1, Me.mnuViewEdit, Me.mnuSep, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "&New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Text = "&Open"
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Index = 2
        Me.mnuSave.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSaveParms, Me.mnuSaveTimes})
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveParms
        '
        Me.mnuSaveParms.Enabled = False
        Me.mnuSaveParms.Index = 0
        Me.mnuSaveParms.Text = "&Model Parameters"
        '
        'mnuSaveTimes
        '
        Me.mnuSaveTimes.Enabled = False
        Me.mnuSaveTimes.Index = 1
        Me.mnuSaveTimes.Text = "&Travel Times"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Enabled = False
        Me.mnuSaveAs.Index = 3
        Me.mnuSaveAs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSaveAsParms, Me.mnuSaveAsTimes})
        Me.mnuSaveAs.Text = "Save &As"
        '
        'mnuSaveAsParms
        '
        Me.mnuSaveAsParms.Index = 0
        Me.mnuSaveAsParms.Text = "&Model Parameters"
        '
        'mnuSaveAsTimes
        '
        Me.mnuSaveAsTimes.Enabled = False
        Me.mnuSaveAsTimes.Index = 1
        Me.mnuSaveAsTimes.Text = "&Travel Times"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'mnuViewEdit
        '
        Me.mnuViewEdit.Enabled = False
        Me.mnuViewEdit.Index = 5
        Me.mnuViewEdit.Text = "&View and Edit"
        '
        'mnuSep
        '
        Me.mnuSep.Index = 6
        Me.mnuSep.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 7
        Me.mnuExit.Text = "E&xit"
        '
        'mnuPlot
        '
        Me.mnuPlot.Enabled = False
        Me.mnuPlot.Index = 1
        Me.mnuPlot.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGeoSec, Me.mnuTDCurve})
        Me.mnuPlot.Text = "&Plot"
        '
        'mnuGeoSec
        '
        Me.mnuGeoSec.Index = 0
        Me.mnuGeoSec.Text = "&Model Geosection"
        '
        'mnuTDCurve
        '
        Me.mnuTDCurve.Index = 1
        Me.mnuTDCurve.Text = "&Time-Distance Curve"
        '
        'mnuTimes
        '
        Me.mnuTimes.Enabled = False
        Me.mnuTimes.Index = 2
        Me.mnuTimes.Text = "&Show Times"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackground, Me.mnuVersion})
        Me.mnuAbout.Text = "&About"
        '
        'mnuBackground
        '
        Me.mnuBackground.Index = 0
        Me.mnuBackground.Text = "&Background"
        '
        'mnuVersion
        '
        Me.mnuVersion.Index = 1
        Me.mnuVersion.Text = "&Version"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 697)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(994, 25)
        Me.StatusBar.TabIndex = 0
        Me.StatusBar.Text = "Select a menu item"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(994, 697)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(285, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(335, 69)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "RefractTimes"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(34, 191)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(833, 40)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Generation of Seismic Refraction Travel Times for"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(142, 258)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(689, 40)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Planar Multiple Dipping Interfaces"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(284, 404)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(350, 35)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Developed by Pat Q. Sample"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(293, 543)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(350, 23)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Geophysics Research Group"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(293, 575)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(350, 23)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Faculty of Earth Studies"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(293, 607)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(350, 23)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Example State College"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(293, 639)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(350, 23)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Sampletown, Example State"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 722)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RefractTimes"
        Me.ResumeLayout(False)

    End Sub

End Class
