' Stand-in for the FarPoint Spread sheet: only the members that frmListTimes calls. Cells hold
' what is written into them; every change is shown at once by the owning FpSpread.
Imports System.ComponentModel
Imports System.Globalization

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements ISupportInitialize

        Private _rowCount As Integer
        Friend Owner As FpSpread
        Public Property SheetName As String
        Public ReadOnly Property ColumnHeader As New ColumnHeader(Me)
        Public ReadOnly Property Cells As New CellGrid(Me)

        ''' <summary>
        ''' In this stub ColumnCount is read-only and comes only from the header list in Models, so
        ''' it is 0 until Models is set. In FarPoint Spread, ColumnCount is a settable property of
        ''' SheetView.
        ''' </summary>
        Public ReadOnly Property ColumnCount As Integer
            Get
                Return If(Models Is Nothing, 0, Models.ColumnHeaders.Length)
            End Get
        End Property

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(ByVal value As Integer)
                _rowCount = value
                Changed()
            End Set
        End Property

        Private _models As DocumentModels
        Public Property Models As DocumentModels
            Get
                Return _models
            End Get
            Set(ByVal value As DocumentModels)
                _models = value
                For col As Integer = 0 To ColumnCount - 1
                    ColumnHeader.Cells(0, col).Text = value.ColumnHeaders(col)
                Next
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.ShowSheet()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' The sheet's layout as the form's resources hold it: the column header texts, written
        ' as one string with the columns separated by "|".
        <TypeConverter(GetType(DocumentModelsConverter))>
        Public Class DocumentModels
            Public ReadOnly ColumnHeaders As String()

            Public Sub New(ByVal Layout As String)
                ColumnHeaders = Layout.Split("|"c)
            End Sub
        End Class

        Public Class DocumentModelsConverter
            Inherits TypeConverter

            Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
                Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
            End Function

            Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
                If TypeOf value Is String Then Return New DocumentModels(CStr(value))
                Return MyBase.ConvertFrom(context, culture, value)
            End Function
        End Class
    End Class

    Public Class ColumnHeader
        Public ReadOnly Property Cells As CellGrid

        Friend Sub New(ByVal Sheet As SheetView)
            Cells = New CellGrid(Sheet)
        End Sub
    End Class

    ' The cells of a sheet or of its column header, by row and column.
    Public Class CellGrid
        Private ReadOnly Sheet As SheetView
        Private ReadOnly Store As New Dictionary(Of Long, Cell)

        Friend Sub New(ByVal Sheet As SheetView)
            Me.Sheet = Sheet
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Dim Key As Long = CLng(row) << 32 Or column
                If Not Store.ContainsKey(Key) Then Store(Key) = New Cell(Sheet)
                Return Store(Key)
            End Get
        End Property
    End Class

    Public Class Cell
        Private ReadOnly Sheet As SheetView
        Private _value As Object

        Friend Sub New(ByVal Sheet As SheetView)
            Me.Sheet = Sheet
        End Sub

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
                Sheet.Changed()
            End Set
        End Property

        Public Property Text As String
            Get
                Return Convert.ToString(_value, CultureInfo.CurrentCulture)
            End Get
            Set(ByVal value As String)
                Me.Value = value
            End Set
        End Property
    End Class

End Namespace
