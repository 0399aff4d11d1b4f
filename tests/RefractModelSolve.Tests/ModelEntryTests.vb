''' <summary>
''' File > New, File > View and Edit (frmInput), File > Open (ReadModelFile) and saving the model
''' (WriteModelFile).
''' </summary>
Public Class ModelEntryTests

    ''' <summary>
    ''' Fills frmInput with a metric model of 2 interfaces. Third1 and Third2 go to the dip or the
    ''' reverse-depth boxes, depending on ByDip.
    ''' </summary>
    Friend Shared Sub Fill(ByVal Entry As frmInput, ByVal ByDip As Boolean, ByVal Third1 As String, ByVal Third2 As String)
        Entry.txtTitle.Text = "Entered"
        Entry.optMetric.Checked = True
        Entry.txtInterfaces.Text = "2"
        Entry.txtPhones.Text = "12"
        Entry.txtFwdOffset.Text = "5"
        Entry.txtRvsOffset.Text = "15"
        Entry.txtSpacing.Text = "10"
        Entry.optByDip.Checked = ByDip
        Entry.optByRvsDepth.Checked = Not ByDip
        Entry.txtVel1.Text = "600" : Entry.txtFwdDepth1.Text = "10" : Entry.txtThird1.Text = Third1
        Entry.txtVel2.Text = "1800" : Entry.txtFwdDepth2.Text = "30" : Entry.txtThird2.Text = Third2
        Entry.txtVelBottom.Text = "4500"
    End Sub

    <Fact>
    Public Sub NewModelByDipSetsSharedModelAndEnablesMenus()
        Dim Main As New frmMain
        Using New Answerer(Answer:=Sub(Dialog)
                                       Fill(CType(Dialog, frmInput), True, "2", "-1")
                                       Answerer.Press(Dialog, "Accept")
                                   End Sub)
            Main.mnuNew.PerformClick()
        End Using

        Assert.True(ModEntered)
        Assert.Equal(0, ChkErr)
        Assert.Equal("M", Units)
        Assert.Equal(" m", Dlbl)
        Assert.Equal(3, Layers)
        Assert.Equal(130.0F, SprdLen)            ' 5 + 11 * 10 + 15
        Assert.Equal(115.0F, PhoneSpacing(12))
        ' The computed reverse depth moves by tan(dip) times the spread length of 130. A dip of 2°
        ' raises interface 1, and a dip of −1° lowers interface 2.
        Assert.Equal(10 - Math.Tan(2 * Math.PI / 180) * 130, RvsDepth(1), 3)
        Assert.Equal(30 + Math.Tan(1 * Math.PI / 180) * 130, RvsDepth(2), 3)
        Assert.Equal(20.0F, FwdThick(2))
        Assert.Equal(RvsDepth(2) - RvsDepth(1), RvsThick(2), 3)
        Assert.True(Main.mnuPlot.Enabled AndAlso Main.mnuSave.Enabled AndAlso Main.mnuSaveAsParms.Enabled AndAlso Main.mnuViewEdit.Enabled)

        ' The new model has no file yet: Save > Model Parameters waits for Save As, then rewrites that file.
        Assert.False(Main.mnuSaveParms.Enabled)
        ' A fresh temporary name is put in the save dialog, so answering "Save" writes there.
        Main.SaveFileDialog.FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mod")
        Using New Answerer("Save")
            Main.mnuSaveAsParms.PerformClick()
        End Using
        Assert.True(Main.mnuSaveParms.Enabled)
        ProjTitle = "Saved again"
        Main.mnuSaveParms.PerformClick()
        ' The rewritten file starts with the quoted title, as the .mod strings in Models do.
        Assert.StartsWith("""Saved again"",", IO.File.ReadAllText(Main.SaveFileDialog.FileName))
    End Sub

    <Fact>
    Public Sub ModelByReverseDepthComputesDipsAndSavesAndOpensUnchanged()
        Dim Entry As New frmInput
        Entry.Show()
        Fill(Entry, False, "8", "35")
        Entry.cmdAccept.PerformClick()
        Assert.False(Entry.Visible)
        ' Dips come from the depth change across the 130 spread. (10 − 8)/130 gives a positive
        ' dip, and (30 − 35)/130 gives a negative one. RvsThick(2) = 35 − 8 = 27.
        Assert.Equal(Math.Atan(2 / 130.0) * 180 / Math.PI, Dip(1), 3)
        Assert.Equal(Math.Atan(-5 / 130.0) * 180 / Math.PI, Dip(2), 3)
        Assert.Equal(27.0F, RvsThick(2))

        ' File > Save writes the model, and File > Open reads the same model back.
        Dim Saved = {Vel(1), Vel(2), Vel(3), FwdDepth(1), FwdDepth(2), RvsDepth(1), RvsDepth(2), Dip(1), Dip(2), SprdLen}
        ' Writing goes to ModelFileName, so a fresh temporary path is set there before saving.
        ModelFileName = Models.ModFile("")
        Dim Main As New frmMain
        Main.WriteModelFile()
        Dim SavedFile As String = ModelFileName
        ' Loading a different model first means the checks below pass only if reading the saved
        ' file restores every value.
        Models.Open(Models.FlatModel)
        ' No dialog was answered, so the saved file was read without a message.
        Assert.Empty(Models.Open(IO.File.ReadAllText(SavedFile)))
        Assert.Equal("Entered", ProjTitle)
        Assert.Equal(12, Phones)
        Assert.Equal(Saved, {Vel(1), Vel(2), Vel(3), FwdDepth(1), FwdDepth(2), RvsDepth(1), RvsDepth(2), Dip(1), Dip(2), SprdLen}, New Tolerance())
    End Sub

    ''' <summary>
    ''' Two Singles count as equal within 0.001. The constant hash code makes every pair fall
    ''' through to Equals.
    ''' </summary>
    Private Class Tolerance
        Implements IEqualityComparer(Of Single)
        Public Overloads Function Equals(ByVal x As Single, ByVal y As Single) As Boolean Implements IEqualityComparer(Of Single).Equals
            Return Math.Abs(x - y) < 0.001
        End Function
        Public Overloads Function GetHashCode(ByVal obj As Single) As Integer Implements IEqualityComparer(Of Single).GetHashCode
            Return 0
        End Function
    End Class

    <Fact>
    Public Sub ViewAndEditShowsTheModelAndStoresTheEdit()
        Models.Open(Models.DippingModel)
        Dim Shown As String = ""
        Dim Main As New frmMain
        Using New Answerer(Answer:=Sub(Dialog)
                                       Dim Entry = CType(Dialog, frmInput)
                                       ' Collects the entries from DippingModel as loaded: title,
                                       ' English units, 12 geophones, velocity 9000 and depth 140
                                       ' of interface 3, and bottom velocity 15000.
                                       Shown = String.Join(" ", Entry.txtTitle.Text, Entry.optEnglish.Checked, Entry.txtPhones.Text, Entry.txtVel3.Text, Entry.txtFwdDepth3.Text, Entry.txtVelBottom.Text)
                                       Entry.txtVel2.Text = "4500"
                                       Answerer.Press(Dialog, "Accept")
                                   End Sub)
            Main.mnuViewEdit.PerformClick()
        End Using
        Assert.Equal("Dipping True 12 9000 140 15000", Shown)
        Assert.Equal(4500.0F, Vel(2))
        ' Only Vel(2) was edited. The new 4500 lies between 4000 and 9000, so there is no
        ' inversion, and the dip of interface 3 stays 1.5.
        Assert.Equal(1.5, Dip(3), 3)
    End Sub

    <Fact>
    Public Sub CancelledViewAndEditLeavesNoErrorForTheNextOperation()
        Models.Open(Models.FlatModel)
        Using New Answerer("Cancel")
            Call New frmMain().mnuViewEdit.PerformClick()
        End Using
        ' Cancelling frmInput sets ChkErr to 1 as it closes, yet ChkErr reads 0 once the menu call
        ' has returned.
        Assert.Equal(0, ChkErr)
    End Sub

    <Fact>
    Public Sub EmptyFieldOrVelocityInversionKeepsTheFormOpenAndTheEarlierModel()
        Models.Open(Models.FlatModel)
        Dim Entry As New frmInput
        Entry.Show()
        Entry.txtFwdDepth2.Text = ""
        Using Dialogs As New Answerer()
            Entry.cmdAccept.PerformClick()
            Entry.txtFwdDepth2.Text = "70"
            Entry.txtVel1.Text = "2000"
            Entry.cmdAccept.PerformClick()
            Assert.Equal({"A value for the forward depth of interface 2 has NOT been entered!",
                          "VELOCITY INVERSION; an overlying velocity is greater than an underlying velocity!  REFRACTION analysis can not be performed!"}, Dialogs.Seen)
        End Using
        Assert.True(Entry.Visible)
        ' The refused accepts left the shared model as FlatModel loaded it.
        Assert.Equal(1000.0F, Vel(1))
        Assert.Equal(55.0F, FwdDepth(2))
        Entry.cmdCancel.PerformClick()
        Assert.Equal(1, ChkErr)
        ChkErr = 0
    End Sub

    <Fact>
    Public Sub OpenRejectsABadFileAndKeepsTheEarlierModel()
        Models.Open(Models.FlatModel)
        ' Units "X" gets the same message that frmInput gives, and ChkErr is left at 1.
        Assert.Equal({"MEASUREMENT UNITS have not been defined!"}, Models.Open(Models.FlatModel.Replace("""M""", """X""")))
        Assert.Equal(1, ChkErr)
        ChkErr = 0
        Assert.Equal("Flat", ProjTitle)
        Assert.Equal("M", Units)

        ' File > Open does not take a file whose dip lifts the first interface above the surface.
        Dim Main As New frmMain
        ' One interface at depth 10 with a 10° dip. The spread is 5 + 11·10 + 5 = 120, and tan 10°
        ' · 120 ≈ 21.2 exceeds 10, so the reverse depth would lie above the surface.
        Main.OpenFileDialog.FileName = Models.ModFile("""Steep"",""M"",1,12,5,5,10,800,10,10,2400")
        ' The file dialog, titled "Open", gets its Open button, and the message box that follows
        ' gets OK.
        Using Dialogs As New Answerer(Answer:=Sub(Dialog) Answerer.Press(Dialog, If(Dialog.Text = "Open", "Open", "OK")))
            Main.mnuOpen.PerformClick()
            Assert.Equal({"Open", "Computed reverse depth using the given dip for the first interface is above the ground surface!"}, Dialogs.Seen)
        End Using
        ' The refused file leaves this main window with no model, so Plot and Save stay disabled.
        Assert.False(Main.mnuPlot.Enabled OrElse Main.mnuSave.Enabled)
        Assert.Equal(0, ChkErr)
    End Sub
End Class
