Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' The label blocks the Lab commands load from the data folder (GenDatFol), written as block
''' drawings into a temporary folder: LabCrdBlk (northing and easting fields of its own position),
''' LabLinStd (TOPLINE, BOTLINE), LabTagBlk (TAGATT), and LabLinTbl, LabCrvTbl (a table: title row,
''' header row, one data row).
''' </summary>
Public Module LabData

    Private Fol As String

    ''' <summary>Points the data folder at the block drawings, writing them the first time.</summary>
    Public Sub Use()
        If Fol Is Nothing Then
            Fol = IO.Path.Combine(IO.Path.GetTempPath(), "TorneTixLab" & Process.GetCurrentProcess().Id)
            IO.Directory.CreateDirectory(Fol)
            Save("LabCrdBlk", Sub(Trn, Ms)
                                  AddAtt(Trn, Ms, "NORTHING", New Point3d(0, 0, 0), "%<\AcObjProp.16.2 Object(?BlockRefId,1).InsertionPoint \f ""%lu2%pt2%pr2"">%")
                                  AddAtt(Trn, Ms, "EASTING", New Point3d(0, -1.5, 0), "%<\AcObjProp.16.2 Object(?BlockRefId,1).InsertionPoint \f ""%lu2%pt1%pr2"">%")
                              End Sub)
            Save("LabLinStd", Sub(Trn, Ms)
                                  AddAtt(Trn, Ms, "TOPLINE", New Point3d(0, 0.5, 0), Nothing)
                                  AddAtt(Trn, Ms, "BOTLINE", New Point3d(0, -1.5, 0), Nothing)
                              End Sub)
            Save("LabCrvBlk", Sub(Trn, Ms)
                                  For Each Prm As String In {"Angle", "Distance", "LabPnt X", "LabPnt Y"}
                                      CadHost.HostBlocks.AddDynamicParameter(Ms, Prm, 0.0)
                                  Next
                              End Sub)
            Save("LabTagBlk", Sub(Trn, Ms)
                                  Dim Cir As New Circle(Point3d.Origin, Vector3d.ZAxis, 1)
                                  Ms.AppendEntity(Cir)
                                  Trn.AddNewlyCreatedDBObject(Cir, True)
                                  AddAtt(Trn, Ms, "TAGATT", New Point3d(0, 0, 0), Nothing)
                              End Sub)
            Save("LabLinTbl", Sub(Trn, Ms) AddTable(Trn, Ms, "LINE TABLE", {"LINE", "BEARING", "DISTANCE"}))
            Save("LabCrvTbl", Sub(Trn, Ms) AddTable(Trn, Ms, "CURVE TABLE", {"CURVE", "RADIUS", "LENGTH", "DELTA", "BEARING", "CHORD"}))
        End If
        MapDefault.GenDatFol = Fol
    End Sub

    Private Sub AddAtt(trn As Transaction, ms As BlockTableRecord, tag As String, pos As Point3d, fld As String)
        Dim Def As New AttributeDefinition(pos, "", tag, tag, ms.Database.Textstyle) With {.Height = 1}
        ms.AppendEntity(Def)
        trn.AddNewlyCreatedDBObject(Def, True)
        If fld IsNot Nothing Then Def.SetField("TEXT", New Field(fld))
    End Sub

    Private Sub AddTable(trn As Transaction, ms As BlockTableRecord, title As String, heads As String())
        Dim Tbl As New Table()
        Tbl.SetSize(3, heads.Length)
        Tbl.Cells(0, 0).TextString = title
        For I As Integer = 0 To heads.Length - 1 : Tbl.Cells(1, I).TextString = heads(I) : Next
        ms.AppendEntity(Tbl)
        trn.AddNewlyCreatedDBObject(Tbl, True)
    End Sub

    Private Sub Save(name As String, fill As Action(Of Transaction, BlockTableRecord))
        Using Db As New Database(True, True)
            Using Trn As Transaction = Db.TransactionManager.StartTransaction()
                fill(Trn, CType(Trn.GetObject(Db.ModelSpaceId, OpenMode.ForWrite), BlockTableRecord))
                Trn.Commit()
            End Using
            Db.SaveAs(IO.Path.Combine(Fol, name & ".dwg"), DwgVersion.Current)
        End Using
    End Sub

    ''' <summary>Adds an entity to model space; returns its handle as the editor takes it.</summary>
    Public Function Add(ent As Entity) As String
        Return CadHost.HostCommands.AddToModelSpace(ent).Handle.ToString()
    End Function

    ''' <summary>A polyline through the points (x,y pairs), open or closed.</summary>
    Public Function Pline(closed As Boolean, ParamArray xy As Double()) As Polyline
        Dim Pln As New Polyline()
        For I As Integer = 0 To xy.Length \ 2 - 1
            Pln.AddVertexAt(I, New Point2d(xy(2 * I), xy(2 * I + 1)), 0, 0, 0)
        Next
        Pln.Closed = closed
        Return Pln
    End Function

    ''' <summary>A block reference's attributes, tag to text.</summary>
    Public Function Atts(br As BlockReference) As Dictionary(Of String, String)
        Dim Res As New Dictionary(Of String, String)
        Using Trn As Transaction = br.Database.TransactionManager.StartTransaction()
            For Each Id As ObjectId In br.AttributeCollection
                Dim Att As AttributeReference = CType(Trn.GetObject(Id, OpenMode.ForRead), AttributeReference)
                Res(Att.Tag) = Att.TextString
            Next
            Trn.Commit()
        End Using
        Return Res
    End Function

    ''' <summary>The texts of the block a reference shows, joined in drawing order.</summary>
    Public Function BlockText(br As BlockReference) As String
        Dim Res As String = ""
        Using Trn As Transaction = br.Database.TransactionManager.StartTransaction()
            For Each Id As ObjectId In CType(Trn.GetObject(br.BlockTableRecord, OpenMode.ForRead), BlockTableRecord)
                Dim Txt As DBText = TryCast(Trn.GetObject(Id, OpenMode.ForRead), DBText)
                If Txt IsNot Nothing Then Res &= Txt.TextString
            Next
            Trn.Commit()
        End Using
        Return Res
    End Function

    ''' <summary>The update code an entity carries in its DSMW_UPDATE extended data, or "".</summary>
    Public Function UpdCode(ent As Entity) As String
        Dim Rbf As ResultBuffer = ent.GetXDataForApplication("DSMW_UPDATE")
        Return If(Rbf Is Nothing, "", CStr(Rbf.AsArray()(1).Value))
    End Function

    ''' <summary>A table's cells, row by row, joined by "|".</summary>
    Public Function Rows(tbl As Table) As List(Of String)
        Dim Res As New List(Of String)
        For R As Integer = 0 To tbl.Rows.Count - 1
            Dim Cel As New List(Of String)
            For C As Integer = 0 To tbl.Columns.Count - 1 : Cel.Add(tbl.Cells(R, C).TextString) : Next
            Res.Add(String.Join("|", Cel))
        Next
        Return Res
    End Function

    ''' <summary>Shows the drawing around a centre, as a user sees what is labelled.</summary>
    Public Sub View(x As Double, y As Double, height As Double)
        IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.SetCurrentView(New ViewTableRecord() With {.CenterPoint = New Point2d(x, y), .Height = height})
    End Sub

End Module
