' Module-wide state for a layered model of dipping interfaces along a spread, with routines that
' turn forward depths and dips into reverse depths or reverse depths back into dips, plus a
' startup routine that shows a splash screen before the main form. Both compute routines index
' arrays from 1 to Interfaces, so the arrays must be sized before either runs. ComputeRvsDepths
' reports failure only through ChkErr and a message box.
Option Strict On
#Region " Public Variable Declarations "

Module Module1
    Public ModSaved As Boolean = False
    Public ModEntered As Boolean = False
    Public InputByDip As Boolean = False
    Public TimesComputed As Boolean = False
    Public TTSaved As Boolean = False
    Public PrntGrafOnly As Boolean = False
    Public PrntGrafRept As Boolean = False
    ''' <summary>
    ''' These counters are shared by every routine here, so a routine that loops on i while calling
    ''' another that also loops on i will have its counter overwritten.
    ''' </summary>
    Public i, j, k, n As Integer
    Public Const MAXINTERFACES As Integer = 5
    Public Const MAXPHONES As Integer = 48
    Public ModelFileName As String
    Public TTFileName As String
    Public ProjTitle As String
    Public Units As String
    Public Interfaces As Integer
    Public Layers As Integer
    Public FwdOffset As Single
    Public RvsOffset As Single
    Public SprdLen As Single
    Public Phones As Integer
    Public ConstSpac As Single
    Public Vel() As Single
    Public FwdThick() As Single
    Public RvsThick() As Single
    Public FwdDepth() As Single
    Public RvsDepth() As Single
    Public Dip() As Single
    Public FwdArrivals() As Single
    Public RvsArrivals() As Single
    Public PhoneSpacing() As Single
    Public FwdLayerNum() As Integer
    Public RvsLayerNum() As Integer
    Public FwdTime() As Single
    Public RvsTime() As Single
    Public ChkErr As Integer
    Public XaxisIN As Single
    Public YaxisIN As Single
    Public Dlbl As String
    Public Vlbl As String
    Public GraphType As String
    ''' <summary>
    ''' Returns radians and holds for |S| &lt; 1. For example, S = 0.5 gives atan(0.5/0.866) =
    ''' atan(0.577), about 0.5236 (30°). For |S| &gt; 1 the square root is NaN.
    ''' </summary>
    Public Function Arcsin(ByVal S As Single) As Single
        Arcsin = CType(Math.Atan(S / Math.Sqrt(1.0 - S * S)), Single)
    End Function
    Public Sub ComputeRvsDepths()
        Dim TanDip As Double
        Dim DepthChange As Single
        Dim ConvFac As Double = Math.PI / 180
        For i = 1 To Interfaces
            ' A positive dip makes the reverse end shallower. For example, a dip of 45° with
            ' SprdLen 100 gives tan = 1, so RvsDepth = FwdDepth − 100.
            If Dip(i) = 0 Then
                RvsDepth(i) = FwdDepth(i)
            ElseIf Dip(i) > 0 Then
                TanDip = Math.Tan(ConvFac * Math.Abs(Dip(i)))
                DepthChange = CType(TanDip * SprdLen, Single)
                RvsDepth(i) = FwdDepth(i) - DepthChange
            ElseIf Dip(i) < 0 Then
                TanDip = Math.Tan(ConvFac * Math.Abs(Dip(i)))
                DepthChange = CType(TanDip * SprdLen, Single)
                RvsDepth(i) = FwdDepth(i) + DepthChange
            End If
        Next
        ' Only the first interface is checked against the surface. On failure ChkErr is set to 1
        ' but never cleared here, and the later checks are skipped.
        If RvsDepth(1) <= 0 Then
            MessageBox.Show("Computed reverse depth using the given dip for the first interface is above the ground surface!", "Computation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChkErr = 1
            Exit Sub
        End If
        If Interfaces > 1 Then
            For i = 1 To (Interfaces - 1)
                ' Reverse depths must not decrease with interface number. Equal depths pass.
                If RvsDepth(i) > RvsDepth(i + 1) Then
                    MessageBox.Show("Computed reverse depth using the given dip for interface " & (i.ToString) & " is below the next interface depth!", "Computation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ChkErr = 1
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Public Sub ComputeDipAngles()
        Dim ConvFac As Double = Math.PI / 180
        For i = 1 To Interfaces
            ' Inverse of ComputeRvsDepths, with the same sign convention and the result in
            ' degrees. For example, FwdDepth 20, RvsDepth 10 and SprdLen 100 give atan(0.1), about
            ' 5.71°.
            Dip(i) = CType(Math.Atan((FwdDepth(i) - RvsDepth(i)) / SprdLen) / ConvFac, Single)
        Next
    End Sub

    Public Class Class1

        Private Shared myTimer As New Timer()
        Private Shared alarmCounter As Integer = 1
        Private Shared exitFlag As Boolean = False

        ' The TimerEventProcessor delegate.  
        ' The tick events are raised here.
        Private Shared Sub TimerEventProcessor(ByVal myObject As [Object], _
                                               ByVal myEventArgs As EventArgs)
            ' Stopping and then re-enabling makes each tick count once. Ticks raise alarmCounter
            ' to 2, 3 and 4 and restart the timer; the tick that reaches 5 ends the loop, about
            ' four seconds at 1000 ms.
            myTimer.Stop()

            ' Increments the counter and check the value.
            alarmCounter += 1

            If (alarmCounter < 5) Then
                myTimer.Enabled = True
            Else
                ' Tell the loop in Main to exit.
                exitFlag = True
            End If
        End Sub

        <STAThread()> _
        Public Shared Sub Main()

            ' Hooks up the Tick event to TimerEventProcessor.
            AddHandler myTimer.Tick, AddressOf TimerEventProcessor

            ' Brings up the splash screen on startup
            Dim SplashScreen As New frmSplash
            SplashScreen.Show()

            ' Displays the splash screen for a predetermined time.
            myTimer.Interval = 1000
            ' Tick is raised only while messages are pumped, which is why the loop below calls
            ' DoEvents.
            myTimer.Start()

            ' Halts the UI thread until exit time is reached.  
            While (Not exitFlag)
                ' Process any UI events in the threads event queue
                ' before looping again
                Application.DoEvents()
            End While

            ' Close the splash screen
            SplashScreen.Close()

            ' Starts the application
            Dim frmMain As New frmMain
            ' ShowDialog blocks until the main form closes, after which Main returns.
            frmMain.ShowDialog()

        End Sub 'Main 
    End Class 'Class1 
End Module

#End Region
