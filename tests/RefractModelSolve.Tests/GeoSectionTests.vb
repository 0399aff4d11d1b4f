''' <summary>Plot > Model Geosection (frmGeoSec).</summary>
Public Class GeoSectionTests

    Private Shared Function Section(ByVal Model As String) As frmGeoSec
        Models.Open(Model)
        Dim GeoSec As New frmGeoSec
        GeoSec.Show()
        GeoSec.Refresh()
        Application.DoEvents()
        Return GeoSec
    End Function

    <Fact>
    Public Sub PaintingDrawsTheLayersToTheRoundedDepthScale()
        Dim GeoSec = Section(Models.FlatModel)
        ' The deepest interface, 55 m, gives a 60 m axis; the layers fill from the surface down.
        Assert.Equal(60.0F, Reach.Field(Of Single)(GeoSec, "MaxDepth"))
        Dim Image = CType(GeoSec.picGeoSec.Image, Bitmap)
        Dim Height As Integer = GeoSec.picGeoSec.ClientSize.Height
        Dim Surface As Single = Height * 0.075F
        Assert.Equal(Color.FromArgb(0, 0, 255), Image.GetPixel(10, CInt(Surface + (Height - Surface) * 25 / 60)))
        Assert.Equal(Color.FromArgb(0, 0, 175), Image.GetPixel(10, Height - 3))
        GeoSec.Close()

        ' The deepest interface of the dipping model, 140 ft, gives a 150 ft axis.
        GeoSec = Section(Models.DippingModel)
        Assert.Equal(150.0F, Reach.Field(Of Single)(GeoSec, "MaxDepth"))
        GeoSec.Close()
    End Sub
End Class
