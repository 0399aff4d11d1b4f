Imports System.Reflection

''' <summary>
''' Answers the dialogs that a test opens, so that no test waits for a person: a timer on the
''' test's own thread ticks inside their modal loops, notes each dialog (a message box by its
''' text, any other form by its title) and answers it, by default with the button named Reply.
''' </summary>
Friend Class Answerer
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private ReadOnly Answer As Action(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal Reply As String = "OK", Optional ByVal Answer As Action(Of Form) = Nothing)
        Me.Answer = If(Answer, Sub(Dialog) Press(Dialog, Reply))
        Clock.Start()
    End Sub

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Dialog.Modal AndAlso Answered.Add(Dialog) Then
                Dim Text As FieldInfo = Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(If(Text Is Nothing, Dialog.Text, CStr(Text.GetValue(Dialog))))
                Answer(Dialog)
            End If
        Next
    End Sub

    ''' <summary>Clicks the button of the dialog whose caption, without its access key, is Caption.</summary>
    Public Shared Sub Press(ByVal Dialog As Control, ByVal Caption As String)
        For Each Child As Control In Dialog.Controls
            If TypeOf Child Is Button AndAlso Child.Text.Replace("&", "") = Caption Then
                CType(Child, Button).PerformClick()
                Exit Sub
            End If
            Press(Child, Caption)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
    End Sub
End Class
