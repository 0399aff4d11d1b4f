' Runs the main window of a seismic refraction modelling program. Its menu handler opens modal
' forms for entering, viewing, plotting and listing a layered model and its travel times, and it
' reads and writes model (.mod) and travel-time (.tt) files. Steps report back through shared
' state rather than return values: ChkErr flags a failed step, and ModEntered, TimesComputed,
' ModelFileName and TTFileName record what exists. Menus are enabled in stages: a model must be
' entered or opened before it can be viewed, saved or plotted. The travel-time list and save items
' come on after the time-distance plot form closes. ReadModelFile reads fields in the same order
' WriteModelFile writes them, so a saved model can be read back.
Option Strict On
Option Explicit On 
Imports System.io

''' <summary>
''' Main form. Every menu click it handles goes to MenuItems, which picks its branch by comparing
''' sender with each menu item.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Empty names mean that no file has been chosen yet. WriteTTFile refuses to write with an
    ''' empty TTFileName and asks for Save As instead.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TTFileName = ""
        ModelFileName = ""
    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Centres each label horizontally. With a form 600 wide and a label 200 wide, Left becomes
        ' (600 - 200) / 2 = 200.
        Label1.Left = CInt((Me.Width - Label1.Width) / 2)
        Label2.Left = CInt((Me.Width - Label2.Width) / 2)
        Label3.Left = CInt((Me.Width - Label3.Width) / 2)
        Label4.Left = CInt((Me.Width - Label4.Width) / 2)
        Label5.Left = CInt((Me.Width - Label5.Width) / 2)
        Label6.Left = CInt((Me.Width - Label6.Width) / 2)
        Label7.Left = CInt((Me.Width - Label7.Width) / 2)
        Label8.Left = CInt((Me.Width - Label8.Width) / 2)

    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Repeats the centring whenever the size changes. CInt rounds a half to the nearest even
        ' number, so 401 / 2 gives 200.
        Label1.Left = CInt((Me.Width - Label1.Width) / 2)
        Label2.Left = CInt((Me.Width - Label2.Width) / 2)
        Label3.Left = CInt((Me.Width - Label3.Width) / 2)
        Label4.Left = CInt((Me.Width - Label4.Width) / 2)
        Label5.Left = CInt((Me.Width - Label5.Width) / 2)
        Label6.Left = CInt((Me.Width - Label6.Width) / 2)
        Label7.Left = CInt((Me.Width - Label7.Width) / 2)
        Label8.Left = CInt((Me.Width - Label8.Width) / 2)

    End Sub

    ''' <summary>
    ''' Yes ends the program with End, which stops at once. No sets Cancel so that the form stays
    ''' open.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Windows is requesting a close
        '
        'Do logic for closure here

        If MessageBox.Show("Do you want to quit the program?", _
               "End Program", _
               MessageBoxButtons.YesNo, _
               MessageBoxIcon.Question) = DialogResult.Yes Then
            e.Cancel = False 'This isn't needed; just to illustrate
            End
        Else
            e.Cancel = True 'Tell Windows not to close yet
        End If

    End Sub

    ''' <summary>
    ''' One handler serves the whole menu. Each branch sets a status text, opens a modal form or
    ''' file dialog, reads the shared flags the form left behind, and then enables or disables the
    ''' dependent menu items.
    ''' </summary>
    Private Sub MenuItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click, mnuVersion.Click, mnuBackground.Click, mnuTDCurve.Click, mnuTimes.Click, mnuGeoSec.Click, mnuViewEdit.Click, mnuSaveTimes.Click, mnuNew.Click, mnuOpen.Click, mnuSaveAsTimes.Click, mnuSaveAsParms.Click, mnuSaveParms.Click
        If sender Is Me.mnuNew Then
            StatusBar.Text = "Data entry form for new model"
            ' ModEntered is cleared before the dialog, so in the error path below it can only be
            ' true if something during the dialog set it again.
            ModEntered = False
            Dim FormInput As New frmInput
            FormInput.ShowDialog()
            ' A nonzero ChkErr means the entry was not accepted. The flag is cleared, and the save
            ' and times menus are switched back on only when both a model and its times still
            ' exist; otherwise the menus are left as they were.
            If ChkErr <> 0 Then
                ChkErr = 0
                If ModEntered And TimesComputed Then
                    mnuSave.Enabled = True
                    mnuSaveAs.Enabled = True
                    mnuTimes.Enabled = True
                    Exit Sub
                End If
            Else
                ' A new model disables the listing and saving of the earlier model's times. Only the
                ' time-distance branch below turns them back on.
                mnuSave.Enabled = True
                mnuSaveAs.Enabled = True
                mnuTimes.Enabled = False
                mnuSaveTimes.Enabled = False
                mnuSaveAsTimes.Enabled = False
                mnuPlot.Enabled = True
                mnuViewEdit.Enabled = True
                StatusBar.Text = "Select a menu item"
                Exit Sub
            End If

        ElseIf sender Is Me.mnuOpen Then
            StatusBar.Text = "Open an external data file"
            Try
                With Me.OpenFileDialog
                    .Filter = "Model Files (*.mod)|*.mod|All Files (*.*)|*.*"
                    .FilterIndex = 1
                End With
                ' OK passes the chosen path to ReadModelFile. Cancel leaves the menus and the
                ' current model unchanged.
                Dim dialogresultfromOpenFile As DialogResult = Me.OpenFileDialog.ShowDialog()
                If dialogresultfromOpenFile = DialogResult.OK Then
                    ' ReadModelFile traps its own exceptions and reports failure only through
                    ' ChkErr, so the Catch below mainly covers the dialog itself.
                    ReadModelFile(Me.OpenFileDialog.FileName)
                    ' On failure the flag is cleared and the menus are left untouched. Exit Sub
                    ' also skips the status reset, so the "Open" text stays.
                    If ChkErr <> 0 Then
                        ChkErr = 0
                        Exit Sub
                    Else
                        ModelFileName = Me.OpenFileDialog.FileName
                        mnuSave.Enabled = True
                        mnuSaveParms.Enabled = True
                        mnuSaveAs.Enabled = True
                        mnuViewEdit.Enabled = True
                        ' A freshly read model has no computed times, so listing and saving times
                        ' are switched off.
                        mnuTimes.Enabled = False
                        mnuSaveTimes.Enabled = False
                        mnuSaveAsTimes.Enabled = False
                        mnuPlot.Enabled = True
                    End If
                ElseIf dialogresultfromOpenFile = DialogResult.Cancel Then
                    Exit Sub
                End If
            Catch openfileException As Exception
                MessageBox.Show("Open file operation failed " & ControlChars.NewLine & openfileException.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuSaveParms Then
            StatusBar.Text = "Save model parameters to an external data file"
            ' Writes to ModelFileName as it stands, which the Open and Save As branches set. A
            ' failed write shows its own message.
            Call WriteModelFile()
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuSaveTimes Then
            StatusBar.Text = "Save travel times to an external data file"
            ' WriteTTFile stops with a warning while TTFileName is still empty, and it stays empty
            ' until Save As for times names a file.
            Call WriteTTFile()
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuSaveAsParms Then
            StatusBar.Text = "Create a new external data file and save model parameters"
            ' Set Properties.
            With Me.SaveFileDialog
                ' SaveFileDialog is shared with the travel-time branch, so its filter is set again
                ' on every use. FilterIndex 1 selects the first pair, the .mod files.
                .Filter = "Model Files (*.mod)|*.mod|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With
            Dim dialogresultfromSaveFile As DialogResult = Me.SaveFileDialog.ShowDialog()
            Try
                If dialogresultfromSaveFile = DialogResult.OK Then
                    ' The name is kept even if the write fails, so a later Save Parameters targets
                    ' the same file.
                    ModelFileName = Me.SaveFileDialog.FileName
                    Call WriteModelFile()
                    ' WriteModelFile reports a failed write through ChkErr; only a written file
                    ' enables Save > Model Parameters.
                    If ChkErr <> 0 Then
                        ChkErr = 0
                    Else
                        mnuSaveParms.Enabled = True
                    End If
                ElseIf dialogresultfromSaveFile = DialogResult.Cancel Then
                    StatusBar.Text = "Select a menu item"
                    Exit Sub
                End If
            Catch writefileException As Exception
                MessageBox.Show("Write to file operation failed " & ControlChars.NewLine & writefileException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuSaveAsTimes Then
            StatusBar.Text = "Create a new external data file and save travel times"
            ' Set Properties.
            With Me.SaveFileDialog
                ' The filter is switched to travel-time files because the model branch may have
                ' left the .mod filter on the shared dialog.
                .Filter = "Travel Times Files (*.tt)|*.tt|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With
            Dim dialogresultfromSaveFile As DialogResult = Me.SaveFileDialog.ShowDialog()
            Try
                If dialogresultfromSaveFile = DialogResult.OK Then
                    ' Setting TTFileName first makes later Save Times clicks write to this same
                    ' file.
                    TTFileName = Me.SaveFileDialog.FileName
                    Call WriteTTFile()
                ElseIf dialogresultfromSaveFile = DialogResult.Cancel Then
                    StatusBar.Text = "Select a menu item"
                    Exit Sub
                End If
            Catch writefileException As Exception
                MessageBox.Show("Write to file operation failed " & ControlChars.NewLine & writefileException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuViewEdit Then
            StatusBar.Text = "View and edit data"
            Dim FormInput As New frmInput
            FormInput.ShowDialog()
            ' An accepted edit (ChkErr 0) is a new model, whose times are not computed yet.
            If ChkErr = 0 Then
                mnuTimes.Enabled = False
                mnuSaveTimes.Enabled = False
                mnuSaveAsTimes.Enabled = False
            End If
            ' A cancelled edit leaves ChkErr set; it is cleared so that it does not stop the next print.
            ChkErr = 0
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuExit Then
            ' End stops the program at once without running the Closing handler, so the question
            ' is asked only once.
            If MessageBox.Show("Do you want to quit the program?", _
                "End Program", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) = DialogResult.Yes Then
                End
            End If

        ElseIf sender Is Me.mnuGeoSec Then
            Dim frmGeoSec As New frmGeoSec
            frmGeoSec.ShowDialog()
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuTDCurve Then
            ' The time-distance plot form is the step that makes times available. After it closes,
            ' the times menus are enabled whatever happened inside it.
            Dim frmPlotTD As New frmPlotTD
            frmPlotTD.ShowDialog()
            mnuSaveTimes.Enabled = True
            mnuSaveAsTimes.Enabled = True
            mnuTimes.Enabled = True
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuTimes Then
            Dim frmListTimes As New frmListTimes
            frmListTimes.ShowDialog()
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuBackground Then
            Dim frmAbout As New frmAbout
            frmAbout.ShowDialog()
            StatusBar.Text = "Select a menu item"

        ElseIf sender Is Me.mnuVersion Then
            ' Unlike the other branches, this one does not reset the status text.
            Dim frmVersion As New frmVersion
            frmVersion.ShowDialog()

        End If

    End Sub

#Region " Procedures "

    ''' <summary>
    ''' Everything is read into temporary variables and checked first. Shared model state is
    ''' assigned only after every check passes. On a failed check ChkErr is 1 and the earlier model
    ''' stays in place. Only the reverse depths are checked (by ComputeRvsDepths) after the model is
    ''' assigned; when they fail, ChkErr is 1 as well, but the earlier model is already replaced.
    ''' </summary>
    Sub ReadModelFile(ByVal CurrentFile As String)
        Dim TotLayers As Integer
        Dim FileNumber As Integer
        Dim HoldingString As String
        Dim FwdOffsetTemp, RvsOffsetTemp As Single
        Dim TitleTemp, UnitsTemp As String
        Dim VelArrayTemp(), FwdDepthTemp(), DipTemp() As Single
        Dim ConstantSpacTemp As Single
        Dim NumInterfTemp, NumPhonesTemp As Integer
        '
        '  Procedure to read .mod model file
        '
        Try
            ' FreeFile supplies an unused file number. Every exit path below, including the Catch,
            ' closes it.
            FileNumber = FreeFile()
            FileOpen(FileNumber, CurrentFile, OpenMode.Input)

            '  Read data from file "CurrentFile" and assign to temporary
            '  variables
            '
            Input(FileNumber, TitleTemp)
            ' A blank title is stored as "Untitled" rather than left empty.
            If TitleTemp = "" Then TitleTemp = "Untitled"

            ' Fields come in the order WriteModelFile writes them: title, units, interface count,
            ' geophone count, the two offsets, the spacing, then velocity, depth and dip for each
            ' interface, and last the bottom layer's velocity.
            Input(FileNumber, UnitsTemp)

            Input(FileNumber, NumInterfTemp)
            '   number of layers = number of interfaces + 1

            Input(FileNumber, NumPhonesTemp)

            UnitsTemp = UnitsTemp.ToUpper
            ' Because of ToUpper, "e" or "m" also pass. E later selects feet labels and M selects
            ' metres.
            If UnitsTemp <> "E" And UnitsTemp <> "M" Then
                HoldingString = "MEASUREMENT UNITS have not been defined!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If

            ' Both counts must lie between 1 and their maximum. For example, 0 interfaces or more
            ' geophones than MAXPHONES stops the read.
            If NumInterfTemp > MAXINTERFACES Then
                HoldingString = "Number of INTERFACES exceeds maximum allowed!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If
            If NumInterfTemp < 1 Then
                HoldingString = "An invalid Number of INTERFACES has been entered!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If
            If NumPhonesTemp > MAXPHONES Then
                HoldingString = "Number of GEOPHONES exceeds maximum allowed!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If
            If NumPhonesTemp < 1 Then
                HoldingString = "An invalid Number of GEOPHONES has been entered!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If

            '   number of layers = number of interfaces + 1
            TotLayers = NumInterfTemp + 1
            ' The temporary arrays are indexed from 1 with spare slots. With 3 interfaces
            ' TotLayers is 4, so velocities use 1..4 and depths and dips use 1..3.
            ReDim VelArrayTemp(TotLayers + 1)

            '  arrays used to hold velocities in data file
            ReDim FwdDepthTemp(NumInterfTemp + 1)
            ReDim DipTemp(NumInterfTemp + 1)

            Input(FileNumber, FwdOffsetTemp)
            Input(FileNumber, RvsOffsetTemp)
            ' Offsets may be zero but not negative, while the spacing below must be strictly
            ' positive.
            If FwdOffsetTemp < 0 Then
                HoldingString = "An invalid FORWARD SHOT OFFSET has been entered!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If
            If RvsOffsetTemp < 0 Then
                HoldingString = "An invalid REVERSE SHOT OFFSET has been entered!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If
            Input(FileNumber, ConstantSpacTemp)
            If ConstantSpacTemp <= 0 Then
                HoldingString = "An invalid geophone INTERVAL has been entered!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If

            ' Only zero values are rejected. Negative velocities or depths pass, and dips are not
            ' checked at all.
            For i = 1 To NumInterfTemp
                Input(FileNumber, VelArrayTemp(i))
                Input(FileNumber, FwdDepthTemp(i))
                Input(FileNumber, DipTemp(i))
                If VelArrayTemp(i) = 0.0 Then
                    HoldingString = "A VELOCITY for layer " & CStr(i) & " has not been assigned a value!"
                    FileClose(FileNumber)
                    MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ChkErr = 1
                    Exit Sub
                End If
                If FwdDepthTemp(i) = 0.0 Then
                    HoldingString = "A DEPTH to interface " & CStr(i) & " has not been assigned a value!"
                    FileClose(FileNumber)
                    MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ChkErr = 1
                    Exit Sub
                End If

            Next i

            Input(FileNumber, VelArrayTemp(TotLayers))
            ' After the loop, i is NumInterfTemp + 1, which equals TotLayers, so this check and
            ' its message refer to the bottom layer just read. With 3 interfaces, i is 4.
            If VelArrayTemp(i) = 0.0 Then
                HoldingString = "A VELOCITY for the INFINITE LAYER " & CStr(i) & " has not been assigned a value!"
                FileClose(FileNumber)
                MessageBox.Show(HoldingString, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ChkErr = 1
                Exit Sub
            End If

            ' check for velocity inversion
            For i = 1 To NumInterfTemp
                ' Velocities must not decrease with depth. Equal neighbours pass, but 1500 over
                ' 1200 stops the read.
                If VelArrayTemp(i) > VelArrayTemp(i + 1) Then
                    MsgBox("VELOCITY INVERSION; an overlying velocity is greater than an underlying velocity!  REFRACTION analysis can not be performed!", MsgBoxStyle.Critical, "Warning")
                    FileClose(FileNumber)
                    ChkErr = 1
                    Exit Sub
                End If
            Next i

            ' The file is closed before any shared state changes, so every failure above leaves
            ' the earlier model in place.
            FileClose(FileNumber)

            ModelFileName = CurrentFile
            ' The model now in memory matches its file, so it counts as saved.
            ModSaved = True
            ProjTitle = TitleTemp
            Units = UnitsTemp
            If Units = "E" Then
                Vlbl = " ft/s"
                Dlbl = " ft"
            Else
                Vlbl = " m/s"
                Dlbl = " m"
            End If
            Interfaces = NumInterfTemp
            Layers = TotLayers
            FwdOffset = FwdOffsetTemp
            RvsOffset = RvsOffsetTemp
            Phones = NumPhonesTemp
            ConstSpac = ConstantSpacTemp

            ' Reallocating the shared arrays discards the earlier model. Index 0 and the top slot
            ' stay unused; data sit at 1..Interfaces, with the bottom velocity at Vel(Layers).
            ReDim Vel(0 To Layers + 1)
            ReDim FwdDepth(0 To Interfaces + 1)
            ReDim RvsDepth(0 To Interfaces + 1)
            ReDim FwdThick(0 To Interfaces + 1)
            ReDim RvsThick(0 To Interfaces + 1)
            ReDim PhoneSpacing(0 To Phones + 1)
            ReDim Dip(0 To Interfaces + 1)

            'these arrays start from top down; 1-5
            For i = 1 To Interfaces
                Vel(i) = VelArrayTemp(i)
                FwdDepth(i) = FwdDepthTemp(i)
                Dip(i) = DipTemp(i)
            Next i
            Vel(Layers) = VelArrayTemp(Layers)

            'Fwd phone spacing; start from left most geophone
            PhoneSpacing(1) = FwdOffset
            ' Geophone positions grow from FwdOffset by the constant spacing. Offset 5, spacing 10
            ' and 4 geophones give 5, 15, 25 and 35.
            For i = 2 To Phones
                PhoneSpacing(i) = PhoneSpacing(i - 1) + ConstSpac
            Next i

            ' Adding the reverse offset gives the spread length: 35 + 5 = 40 in the example above.
            SprdLen = PhoneSpacing(Phones) + RvsOffset

            ' ComputeRvsDepths reports failure through ChkErr, which is cleared first so that a flag
            ' left by an earlier failure is not taken for this one. On failure ChkErr stays 1 for
            ' the caller, and the thicknesses and ModEntered are left unset.
            ChkErr = 0
            Call ComputeRvsDepths()
            If ChkErr <> 0 Then
                Exit Sub
            End If

            ' Depths are cumulative, so each thickness is the difference between neighbouring
            ' depths. Forward depths 10 and 25 give thicknesses 10 and 15. RvsDepth is read only
            ' after ComputeRvsDepths has run.
            FwdThick(1) = FwdDepthTemp(1)
            RvsThick(1) = RvsDepth(1)
            For i = 2 To Interfaces
                FwdThick(i) = FwdDepthTemp(i) - FwdDepthTemp(i - 1)
                RvsThick(i) = RvsDepth(i) - RvsDepth(i - 1)
            Next i
            ' ModEntered is reached only when every check and computation above has succeeded.
            ModEntered = True

        Catch ex As Exception
            ' Any read or conversion error ends here, such as a missing field or text where a
            ' number is expected. The file is closed and ChkErr is set for the caller.
            FileClose(FileNumber)
            ChkErr = 1
            MessageBox.Show("Read file operation failed " & ControlChars.NewLine & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Writes the current shared model to ModelFileName, creating or overwriting it, in the layout
    ''' ReadModelFile reads. Write separates fields with commas and quotes strings, so Input reads
    ''' them back as the same values. A failure sets ChkErr to 1 and shows a message; a success
    ''' leaves ChkErr as it was.
    ''' </summary>
    Sub WriteModelFile()
        Dim FileWrite As Integer
        '
        '  Procedure to write model data to .mod file
        '
        Dim ex As Exception

        Try
            FileWrite = FreeFile()
            FileOpen(FileWrite, ModelFileName, OpenMode.Output)

            Write(FileWrite, ProjTitle)
            ' These three values share one record, and ReadModelFile reads them back as three
            ' separate Input fields.
            Write(FileWrite, Units, Interfaces, Phones)
            Write(FileWrite, FwdOffset, RvsOffset)
            Write(FileWrite, ConstSpac)

            ' One record per interface holds its velocity, depth and dip, matching the read loop.
            For i = 1 To Interfaces
                Write(FileWrite, Vel(i), FwdDepth(i), Dip(i))
            Next i
            '     final layer does not have boundary
            Write(FileWrite, Vel(Layers))

            FileClose(FileWrite)
        Catch ex
            FileClose(FileWrite)
            ChkErr = 1
            MessageBox.Show("Write to file operation failed " & ControlChars.NewLine & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Writes travel times to TTFileName: the title, units with the geophone count, the two
    ''' offsets, then one record per geophone with its position, forward arrival and layer, and
    ''' reverse arrival and layer. An empty name gives a warning and returns without setting ChkErr.
    ''' Write failures set ChkErr to 1.
    ''' </summary>
    Private Sub WriteTTFile()
        Dim FileWrite As Integer
        '
        '  Procedure to write data back to .tt file for use later if desired
        '
        Dim ex As Exception

        Try
            If TTFileName = "" Then
                MessageBox.Show("No file name assigned; use Save As menu option.", "Missing File Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            FileWrite = FreeFile()
            FileOpen(FileWrite, TTFileName, OpenMode.Output)

            Write(FileWrite, ProjTitle)
            Write(FileWrite, Units, Phones)
            Write(FileWrite, FwdOffset, RvsOffset)
            ' The reverse arrays run the opposite way, so geophone i pairs with reverse index
            ' Phones + 1 - i. With 4 geophones, geophone 1 takes reverse entry 4 and geophone 4
            ' takes entry 1.
            n = Phones + 1
            For i = 1 To Phones
                Write(FileWrite, PhoneSpacing(i), FwdArrivals(i), FwdLayerNum(i), RvsArrivals(n - i), RvsLayerNum(n - i))
            Next i

            FileClose(FileWrite)
        Catch ex
            FileClose(FileWrite)
            ChkErr = 1
            MessageBox.Show("Write to file operation failed " & ControlChars.NewLine & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region


End Class
