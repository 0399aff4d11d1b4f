''' <summary>
''' Runs the program's Main entry point end to end and checks that the splash form is visible at
''' some point before the main window, which must carry an icon and four top menus. A 200 ms timer
''' polls Application.OpenForms to catch the splash while it shows, and the Answerer hides the main
''' window so that Main can return.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainShowsSplashThenMainWindowWithIconAndMenus()
        Dim SplashSeen As Boolean = False
        Dim Main As frmMain = Nothing
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   For Each Shown As Form In Application.OpenForms
                                       If TypeOf Shown Is frmSplash AndAlso Shown.Visible Then SplashSeen = True
                                   Next
                               End Sub
        Watch.Start()
        ' Dialogs is disposed only after Main returns, so Seen holds every title in order; the
        ' first must be RefractTimes.
        Dim Dialogs As New Answerer(Answer:=Sub(Dialog)
                                                ' Hiding ends the main window's modal loop; the quit question it raises is answered No.
                                                If TypeOf Dialog Is frmMain Then Main = CType(Dialog, frmMain) : Dialog.Hide() Else Answerer.Press(Dialog, "No")
                                            End Sub)
        Module1.Class1.Main()
        Dialogs.Dispose()
        Watch.Dispose()

        Assert.Equal("RefractTimes", Dialogs.Seen(0))
        Assert.True(SplashSeen)
        Assert.NotNull(Main.Icon)
        Assert.Equal({"&File", "&Plot", "&Show Times", "&About"}, Main.MainMenu1.MenuItems.Cast(Of MenuItem).Select(Function(Item) Item.Text))
    End Sub
End Class
