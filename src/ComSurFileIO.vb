' Converts surface files on disk, elevation grids and triangulated irregular networks, to and from
' in-memory geometry, and derives TIN edge and neighbour topology. ReadGridFile and ReadTinFile
' load a GridFile or TinFile and copy its properties into the caller's ByRef header and arrays.
' ReadFaces and ReadTriangles build on those readers to produce drawable faces and triangles.
' WriteGridFile and WriteTinFile copy header fields back into a file object and export it.
' TinEdgeSet and TinGetNeighbors work only on triangle vertex indices, storing each edge with its
' smaller index first so that shared edges compare equal.
Imports System.IO
Imports Teigha.Geometry
Imports DotNetSupp.EllipseSupport
Imports DotNetSupp.FileIO
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports Teigha.DatabaseServices

Public Module ComSurFileIO

    'Grid Functions
    Function ReadFaces(FilNam As String) As List(Of Face)
        ReadFaces = New List(Of Face)
        '----------------------------------------------------------------------Read Grid File
        Dim GrdHed As New GridSupport.GridHeader
        Dim GrdArr As Double(,) = Nothing
        ReadGridFile(FilNam, GrdHed, GrdArr, False)
        '----------------------------------------------------------------------Add Faces
        Dim TmpNor As Double = GrdHed.NorMin
        For I = 0 To GrdHed.NumRow - 2
            Dim TmpEas As Double = GrdHed.EasMin
            For J = 0 To GrdHed.NumCol - 2
                ' A cell becomes a face only when all four corners carry real elevations, so any
                ' corner equal to NulVal leaves a hole in the surface.
                If GrdArr(I, J) <> GrdHed.NulVal _
                    AndAlso GrdArr(I + 1, J) <> GrdHed.NulVal _
                    AndAlso GrdArr(I + 1, J + 1) <> GrdHed.NulVal _
                    AndAlso GrdArr(I, J + 1) <> GrdHed.NulVal Then
                    ' Corners go (I,J), (I+1,J), (I+1,J+1), (I,J+1), which is south-west,
                    ' north-west, north-east, south-east, so neighbouring faces share exact corner
                    ' coordinates.
                    Dim PntOne = New Point3d(TmpEas, TmpNor, GrdArr(I, J))
                    Dim PntTwo = New Point3d(TmpEas, TmpNor + GrdHed.CelHgt, GrdArr(I + 1, J))
                    Dim PntThr = New Point3d(TmpEas + GrdHed.CelWid, TmpNor + GrdHed.CelHgt, GrdArr(I + 1, J + 1))
                    Dim PntFou = New Point3d(TmpEas + GrdHed.CelWid, TmpNor, GrdArr(I, J + 1))
                    ReadFaces.Add(New Face(PntOne, PntTwo, PntThr, PntFou, True, True, True, True))
                End If
                TmpEas += GrdHed.CelWid
            Next
            TmpNor += GrdHed.CelHgt
        Next
    End Function

    'Tin Functions
    Function ReadTriangles(FilNam As String) As List(Of Triangle)
        ReadTriangles = New List(Of Triangle)
        '----------------------------------------------------------------------Read Tin File
        Dim TinHed As New TinSupport.OldHeader
        Dim TinPts(0) As Point3d
        Dim TinTri(0) As TinSupport.TinTriangle
        Dim TinEdg(0) As TinSupport.TinEdge
        ' The triangle loop runs only after a successful read, so an unreadable file returns an
        ' empty list.
        If ReadTinFile(FilNam, TinHed, TinEdg, TinTri, TinPts, False) Then
            '----------------------------------------------------------------------Add Triangles
            Dim PntOne As Point3d
            Dim PntTwo As Point3d
            Dim PntThr As Point3d
            For TriInd = 0 To TinHed.NumTri - 1
                ' Triangle Id values are used directly as indexes into the point array, so they
                ' must be zero-based positions in TinPts.
                PntOne = TinPts(TinTri(TriInd).Id1)
                PntTwo = TinPts(TinTri(TriInd).Id2)
                PntThr = TinPts(TinTri(TriInd).Id3)
                ReadTriangles.Add(New Triangle(PntOne, PntTwo, PntThr, 0))
            Next
        End If
    End Function

    'Importing Functions
    Function SurImpFmtList() As List(Of String)
        SurImpFmtList = New List(Of String)
        ' Grid and TIN filters are merged and sorted, so the first match found by SurImpFmtDesc
        ' follows alphabetical order, not the source of the filter.
        SurImpFmtList.AddRange(GridSupport.GrdImportFilters.ToArray)
        SurImpFmtList.AddRange(TinSupport.TinImportFilters.ToArray)
        SurImpFmtList.Sort()
    End Function
    Function SurImpFmtDesc(FilExt As String) As String
        For Each ImpStr In SurImpFmtList()
            ' The match is a case-insensitive substring test on the whole filter string, so the
            ' first sorted entry that contains the extension anywhere wins; an empty extension
            ' matches the first entry.
            If ImpStr.ToUpper.Contains(FilExt.ToUpper) Then
                ' The description is the text before the opening parenthesis minus the separating
                ' character, e.g. "Grid File (*.grd)": InStr gives 11, Mid(…, 1, 9) gives "Grid
                ' File".
                Dim SpnInx As Int16 = InStr(ImpStr, "(")
                Return Mid(ImpStr, 1, SpnInx - 2).Trim
            End If
        Next
        Return ""
    End Function

    'Grid Importing and Exporting
    Public Function ReadGridFile(ByVal FilNam As String,                 'Input File Name
                                 ByRef GrdHed As GridSupport.GridHeader, 'Grid Header Data
                                 ByRef GrdArr As Double(,),              'Grid Array
                                 Optional HdrOnl As Boolean = False      'Header Only Read
                                 ) As Boolean
        '------------------------------------------------------------------------Initialize
        Dim ReaGrd As Boolean = False
        Dim GrdFil = New GridFile
        ' HdrOnl is passed through so that a header-only read can fill GrdHed without supplying
        ' elevations.
        GrdFil.Import(FilNam, HdrOnl)
        ' When the import is invalid, GrdHed and GrdArr are left exactly as the caller passed them
        ' and False is returned.
        If GrdFil.IsValid Then
            GrdHed.CelHgt = GrdFil.CellHeight
            GrdHed.CelWid = GrdFil.CellWidth
            GrdHed.CreNam = GrdFil.Creator
            GrdHed.DatTim = GrdFil.DateTime
            GrdHed.DesStr = GrdFil.Description
            ' The extents' X, Y and Z map to easting, northing and elevation, the same axis order
            ' ReadFaces uses when it builds points.
            GrdHed.EasMin = GrdFil.Extents.MinPoint.X
            GrdHed.EasMax = GrdFil.Extents.MaxPoint.X
            GrdHed.ElvMin = GrdFil.Extents.MinPoint.Z
            GrdHed.ElvMax = GrdFil.Extents.MaxPoint.Z
            GrdHed.NorMin = GrdFil.Extents.MinPoint.Y
            GrdHed.NorMax = GrdFil.Extents.MaxPoint.Y
            GrdHed.NulVal = GrdFil.NullValue
            GrdHed.NumCol = GrdFil.ColumnCount
            GrdHed.NumRow = GrdFil.RowCount
            GrdHed.PrjCod = GenStrings.ToInteger(GrdFil.ProjectCode)
            GrdHed.Rotate = GrdFil.Rotation
            GrdArr = GrdFil.Elevations
            ' The version and header string are always reset, so nothing from an earlier use of
            ' the same header structure carries over.
            GrdHed.HdrVer = 0
            GrdHed.HdrStr = ""
            ReaGrd = True
        End If
        GrdFil = Nothing
        Return ReaGrd
    End Function


    'Tin Importing and Exporting
    '----------------------------------------------------------------------ReadTinFile
    Public Function ReadTinFile(ByVal FilNam As String,             'Input File Name
                         ByRef TinHed As TinSupport.OldHeader,      'Old Tin Header Data
                         ByRef TinEdg() As TinSupport.TinEdge,      'Tin Edges
                         ByRef TinTri() As TinSupport.TinTriangle,  'Tin Triangles
                         ByRef TinPts() As Point3d,                 'Tin Points
                         Optional HdrOnl As Boolean = False         'Header Only Read
                          ) As Boolean
        Dim StrDat As Date = Now
        Dim TinFil As New TinFile
        ' The import always reads the full file whatever HdrOnl holds, so points, edges and
        ' triangles are always replaced on success.
        TinFil.Import(FilNam, False)
        If TinFil.IsValid Then
            TinPts = TinFil.Points.ToArray
            TinEdg = TinFil.Edges.ToArray
            TinTri = TinFil.Triangles.ToArray
            TinHed.CreNam = TinFil.Creator
            TinHed.PrjCod = GenStrings.ToInteger(TinFil.ProjectCode)
            TinHed.DesStr = TinFil.Description
            TinHed.EasMin = TinFil.Extents.MinPoint.X
            TinHed.EasMax = TinFil.Extents.MaxPoint.X
            TinHed.ElvMin = TinFil.Extents.MinPoint.Z
            TinHed.ElvMax = TinFil.Extents.MaxPoint.Z
            TinHed.NorMin = TinFil.Extents.MinPoint.Y
            TinHed.NorMax = TinFil.Extents.MaxPoint.Y
            TinHed.DatTim = TinFil.DateTime
            ' The counts come from the array lengths, not from the file header, so they always
            ' match the arrays handed back.
            TinHed.NumPts = TinPts.Length
            TinHed.NumEdg = TinEdg.Length
            TinHed.NumTri = TinTri.Length
            TinHed.HdrStr = ""
            TinHed.HdrVer = 0
            ReadTinFile = True
        Else
            ' On failure the ByRef arrays and header keep their incoming values; only the echoed
            ' message reports the error.
            EchoString(ActEdt, "DS> Error Occurred Reading TIN File !!!", True)
            DoEvents()
            Return False
        End If
    End Function

    '----------------------------------------------------------------------Write Grid File
    Public Function WriteGridFile(FilNam As String,                 'Output File Name
                            FilOpt As Integer,                      'File Option
                            GrdHed As GridSupport.GridHeader,       'Old Grid Header Data
                            GrdArr As Double(,)                     'Grid Elevations
                           ) As Boolean
        Dim GrdFil = New GridFile
        GrdFil.CellHeight = GrdHed.CelHgt
        GrdFil.CellWidth = GrdHed.CelWid
        GrdFil.Creator = GrdHed.CreNam
        GrdFil.DateTime = GrdHed.DatTim
        GrdFil.Description = GrdHed.DesStr
        ' The minimum and maximum corners are rebuilt from the header's separate easting, northing
        ' and elevation fields, in the same X, Y, Z order the reader splits them into.
        GrdFil.MinPoint = New Point3d(GrdHed.EasMin, GrdHed.NorMin, GrdHed.ElvMin)
        GrdFil.MaxPoint = New Point3d(GrdHed.EasMax, GrdHed.NorMax, GrdHed.ElvMax)
        GrdFil.NullValue = GrdHed.NulVal
        GrdFil.ColumnCount = GrdHed.NumCol
        GrdFil.RowCount = GrdHed.NumRow
        GrdFil.ProjectCode = GrdHed.PrjCod.ToString
        GrdFil.Rotation = GrdHed.Rotate
        GrdFil.Elevations = GrdArr
        GrdFil.Export(FilNam, FilOpt)
        Return True
    End Function 'WriteGridFile

    '----------------------------------------------------------------------Write Tin File
    Public Function WriteTinFile(FilNam As String,                      'Output File Name
                          FilOpt As Integer,                            'File Option
                          ByRef TinHed As TinSupport.OldHeader,         'Old Tin Header Data
                          ByRef TinEdg() As TinSupport.TinEdge,         'Tin Edges
                          ByRef TinTri() As TinSupport.TinTriangle,     'Tin Triangles
                          ByRef TinPts() As Point3d,                    'Tin Points
            Optional ProgBar As Object = Nothing
                         ) As Boolean
        Dim StrDat As Date = Now
        ' A description that GenStrings.IsValid rejects is written as an empty string rather than
        ' passed through to the file.
        If Not GenStrings.IsValid(TinHed.DesStr) Then TinHed.DesStr = ""
        EchoString(ActEdt, "DS> Writing Triangulation File ... ", False)
        DoEvents()
        Dim TinFil As New TinFile
        TinFil.Creator = TinHed.CreNam
        TinFil.Description = TinHed.DesStr
        TinFil.ProjectCode = TinHed.PrjCod.ToString
        ' A header without a date keeps the file object's own, the time of writing.
        If TinHed.DatTim <> Nothing Then TinFil.DateTime = TinHed.DatTim
        Dim MinPnt As New Point3d(TinHed.EasMin, TinHed.NorMin, TinHed.ElvMin)
        Dim MaxPnt As New Point3d(TinHed.EasMax, TinHed.NorMax, TinHed.ElvMax)
        TinFil.Extents = New Extents3d(MinPnt, MaxPnt)
        ' New List(Of T) copies the arrays, so TinPts and TinTri must not be Nothing, while TinEdg
        ' may be and then leaves the file object's own edge list in place.
        TinFil.Points = New List(Of Point3d)(TinPts)
        TinFil.Triangles = New List(Of TinSupport.TinTriangle)(TinTri)
        If TinEdg IsNot Nothing Then TinFil.Edges = New List(Of TinSupport.TinEdge)(TinEdg)
        If TinFil.Export(FilNam, FilOpt) Then
            EchoString(ActEdt, "DS> Writing Triangulation File ... " _
                              & Now.Subtract(StrDat).TotalSeconds.ToString("0.000 Seconds"), True)
            DoEvents()
            WriteTinFile = True
        Else
            EchoString(ActEdt, "DS> Writing Triangulation File ... Error Occurred!", True)
            DoEvents()
            WriteTinFile = False
        End If
    End Function

    '----------------------------------------------------------------------Tin Edge Generation
    Public Sub TinEdgeSet(ByRef PrcHed As TinSupport.OldHeader,
                          ByRef PrcEdg() As TinSupport.TinEdge,
                          ByRef PrcTri() As TinSupport.TinTriangle)
        '----------------------------------------------------------------------Initialize
        Dim TmpEdg As New TinSupport.TinEdge
        TmpEdg.Int = True
        Dim CurLst As New List(Of TinSupport.TinEdge)
        '----------------------------------------------------------------------Add Edges
        Dim Id1 As Int32
        Dim Id2 As Int32
        For Each CurTri In PrcTri
            Id1 = CurTri.Id1
            Id2 = CurTri.Id2
            If Id1 > Id2 Then SwapWith(Id1, Id2)
            Dim Id3 As Int32 = CurTri.Id2
            Dim Id4 As Int32 = CurTri.Id3
            If Id3 > Id4 Then SwapWith(Id3, Id4)
            Dim Id5 As Int32 = CurTri.Id3
            Dim Id6 As Int32 = CurTri.Id1
            If Id5 > Id6 Then SwapWith(Id5, Id6)
            TmpEdg.Id1 = Id1 : TmpEdg.Id2 = Id2 : CurLst.Add(TmpEdg)
            TmpEdg.Id1 = Id3 : TmpEdg.Id2 = Id4 : CurLst.Add(TmpEdg)
            TmpEdg.Id1 = Id5 : TmpEdg.Id2 = Id6 : CurLst.Add(TmpEdg)
        Next
        ' After sorting, copies of the same edge sit next to each other, which lets one linear
        ' pass below count how many triangles share each edge.
        CurLst.Sort(AddressOf TinEdgeComp)
        '----------------------------------------------------------------------Condense Interior
        TmpEdg.Id1 = Int32.MaxValue
        TmpEdg.Id2 = Int32.MaxValue
        CurLst.Add(TmpEdg)
        Dim FndLst As New List(Of TinSupport.TinEdge)
        Dim FndCnt As Int16 = 0
        ' Counting starts at zero with the first edge as the current key, so the first loop pass
        ' counts that edge itself. With no triangles the list holds only the sentinel and no edges
        ' result.
        Dim FndId1 As Int32 = CurLst(0).Id1
        Dim FndId2 As Int32 = CurLst(0).Id2
        Dim ChkEdg As New TinSupport.TinEdge
        For Each CurEdg In CurLst
            If CurEdg.Id1 = FndId1 And CurEdg.Id2 = FndId2 Then
                FndCnt += 1
            Else
                ChkEdg.Id1 = FndId1
                ChkEdg.Id2 = FndId2
                ' An edge found more than once is shared by two triangles and marked interior; a
                ' single occurrence is a boundary edge. Example: triangles (0,1,2) and (1,3,2)
                ' give edges 0-1, 0-2, 1-2, 1-3 and 2-3, with only 1-2 interior.
                ChkEdg.Int = IIf(FndCnt > 1, True, False)
                FndLst.Add(ChkEdg)
                FndId1 = CurEdg.Id1
                FndId2 = CurEdg.Id2
                FndCnt = 1
            End If
        Next
        PrcEdg = FndLst.ToArray
        PrcHed.NumEdg = FndLst.Count
    End Sub
    ''' <summary>
    ''' Orders edges by first index, then by second, which is the ordering the grouping pass in
    ''' TinEdgeSet relies on.
    ''' </summary>
    Private Function TinEdgeComp(EdgOne As TinSupport.TinEdge,
                                 EdgTwo As TinSupport.TinEdge) As Integer
        If EdgOne.Id1 < EdgTwo.Id1 Then Return -1
        If EdgOne.Id1 > EdgTwo.Id1 Then Return 1
        If EdgOne.Id2 < EdgTwo.Id2 Then Return -1
        If EdgOne.Id2 > EdgTwo.Id2 Then Return 1
        Return 0
    End Function
    ''' <summary>
    ''' For one triangle, Id1 is the index of the triangle across edge Id1-Id2, Id2 the one across
    ''' Id2-Id3, and Id3 the one across Id3-Id1; -1 marks no neighbour.
    ''' </summary>
    Public Structure TinNeighbor
        Dim Id1 As Integer
        Dim Id2 As Integer
        Dim Id3 As Integer
    End Structure
    ''' <summary>
    ''' Each of the three normalised edges is searched through every other triangle, so the work
    ''' grows with the square of the triangle count.
    ''' </summary>
    Public Function TinGetNeighbors(TinTri() As TinSupport.TinTriangle
                                   ) As List(Of TinNeighbor)
        TinGetNeighbors = New List(Of TinNeighbor)
        For TriInd = 0 To TinTri.Length - 1
            Dim Neighbor = New TinNeighbor
            Dim CurTri = TinTri(TriInd)
            Dim CurId1 As Integer = CurTri.Id1
            Dim CurId2 As Integer = CurTri.Id2
            If CurId1 > CurId2 Then SwapWith(CurId1, CurId2)
            Dim CurId3 As Integer = CurTri.Id2
            Dim CurId4 As Integer = CurTri.Id3
            If CurId3 > CurId4 Then SwapWith(CurId3, CurId4)
            Dim CurId5 As Integer = CurTri.Id3
            Dim CurId6 As Integer = CurTri.Id1
            If CurId5 > CurId6 Then SwapWith(CurId5, CurId6)
            Neighbor.Id1 = TinGetNeighbor(TinTri, TriInd, CurId1, CurId2)
            Neighbor.Id2 = TinGetNeighbor(TinTri, TriInd, CurId3, CurId4)
            Neighbor.Id3 = TinGetNeighbor(TinTri, TriInd, CurId5, CurId6)
            TinGetNeighbors.Add(Neighbor)
        Next
    End Function
    ''' <summary>
    ''' Returns the index of the first triangle other than SkpInd that has the edge BegInd-EndInd,
    ''' which the caller passes with its smaller index first; BegInd and EndInd are vertex ids, not
    ''' positions. The default of -1 stands when none matches.
    ''' </summary>
    Private Function TinGetNeighbor(TinTri() As TinSupport.TinTriangle,
                                    SkpInd As Integer,
                                    BegInd As Integer,
                                    EndInd As Integer) As Integer
        TinGetNeighbor = -1
        For TriInd = 0 To TinTri.Length - 1
            If TriInd = SkpInd Then Continue For
            Dim CurTri = TinTri(TriInd)
            Dim CurId1 As Integer = CurTri.Id1
            Dim CurId2 As Integer = CurTri.Id2
            If CurId1 > CurId2 Then SwapWith(CurId1, CurId2)
            Dim CurId3 As Integer = CurTri.Id2
            Dim CurId4 As Integer = CurTri.Id3
            If CurId3 > CurId4 Then SwapWith(CurId3, CurId4)
            Dim CurId5 As Integer = CurTri.Id3
            Dim CurId6 As Integer = CurTri.Id1
            If CurId5 > CurId6 Then SwapWith(CurId5, CurId6)
            If CurId1 = BegInd And CurId2 = EndInd Then
                Return TriInd
            End If
            If CurId3 = BegInd And CurId4 = EndInd Then
                Return TriInd
            End If
            If CurId5 = BegInd And CurId6 = EndInd Then
                Return TriInd
            End If
        Next
    End Function
End Module
