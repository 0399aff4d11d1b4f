''' <summary>
''' Fills a text box with a description of the program, its model assumptions and its field-setup
''' limits, and closes the form from a Close button. The text is rebuilt whole each time the form is
''' activated, so nothing carries over from an earlier showing.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Activated fires each time the form regains focus, not just once, so this handler can run
    ''' several times while the form is open and must not rely on the box starting empty.
    ''' </summary>
    Private Sub frmAbout_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Assigning rather than appending throws away any earlier contents, so repeated activation
        ' still leaves exactly one copy of the text, which opens with a blank line.
        TxtAbout.Text = vbCrLf
        ' Line breaks are fixed by hand with vbCrLf, even splitting "velocities" across two lines,
        ' so resizing the text box will not move these breaks.
        TxtAbout.Text = TxtAbout.Text & "RefractTimes is a semi-interactive program designed to introduce the concept" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "of seismic refraction travel time related to a user defined layered earth" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "model.  Model details such as layer depths, interface dips, and layer vel-" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "ocities, in addition to spread information such as number of geophones in " & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "the line, geophone spacings, and shot offsets, are input to the program via " & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "a data-entry window.  The user may then view a plot of the model geosection to " & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "confirm the appropriateness of the entered parameters.  Once the final model" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "has been selected, the time-distance graph can be plotted and the computed" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "travel times can be viewed via a data-output window.  The user may gain" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "experience in fitting line segments to travel times associated with individual" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "layers comprising the model by an interactive line-drawing routine, or by" & vbCrLf
        ' The doubled vbCrLf leaves a blank line between the paragraph and the list that follows.
        TxtAbout.Text = TxtAbout.Text & "printing the time-distance graph and fitting lines manually." & vbCrLf & vbCrLf

        ' These assumptions are descriptive text only; nothing on this form checks them, so the
        ' limit of 5 interfaces stated here is not enforced by this code.
        TxtAbout.Text = TxtAbout.Text & "Model Assumptions:" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   1. Ground surface is horizontal in the direction of the geophone spread." & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   2. Layers are homogeneous and isotropic with shallow dips." & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   3. Layers are infinite in areal extent." & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   4. Total number of interfaces allowed by the program is 5 (6 layers)." & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   5. Layer velocities increase with depth." & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   6. In the conventional forward direction of the line (starting at geophone 1)," & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "      the dip of the interface is positive if upward and negative if downward." & vbCrLf & vbCrLf

        TxtAbout.Text = TxtAbout.Text & "Field Setup Restrictions:" & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   1. Up to 48 geophones may be used in both forward and reverse directions." & vbCrLf
        TxtAbout.Text = TxtAbout.Text & "   2. Only constant spacing between geophones may be used; however," & vbCrLf
        ' The last line has no trailing vbCrLf, so the text ends without an empty final line.
        TxtAbout.Text = TxtAbout.Text & "      different forward and reverse shot offsets are allowed."

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

        Close()

    End Sub


End Class
