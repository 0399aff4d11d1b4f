''' <summary>About > Background, About > Version, Exit and the axes dialog of both print jobs.</summary>
Public Class DialogTests

    <Fact>
    Public Sub BackgroundTextIsBuiltOnActivationAndNotDoubled()
        Dim Text As String = ""
        ' The answer runs inside the modal loop of the frmAbout that the Background menu opens.
        Using New Answerer(Answer:=Sub(Dialog)
                                       ' Activation as the window manager gives it, twice.
                                       Reach.Invoke(Dialog, "OnActivated", EventArgs.Empty)
                                       ' Activation is raised twice, so text built on each
                                       ' activation would show up twice.
                                       Reach.Invoke(Dialog, "OnActivated", EventArgs.Empty)
                                       Text = CType(Dialog, frmAbout).TxtAbout.Text
                                       Answerer.Press(Dialog, "Close")
                                   End Sub)
            Call New frmMain().mnuBackground.PerformClick()
        End Using
        Assert.StartsWith(vbCrLf & "RefractTimes is a semi-interactive program", Text)
        Assert.EndsWith("different forward and reverse shot offsets are allowed.", Text)
        ' Splitting on the heading and skipping the first piece leaves one piece per occurrence,
        ' so exactly one "Model Assumptions:" must be present.
        Assert.Single(Text.Split({"Model Assumptions:"}, StringSplitOptions.None).Skip(1))
    End Sub

    <Fact>
    Public Sub VersionShowsTheAssemblyVersion()
        Dim Shown As String = ""
        Using New Answerer(Answer:=Sub(Dialog)
                                       Dim Version = CType(Dialog, frmVersion)
                                       Shown = Version.lblTitle.Text & " " & Version.lblVersion.Text
                                       Answerer.Press(Dialog, "Close")
                                   End Sub)
            Call New frmMain().mnuVersion.PerformClick()
        End Using
        Assert.Equal("RefractTimes Version " & GetType(frmVersion).Assembly.GetName().Version.ToString, Shown)
    End Sub

    <Fact>
    Public Sub ExitAnsweredNoKeepsTheMainWindow()
        Dim Main As New frmMain
        Main.Show()
        Using Dialogs As New Answerer("No")
            Main.mnuExit.PerformClick()
            Main.Close()
            ' The Exit menu and closing the main window each ask once, and "No" answers both.
            Assert.Equal({"Do you want to quit the program?", "Do you want to quit the program?"}, Dialogs.Seen)
        End Using
        Assert.True(Main.Visible)
        Main.Hide()
    End Sub

    <Fact>
    Public Sub AxesDialogRefusesMissingAndNonPositiveLengthsAndCancelRestoresDefaults()
        Dim Axes As New frmAxesDim
        Axes.Show()
        Axes.chkSize.Checked = False
        Axes.edityAxis.Text = "3"
        Using Dialogs As New Answerer()
            ' The X axis box is empty, so the first Accept reports a missing value; "0" then gives
            ' the invalid-length message.
            Axes.cmdAccept.PerformClick()
            Axes.editxAxis.Text = "0"
            Axes.cmdAccept.PerformClick()
            Assert.Equal({"A value for the X axis length has NOT been entered!", "An INVALID X axis length has been entered!"}, Dialogs.Seen)
        End Using
        Assert.True(Axes.Visible)
        ' XaxisIN is changed before Cancel so that the check below shows that Cancel puts back 5
        ' and 3.5.
        XaxisIN = 8
        Axes.cmdCancel.PerformClick()
        Assert.Equal(1, ChkErr)
        Assert.Equal({5.0F, 3.5F}, {XaxisIN, YaxisIN})
        ' ChkErr is shared by every form, so it is cleared for the tests that follow.
        ChkErr = 0
    End Sub
End Class
