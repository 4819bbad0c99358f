' Stand-in for the web services the add-in calls (not the real services): the elevation data the
' elevation services and tiles answer from, an ESRI ASCII grid over longitude/latitude (degrees),
' elevations in metres, read bilinearly between cell centres.
Imports System.IO

Public Class ElevationGrid

    Public ReadOnly Property ColCnt As Integer
    Public ReadOnly Property RowCnt As Integer
    ''' <summary>Longitude and latitude of the grid's lower-left corner, and the cell size, in degrees.</summary>
    Public ReadOnly Property LonMin As Double
    Public ReadOnly Property LatMin As Double
    Public ReadOnly Property CelSiz As Double
    Private ReadOnly ElvArr(,) As Double
    Private ReadOnly NodVal As Double

    Private Sub New(NumCol As Integer, NumRow As Integer, LftLon As Double, BotLat As Double, SizCel As Double, NoData As Double, Values(,) As Double)
        ColCnt = NumCol
        RowCnt = NumRow
        LonMin = LftLon
        LatMin = BotLat
        CelSiz = SizCel
        NodVal = NoData
        ElvArr = Values
    End Sub

    Public ReadOnly Property LonMax As Double
        Get
            Return LonMin + ColCnt * CelSiz
        End Get
    End Property

    Public ReadOnly Property LatMax As Double
        Get
            Return LatMin + RowCnt * CelSiz
        End Get
    End Property

    ''' <summary>
    ''' Reads ncols, nrows, xllcorner|xllcenter, yllcorner|yllcenter, cellsize and an optional
    ''' NODATA_value, then nrows lines of ncols values, the northern row first.
    ''' </summary>
    Public Shared Function Load(FilNam As String) As ElevationGrid
        Dim TokLst As New Queue(Of String)(File.ReadAllText(FilNam).Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
        Dim HdrDic As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
        While TokLst.Count > 0 AndAlso Char.IsLetter(TokLst.Peek()(0))
            Dim HdrKey As String = TokLst.Dequeue
            Dim HdrVal As Double
            If TokLst.Count = 0 OrElse Not Server.TryNum(TokLst.Dequeue, HdrVal) Then Throw New InvalidDataException(FilNam & ": header " & HdrKey & " has no number")
            HdrDic(HdrKey) = HdrVal
        End While
        For Each ReqKey As String In {"ncols", "nrows", "cellsize"}
            If Not HdrDic.ContainsKey(ReqKey) Then Throw New InvalidDataException(FilNam & ": header " & ReqKey & " missing")
        Next
        Dim NumCol As Integer = CInt(HdrDic("ncols")), NumRow As Integer = CInt(HdrDic("nrows"))
        Dim SizCel As Double = HdrDic("cellsize")
        Dim LftLon As Double, BotLat As Double
        If HdrDic.ContainsKey("xllcorner") AndAlso HdrDic.ContainsKey("yllcorner") Then
            LftLon = HdrDic("xllcorner") : BotLat = HdrDic("yllcorner")
        ElseIf HdrDic.ContainsKey("xllcenter") AndAlso HdrDic.ContainsKey("yllcenter") Then
            LftLon = HdrDic("xllcenter") - SizCel / 2 : BotLat = HdrDic("yllcenter") - SizCel / 2
        Else
            Throw New InvalidDataException(FilNam & ": header xllcorner/yllcorner missing")
        End If
        Dim NoData As Double = If(HdrDic.ContainsKey("nodata_value"), HdrDic("nodata_value"), Double.NaN)
        If NumCol < 1 OrElse NumRow < 1 OrElse SizCel <= 0 Then Throw New InvalidDataException(FilNam & ": empty grid")
        Dim Values(NumRow - 1, NumCol - 1) As Double
        For RowIdx As Integer = 0 To NumRow - 1
            For ColIdx As Integer = 0 To NumCol - 1
                If TokLst.Count = 0 OrElse Not Server.TryNum(TokLst.Dequeue, Values(RowIdx, ColIdx)) Then
                    Throw New InvalidDataException(FilNam & ": fewer than " & NumRow * NumCol & " values")
                End If
            Next
        Next
        Return New ElevationGrid(NumCol, NumRow, LftLon, BotLat, SizCel, NoData, Values)
    End Function

    ''' <summary>
    ''' The elevation at a point, interpolated between the four nearest cell centres (the edge
    ''' cells' values reach to the grid's border); NaN outside the grid or next to a no-data cell.
    ''' </summary>
    Public Function ElevAt(PntLon As Double, PntLat As Double) As Double
        If PntLon < LonMin OrElse PntLon > LonMax OrElse PntLat < LatMin OrElse PntLat > LatMax Then Return Double.NaN
        ' Cell-centre coordinates: column 0 centre at 0, row 0 (the northern row) centre at 0.
        Dim ColPos As Double = Math.Min(Math.Max((PntLon - LonMin) / CelSiz - 0.5, 0), ColCnt - 1)
        Dim RowPos As Double = Math.Min(Math.Max((LatMax - PntLat) / CelSiz - 0.5, 0), RowCnt - 1)
        Dim ColBeg As Integer = Math.Min(CInt(Math.Floor(ColPos)), Math.Max(ColCnt - 2, 0))
        Dim RowBeg As Integer = Math.Min(CInt(Math.Floor(RowPos)), Math.Max(RowCnt - 2, 0))
        Dim ColEnd As Integer = Math.Min(ColBeg + 1, ColCnt - 1), RowEnd As Integer = Math.Min(RowBeg + 1, RowCnt - 1)
        Dim ColFrc As Double = ColPos - ColBeg, RowFrc As Double = RowPos - RowBeg
        Dim V00 = ElvArr(RowBeg, ColBeg), V01 = ElvArr(RowBeg, ColEnd), V10 = ElvArr(RowEnd, ColBeg), V11 = ElvArr(RowEnd, ColEnd)
        For Each CelVal As Double In {V00, V01, V10, V11}
            If CelVal = NodVal Then Return Double.NaN
        Next
        Dim TopVal As Double = V00 + (V01 - V00) * ColFrc
        Dim BotVal As Double = V10 + (V11 - V10) * ColFrc
        Return TopVal + (BotVal - TopVal) * RowFrc
    End Function

    ''' <summary>The lowest and highest value of the grid (no-data cells left out).</summary>
    Public Function Range() As Double()
        Dim LowVal As Double = Double.MaxValue, HigVal As Double = Double.MinValue
        For Each CelVal As Double In ElvArr
            If CelVal <> NodVal Then
                LowVal = Math.Min(LowVal, CelVal)
                HigVal = Math.Max(HigVal, CelVal)
            End If
        Next
        If HigVal < LowVal Then Return {0, 0}
        Return {LowVal, HigVal}
    End Function

    ''' <summary>The cell size in metres at the grid's middle latitude (east-west).</summary>
    Public Function CellMetres() As Double
        Return CelSiz * Math.PI / 180 * 6378137 * Math.Cos((LatMin + LatMax) / 2 * Math.PI / 180)
    End Function

End Class
