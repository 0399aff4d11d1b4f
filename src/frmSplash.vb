''' <summary>
''' Splash window shown by Module1.Class1.Main for about four seconds before the main window.
''' </summary>
Public Class frmSplash
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
