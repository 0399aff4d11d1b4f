''' <summary>
''' Data-entry form for a new model (File > New) and for the current one (File > View and Edit).
''' Accept checks the entries as ReadModelFile checks a file and only then sets the shared model;
''' leaving without Accept sets ChkErr and changes nothing.
''' </summary>
Public Class frmInput
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Row r of each box array holds interface r. Index 0 stays Nothing, so the load and accept
    ''' loops can use the model's 1-based interface numbers directly.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Index 0 is unused, as in the model arrays; row r holds interface r.
        VelBox = New TextBox() {Nothing, txtVel1, txtVel2, txtVel3, txtVel4, txtVel5}
        DepthBox = New TextBox() {Nothing, txtFwdDepth1, txtFwdDepth2, txtFwdDepth3, txtFwdDepth4, txtFwdDepth5}
        ' The third column holds either a dip or a reverse depth. Which one is decided by
        ' optByDip, both when the form loads and when Accept copies into Dip or RvsDepth.
        ThirdBox = New TextBox() {Nothing, txtThird1, txtThird2, txtThird3, txtThird4, txtThird5}

    End Sub

#End Region

    Dim VelBox(), DepthBox(), ThirdBox() As TextBox
    ''' <summary>
    ''' Only a complete Accept sets this. The Closing handler reads it, so Cancel, the window's
    ''' close box or any other close before that point reports ChkErr = 1.
    ''' </summary>
    Dim Accepted As Boolean = False

    ''' <summary>
    ''' A model already entered or opened fills the form; a new one starts empty.
    ''' </summary>
    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Row As Integer
        optByDip.Checked = InputByDip
        optByRvsDepth.Checked = Not InputByDip
        ' A new model still takes the dip/reverse-depth choice from the shared InputByDip, but
        ' every box starts empty.
        If Not ModEntered Then Exit Sub

        txtTitle.Text = ProjTitle
        optEnglish.Checked = (Units = "E")
        optMetric.Checked = (Units = "M")
        txtInterfaces.Text = Interfaces.ToString
        txtPhones.Text = Phones.ToString
        txtFwdOffset.Text = FwdOffset.ToString
        txtRvsOffset.Text = RvsOffset.ToString
        txtSpacing.Text = ConstSpac.ToString
        For Row = 1 To Interfaces
            VelBox(Row).Text = Vel(Row).ToString
            DepthBox(Row).Text = FwdDepth(Row).ToString
            If InputByDip Then ThirdBox(Row).Text = Dip(Row).ToString Else ThirdBox(Row).Text = RvsDepth(Row).ToString
        Next
        ' Layers is Interfaces + 1, so this is the bottom velocity, one row past the last
        ' interface.
        txtVelBottom.Text = Vel(Layers).ToString
    End Sub

    Private Sub optByDip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optByDip.CheckedChanged
        ' CheckedChanged fires both when the option is checked and when it is unchecked, so the
        ' label follows it either way.
        If optByDip.Checked Then lblDipOrRvs.Text = "Dip (degrees)" Else lblDipOrRvs.Text = "Reverse Depth"
    End Sub

    ''' <summary>
    ''' Reads one numeric entry; an empty or non-numeric one gets a message naming it.
    ''' </summary>
    Private Function GetValue(ByVal Box As TextBox, ByVal Name As String, ByRef Value As Single) As Boolean
        ' Text of only spaces counts as missing. Either failure leaves Value untouched and moves
        ' the focus to the box, so the user lands on the entry named in the message.
        If Box.Text.Trim = "" Then
            MessageBox.Show("A value for the " & Name & " has NOT been entered!", "Missing Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not IsNumeric(Box.Text) Then
            MessageBox.Show("An INVALID " & Name & " has been entered!", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Value = CSng(Box.Text)
            Return True
        End If
        Box.Focus()
        Return False
    End Function

    Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
        ' Counts are read as Single and rounded by CInt where they are checked and stored. For
        ' example, "2.6" interfaces becomes 3, and "2.5" becomes 2 because CInt rounds halves to
        ' even.
        Dim NumInterf, NumPhones, FwdOff, RvsOff, Spacing, VelBottom As Single
        ' Entries go into these local arrays first, so no shared value changes until every check
        ' has passed. The extra slot holds the bottom velocity at NumInterf + 1, which fits
        ' because NumInterf is checked against MAXINTERFACES first.
        Dim VelT(MAXINTERFACES + 1), DepthT(MAXINTERFACES + 1), ThirdT(MAXINTERFACES + 1) As Single
        Dim ThirdName As String
        Dim Msg As String = ""
        Dim Row As Integer

        ' AndAlso stops at the first bad entry, so only one message is shown per click.
        If Not (GetValue(txtInterfaces, "number of interfaces", NumInterf) AndAlso _
                GetValue(txtPhones, "number of geophones", NumPhones) AndAlso _
                GetValue(txtFwdOffset, "forward shot offset", FwdOff) AndAlso _
                GetValue(txtRvsOffset, "reverse shot offset", RvsOff) AndAlso _
                GetValue(txtSpacing, "geophone spacing", Spacing)) Then Exit Sub

        ' The same checks, in the same order and words, as ReadModelFile applies to a file.
        If Not optEnglish.Checked And Not optMetric.Checked Then
            Msg = "MEASUREMENT UNITS have not been defined!"
        ElseIf CInt(NumInterf) > MAXINTERFACES Then
            Msg = "Number of INTERFACES exceeds maximum allowed!"
        ElseIf CInt(NumInterf) < 1 Then
            Msg = "An invalid Number of INTERFACES has been entered!"
        ElseIf CInt(NumPhones) > MAXPHONES Then
            Msg = "Number of GEOPHONES exceeds maximum allowed!"
        ElseIf CInt(NumPhones) < 1 Then
            Msg = "An invalid Number of GEOPHONES has been entered!"
        ElseIf FwdOff < 0 Then
            Msg = "An invalid FORWARD SHOT OFFSET has been entered!"
        ElseIf RvsOff < 0 Then
            Msg = "An invalid REVERSE SHOT OFFSET has been entered!"
        ElseIf Spacing <= 0 Then
            Msg = "An invalid geophone INTERVAL has been entered!"
        End If
        If Msg <> "" Then
            MessageBox.Show(Msg, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If optByDip.Checked Then ThirdName = "dip" Else ThirdName = "reverse depth"
        ' Boxes for rows beyond the entered number of interfaces are never read.
        For Row = 1 To CInt(NumInterf)
            If Not (GetValue(VelBox(Row), "velocity of layer " & Row, VelT(Row)) AndAlso _
                    GetValue(DepthBox(Row), "forward depth of interface " & Row, DepthT(Row)) AndAlso _
                    GetValue(ThirdBox(Row), ThirdName & " of interface " & Row, ThirdT(Row))) Then Exit Sub
        Next
        If Not GetValue(txtVelBottom, "velocity of the bottom layer", VelBottom) Then Exit Sub
        ' The bottom velocity is placed after the last layer so the inversion loop can compare the
        ' last layer with it.
        VelT(CInt(NumInterf) + 1) = VelBottom

        For Row = 1 To CInt(NumInterf)
            ' A zero velocity or depth counts as unassigned, while negative values pass. Msg is
            ' still empty here, so the first row with a zero is the one reported.
            If VelT(Row) = 0.0 Then
                Msg = "A VELOCITY for layer " & CStr(Row) & " has not been assigned a value!"
            ElseIf DepthT(Row) = 0.0 Then
                Msg = "A DEPTH to interface " & CStr(Row) & " has not been assigned a value!"
            End If
            If Msg <> "" Then
                MessageBox.Show(Msg, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next
        ' After the loop above, Row is NumInterf + 1, so the message numbers the bottom layer as
        ' Layers. With 2 interfaces it reads "INFINITE LAYER 3".
        If VelBottom = 0.0 Then
            MessageBox.Show("A VELOCITY for the INFINITE LAYER " & CStr(Row) & " has not been assigned a value!", "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        For Row = 1 To CInt(NumInterf)
            ' For the last row, Row + 1 is the bottom velocity. Equal velocities pass; only a
            ' strictly faster layer above a slower one is refused. For example, 2000 over 1100 is
            ' refused.
            If VelT(Row) > VelT(Row + 1) Then
                MsgBox("VELOCITY INVERSION; an overlying velocity is greater than an underlying velocity!  REFRACTION analysis can not be performed!", MsgBoxStyle.Critical, "Warning")
                Exit Sub
            End If
        Next

        ' Every check passed: the shared model is set as ReadModelFile sets it.
        ProjTitle = txtTitle.Text
        ' Only an empty title becomes "Untitled"; a title of spaces is kept.
        If ProjTitle = "" Then ProjTitle = "Untitled"
        If optEnglish.Checked Then
            Units = "E" : Vlbl = " ft/s" : Dlbl = " ft"
        Else
            Units = "M" : Vlbl = " m/s" : Dlbl = " m"
        End If
        Interfaces = CInt(NumInterf)
        Layers = Interfaces + 1
        FwdOffset = FwdOff
        RvsOffset = RvsOff
        Phones = CInt(NumPhones)
        ConstSpac = Spacing
        InputByDip = optByDip.Checked

        ' ReDim without Preserve throws away the earlier model's arrays. Each array gets one spare
        ' slot at each end.
        ReDim Vel(0 To Layers + 1)
        ReDim FwdDepth(0 To Interfaces + 1)
        ReDim RvsDepth(0 To Interfaces + 1)
        ReDim FwdThick(0 To Interfaces + 1)
        ReDim RvsThick(0 To Interfaces + 1)
        ReDim PhoneSpacing(0 To Phones + 1)
        ReDim Dip(0 To Interfaces + 1)
        For Row = 1 To Interfaces
            Vel(Row) = VelT(Row)
            FwdDepth(Row) = DepthT(Row)
            ' Only one of Dip and RvsDepth is filled from the entries; the other is computed from
            ' it below.
            If InputByDip Then Dip(Row) = ThirdT(Row) Else RvsDepth(Row) = ThirdT(Row)
        Next
        Vel(Layers) = VelBottom

        ' Geophone 1 sits at the forward offset and each next one is ConstSpac further. With
        ' offset 5, 12 geophones, spacing 10 and reverse offset 15, PhoneSpacing(12) = 115 and
        ' SprdLen = 130.
        PhoneSpacing(1) = FwdOffset
        For Row = 2 To Phones
            PhoneSpacing(Row) = PhoneSpacing(Row - 1) + ConstSpac
        Next
        SprdLen = PhoneSpacing(Phones) + RvsOffset

        ' ChkErr is cleared first so that a nonzero value afterwards can only come from
        ' ComputeRvsDepths. In that case the form stays open and Accepted stays False.
        If InputByDip Then
            ChkErr = 0
            ComputeRvsDepths()
            If ChkErr <> 0 Then Exit Sub
        Else
            ComputeDipAngles()
        End If

        ' Thicknesses are differences of successive depths, and the first equals its depth.
        ' Forward depths 10 and 30 give FwdThick(2) = 20.
        FwdThick(1) = FwdDepth(1)
        RvsThick(1) = RvsDepth(1)
        For Row = 2 To Interfaces
            FwdThick(Row) = FwdDepth(Row) - FwdDepth(Row - 1)
            RvsThick(Row) = RvsDepth(Row) - RvsDepth(Row - 1)
        Next
        ModEntered = True
        ModSaved = False
        ChkErr = 0
        ' Accepted is set before Close because Close runs the Closing handler.
        Accepted = True
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub frmInput_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every way of closing the form, so it is the one place that marks an abandoned
        ' entry.
        If Not Accepted Then ChkErr = 1
    End Sub

End Class
