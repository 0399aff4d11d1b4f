Imports System.Reflection

''' <summary>
''' Reaches a form's private members and raises a control's mouse and activation events as
''' Windows Forms raises them for a person's click.
''' </summary>
Friend Module Reach
    Private Const Members As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Function Field(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        Return CType(Owner.GetType().GetField(Name, Members).GetValue(Owner), T)
    End Function

    Public Function Invoke(ByVal Owner As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return Owner.GetType().GetMethod(Name, Members).Invoke(Owner, Args)
    End Function

    ''' <summary>Raises MouseDown, MouseMove or MouseUp (Kind) on Target.</summary>
    Public Sub Mouse(ByVal Target As Control, ByVal Kind As String, ByVal Button As MouseButtons, ByVal X As Integer, ByVal Y As Integer)
        GetType(Control).GetMethod("On" & Kind, Members).Invoke(Target, {New MouseEventArgs(Button, 1, X, Y, 0)})
    End Sub
End Module
