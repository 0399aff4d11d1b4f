''' <summary>
''' Asks whether a graph prints alone or with the model report. The answer goes to PrntGrafOnly
''' and PrntGrafRept; leaving without Accept sets ChkErr so that the caller stops the print.
''' </summary>
Public Class frmPrntSelect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Dim Accepted As Boolean = False

    Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
        PrntGrafOnly = optGrafOnly.Checked
        PrntGrafRept = optGrafRept.Checked
        Accepted = True
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub frmPrntSelect_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not Accepted Then ChkErr = 1
    End Sub

End Class
