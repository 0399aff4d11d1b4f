Imports System.IO

''' <summary>
''' Models as the program loads them: a .mod file written to a temporary folder and read by
''' frmMain.ReadModelFile, as File > Open does.
''' </summary>
Friend Module Models
    ' Metric, 2 interfaces, 24 geophones, offsets 10 and 10, spacing 10, 1000/1100/5000 m/s, flat at 50 and 55 m.
    Public Const FlatModel As String = """Flat"",""M"",2,24,10,10,10,1000,50,0,1100,55,0,5000"
    ' Metric, 2 interfaces, 24 geophones, offsets 0 and 50, spacing 10, 500/1500/4000 m/s, flat at 40 and 60 m.
    Public Const UnequalOffsets As String = """Offsets"",""M"",2,24,0,50,10,500,40,0,1500,60,0,4000"
    ' English, 3 interfaces, 12 geophones, dipping.
    Public Const DippingModel As String = """Dipping"",""E"",3,12,5,15,20,1500,20,2,4000,60,-1,9000,140,1.5,15000"

    Public Function ModFile(ByVal Text As String) As String
        Dim FileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mod")
        File.WriteAllText(FileName, Text)
        Return FileName
    End Function

    ''' <summary>Opens the model through ReadModelFile; the answered dialogs' texts come back.</summary>
    Public Function Open(ByVal Text As String) As List(Of String)
        Using Dialogs As New Answerer()
            Call New frmMain().ReadModelFile(ModFile(Text))
            Return Dialogs.Seen
        End Using
    End Function
End Module
