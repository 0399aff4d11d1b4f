''' <summary>
''' Dialog showing the program's title and the version of its own assembly.
''' </summary>
Public Class frmVersion
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblVersion.Text = "Version " & My.Application.Info.Version.ToString

    End Sub

#End Region

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

        Close()

    End Sub

End Class
