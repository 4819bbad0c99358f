Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' What the label and drawing tests share: entities added to model space, and the attributes, texts,
''' update codes and table cells read back from what the commands drew.
''' </summary>
Public Module LabData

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

    ''' <summary>A block reference's attributes.</summary>
    Public Function AttRefs(br As BlockReference) As List(Of AttributeReference)
        Using Trn As Transaction = br.Database.TransactionManager.StartTransaction()
            Return br.AttributeCollection.Cast(Of ObjectId)().Select(Function(Id) CType(Trn.GetObject(Id, OpenMode.ForRead), AttributeReference)).ToList()
        End Using
    End Function

    ''' <summary>The middle of an entity's extents (of a text: the middle of its box).</summary>
    Public Function Centre(ent As Entity) As Point3d
        Dim Ext As Extents3d = ent.GeometricExtents
        Return Ext.MinPoint + (Ext.MaxPoint - Ext.MinPoint) / 2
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

    ''' <summary>The texts of a table below its title that run past the right edge of their column.</summary>
    Public Function Overflows(tbl As Table) As List(Of String)
        Dim Parts As New DBObjectCollection()
        tbl.Explode(Parts)
        Dim Edg As New List(Of Double), X As Double = tbl.Position.X
        For C As Integer = 0 To tbl.Columns.Count - 1 : X += tbl.Columns(C).Width : Edg.Add(X) : Next
        Dim Top As Double = tbl.Position.Y - tbl.Rows(0).Height
        Return Parts.OfType(Of MText)().Where(Function(M) M.Location.Y < Top AndAlso M.GeometricExtents.MaxPoint.X > Edg.First(Function(E) E > M.Location.X)).Select(Function(M) M.Contents).ToList()
    End Function

    ''' <summary>Shows the drawing around a centre, as a user sees what is labelled.</summary>
    Public Sub View(x As Double, y As Double, height As Double)
        IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.SetCurrentView(New ViewTableRecord() With {.CenterPoint = New Point2d(x, y), .Height = height})
    End Sub

End Module
