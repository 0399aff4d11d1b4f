''' <summary>
''' Lets the user choose the plotted lengths, in inches, of the distance axis and of the depth or
''' time axis, and stores them in the shared XaxisIN and YaxisIN values. Load labels the dialog from
''' GraphType and seeds 5 by 3.5 inch defaults. The Suggested check box locks those defaults in,
''' while clearing it enables two edit boxes whose text is checked and copied only when Accept is
''' pressed. Invalid input keeps the dialog open, and Cancel restores the defaults and sets ChkErr
''' to 1.
''' </summary>
Public Class frmAxesDim
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Background color the edit boxes have at load, reused to give them that look again whenever
    ''' they are disabled.
    ''' </summary>
    Dim InactiveColor As Color

    Private Sub frmAxesDim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any other GraphType leaves the check box and label with their designer text.
        If GraphType = "Geosection" Then
            chkSize.Text = "&Suggested: Distance Axis = 5 in; Depth Axis = 3.5 in"
            lblYaxis.Text = "Depth Axis Length in Inches:"
        ElseIf GraphType = "Time-Distance" Then
            chkSize.Text = "&Suggested: Distance Axis = 5 in; Time Axis = 3.5 in"
            lblYaxis.Text = "Time Axis Length in Inches:"
        End If

        ' Seeding here means that accepting with the Suggested box checked keeps 5 by 3.5 without
        ' reading the edit boxes.
        XaxisIN = 5      'Default value for x-axis dimension
        YaxisIN = 3.5    'Default value for y-axis dimension
        InactiveColor = editxAxis.BackColor
    End Sub

    Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
        Dim msg As String

        ' CheckState 0 is unchecked, so validation runs only for custom sizes; when checked,
        ' Accept closes at once and the stored defaults stand.
        If chkSize.CheckState = 0 Then

            ' Checks run X then Y, empty before invalid; the first failure warns and exits without
            ' closing, and both shared values stay as they were.
            If editxAxis.Text = "" Then
                msg = "A value for the X axis length has NOT been entered!"
                MessageBox.Show(msg, "Missing Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            ElseIf Not IsNumeric(editxAxis.Text) OrElse CSng(editxAxis.Text) <= 0 Then
                msg = "An INVALID X axis length has been entered!"
                MessageBox.Show(msg, "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            ElseIf edityAxis.Text = "" Then
                msg = "A value for the Y axis length has NOT been entered!"
                MessageBox.Show(msg, "Missing Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            ElseIf Not IsNumeric(edityAxis.Text) OrElse CSng(edityAxis.Text) <= 0 Then
                msg = "An INVALID Y axis length has been entered!"
                MessageBox.Show(msg, "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            Else
                ' Both values are written together only after both pass, so a bad Y never leaves a
                ' new X behind.
                XaxisIN = CSng(editxAxis.Text)
                YaxisIN = CSng(edityAxis.Text)
            End If
        End If

        Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        XaxisIN = 5
        YaxisIN = 3.5
        ' Only Cancel sets ChkErr; Accept never touches it.
        ChkErr = 1
        Close()
    End Sub

    Private Sub chkSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSize.CheckedChanged

        ' Checking restores 5 by 3.5 at once and greys the inputs; any text they still hold is
        ' ignored by Accept.
        If chkSize.CheckState = 1 Then
            XaxisIN = 5
            YaxisIN = 3.5
            editxAxis.Enabled = False
            edityAxis.Enabled = False
            editxAxis.BackColor = InactiveColor
            edityAxis.BackColor = InactiveColor
            lblXaxis.Enabled = False
            lblYaxis.Enabled = False

        ElseIf chkSize.CheckState = 0 Then
            editxAxis.Enabled = True
            edityAxis.Enabled = True
            editxAxis.BackColor = Color.White
            edityAxis.BackColor = Color.White
            lblXaxis.Enabled = True
            lblYaxis.Enabled = True
        End If

    End Sub

End Class
