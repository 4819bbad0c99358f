Imports DotNetSupp
Imports System.IO
Imports System.Reflection

Imports Teigha.Runtime
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Runtime
Imports IntelliCAD.Interop
Imports Application = IntelliCAD.ApplicationServices.Core.Application

''' <summary>
''' Helper routines for the active drawing. Many take a CurEdt argument but act on the active
''' document through ActEdt. Module fields hold marker, transaction and progress state shared by all
''' callers and all open drawings.
''' </summary>
Public Module SupExtEditor

#Region " Private Declarations "

    Private HlpFil As String = ""

    ''' <summary>
    ''' Module-wide and shared by all open drawings, so any later DrawClear erases every marker
    ''' drawn so far.
    ''' </summary>
    Private MrkCol As New DBObjectCollection 'Draw Marker Collection
    Private NewLoc As Point3d = Point3d.Origin
    Private NewTrn As Boolean = False
    ''' <summary>
    ''' Shared by TransPush, TransCommit and TransPop. NewTrn is True only while UseTrn was started
    ''' by TransPush.
    ''' </summary>
    Private UseTrn As Transaction = Nothing

    Private UsrInt As EditorUserInteraction 'IntelliCAD
    Private AcdPrg As ProgressMeter

    <System.Runtime.InteropServices.DllImport("icad.exe", EntryPoint:="acedTrans", CallingConvention:=System.Runtime.InteropServices.CallingConvention.Cdecl)>
    Private Function acedTrans(ByVal point() As Double, ByVal fromRb As IntPtr, ByVal toRb As IntPtr, ByVal disp As Integer, ByVal result As Double()) As Integer
    End Function
#End Region

#Region " Public Declarations "

#Region " Property Get Function "

    ''' <summary> The Active Document Object </summary>
    Public Function ActDoc() As Document
        Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
    End Function

    ''' <summary> The Active Document Editor Object </summary>
    Public Function ActEdt() As Editor
        Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
    End Function

    ''' <summary> The Active Document Signature [Unique ID guid] </summary>
    Public Function ActSig() As String
        Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.FingerprintGuid
    End Function

    ''' <summary> The Active Document Model Space </summary>
    Public Function ActMod() As BlockTableRecord
        ' ObjectId.GetObject works through the top transaction, so one must be open. Model space
        ' comes back open for write.
        Return SymbolUtilityServices.GetBlockModelSpaceId(ActDbs()).GetObject(OpenMode.ForWrite)
    End Function

    ''' <summary> The Active Document Current Space [Model or Paper] </summary>
    Public Function ActSpc() As BlockTableRecord
        ' Needs an open transaction like ActMod. The result is whichever space is current, model
        ' or paper.
        Return ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite)
    End Function

    ''' <summary> The Active Document Top Transaction </summary>
    Public Function ActTrn() As Transaction
        ' Nothing when no transaction is open. Callers such as DragCopy need one to exist.
        Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.TopTransaction
    End Function

    ''' <summary> The current color selected for drawing </summary>
    Public Function ActiveColor() As Long
        Return SupExtColor.String2Index(Application.GetSystemVariable("CECOLOR"))
    End Function

    ''' <summary> The current layer that will receive new entities </summary>
    Public Function ActiveLayer() As String
        Return Application.GetSystemVariable("CLAYER")
    End Function

    ''' <summary> The Paper Space Command </summary>
    Public Function PapSpc() As BlockTableRecord
        Return SymbolUtilityServices.GetBlockPaperSpaceId(ActDbs()).GetObject(OpenMode.ForWrite)
    End Function

#End Region

#Region "File Management"

    ''' <summary> Activates an Open Drawing </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="DwgNam">The Activating drawing name</param>
    ''' <returns>Boolean True indicates command executed</returns>
    ''' <remarks></remarks>
    Public Function Activate(ByVal CurEdt As Editor, ByVal DwgNam As String) As Boolean

        Dim RetStat As Boolean = False

        For Each CurDoc As Document In Application.DocumentManager
            ' Names compare case-insensitively against Document.Name. If nothing open matches, the
            ' method returns False and the active document stays as it was.
            If CurDoc.Name.ToUpper = DwgNam.ToUpper Then
                Application.DocumentManager.MdiActiveDocument = CurDoc
                RetStat = True
                Exit For
            End If
        Next

        Return RetStat

    End Function

    ''' <summary> Attaches a DWG as an External Reference </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="DwgNam">The drawing name to be attached</param>
    ''' <returns>Boolean True indicates function executed</returns>
    ''' <remarks>Must be in Paper Space for PS Xrefs</remarks>
    Public Function Attach(ByVal CurEdt As Editor, ByVal DwgNam As String) As Boolean

        Dim RetStat As Boolean = False
        Dim XrfNam As String = DwgNam
        Dim BlkNam As String = Path.GetFileNameWithoutExtension(DwgNam)

        With ActDoc.Database

            Using ActTrn = .TransactionManager.StartTransaction

                Try
                    Dim ActRec As BlockTableRecord = ActTrn.GetObject(.CurrentSpaceId, OpenMode.ForWrite)
                    Dim CurBor As New BlockReference(New Point3d(0, 0, 0), .AttachXref(XrfNam, BlkNam))
                    ActRec.AppendEntity(CurBor)
                    ActTrn.AddNewlyCreatedDBObject(CurBor, True)
                    RetStat = True
                Catch ex As Teigha.Runtime.Exception

                End Try

                ' Commit runs even after a caught exception, so anything added before the failure
                ' stays. The False return is the only failure signal.
                ActTrn.Commit()

            End Using

        End With

        Return RetStat

    End Function

    ''' <summary> Returns a string that represents the path where the current Dwg originated </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String where the current Dwg originated</returns>
    ''' <remarks>Returns between Quotes</remarks>
    <Extension()>
    Public Function DwgPath(ByVal CurEdt As Editor) As String
        Return Application.GetSystemVariable("DWGPREFIX")
    End Function

    ''' <summary> Returns a string that represents the current Dwg name </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the current Dwg name</returns>
    ''' <remarks>Returns between Quotes</remarks>
    Public Function DwgName(ByVal CurEdt As Editor) As String
        Return Application.GetSystemVariable("DWGNAME")
    End Function

    ''' <summary> Returns a string that represents the current Dwg and path </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the current Dwg and path</returns>
    ''' <remarks>Returns between Quotes</remarks>
    Public Function DwgFull(ByVal CurEdt As Editor) As String
        Return Application.GetSystemVariable("DWGPREFIX") & Application.GetSystemVariable("DWGNAME")
    End Function

    ''' <summary> Returns a unique string for the current dwg </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the unique ID of the current Dwg</returns>
    ''' <remarks>Returns between Quotes</remarks>
    Public Function DwgGuid(ByVal CurEdt As Editor) As String
        Return Application.DocumentManager.MdiActiveDocument.Database.FingerprintGuid
    End Function

    ''' <summary> Reads version of Icad used and returns version string
    ''' that represent the DWG saved version </summary>
    ''' <returns>String version of the Dwg</returns>
    ''' <remarks>Currently only finds 2000 to 2018 versions</remarks>
    Public Function DwgVersList() As List(Of String)

        Dim VerLst As New List(Of String) 'Version String List

        ' VersionNum is rounded to one decimal, so these exact Single literals can match. Any
        ' other version, such as 10.1 or 8.2, returns an empty list.
        Select Case VersionNum(ActEdt)
            Case 8.3F, 8.4F
                VerLst.AddRange(New String() {"2000", "2004", "2007", "2010", "2013"})
            Case 9.0F, 9.1F, 9.2F, 10.0F
                VerLst.AddRange(New String() {"2000", "2004", "2007", "2010", "2013", "2018"})
        End Select

        Return VerLst

    End Function

#End Region

#Region "Workspace Implementation"

    ''' <summary> Returns the name of the block being edited in place </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the reference edit name</returns>
    Public Function BlockSpace(ByVal CurEdt As Editor) As String

        Return Application.GetSystemVariable("REFEDITNAME")

    End Function

    ''' <summary> Returns the screen background color </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Color of the drawing background</returns>
    Public Function BackColor(ByVal CurEdt As Editor) As System.Drawing.Color

        Dim RetCol As System.Drawing.Color = System.Drawing.Color.White
        RetCol = CType(Application.GetSystemVariable("BKGCOLOR"), Color).ColorValue

        Return RetCol

    End Function

    ''' <summary> Returns the bit depth of the running process </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Short of 32 or 64</returns>
    Public Function BitDepth(ByVal CurEdt As Editor) As Short

        ' IntPtr is 8 bytes in a 64-bit process and 4 in a 32-bit one, so this reports the
        ' process, not Windows.
        Return CShort(System.Runtime.InteropServices.Marshal.SizeOf(GetType(IntPtr)) * 8)

    End Function

    ''' <summary> Returns the caption of the application main window </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the window title or the product name</returns>
    Public Function Caption(ByVal CurEdt As Editor) As String

        Dim RetStr As String
        Dim PrcCnt As Integer = 0
        Dim PrcTtl As String = ""

        For Each CurPrc As Process In Process.GetProcessesByName("icad")
            PrcTtl = CurPrc.MainWindowTitle
            PrcCnt += 1
        Next

        ' The window title is used only when exactly one icad process runs. With none or several,
        ' the product name is returned.
        If PrcCnt = 1 Then
            RetStr = PrcTtl
        Else
            RetStr = "IntelliCAD"
        End If

        Return RetStr

    End Function

    ''' <summary> Returns the center of the current view </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Point3d of the view center</returns>
    Public Function Center(ByVal CurEdt As Editor) As Point3d

        Return DirectCast(Application.GetSystemVariable("VIEWCTR"), Point3d)

    End Function

    ''' <summary> Returns the product string for CoClass interop </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the Application</returns>
    ''' <remarks></remarks>
    Public Function ComAppString(ByVal CurEdt As Editor) As String

        ' ProgID for every late-bound COM call in this module: DwgOpen, Save, SaveAll and ZoomAll.
        Return "Icad.Application"

    End Function

    ''' <summary> Returns the Active Displayed Current Extents </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Extents3d of the current view window</returns>
    Public Function CurrExtents(ByVal CurEdt As Editor) As Extents3d

        Dim Results As New Extents3d

        ' The four corners reduce to a minimum and maximum point of the visible window.
        For Each CurPnt As Point3d In CurrWindow(ActEdt)
            Results.AddPoint(CurPnt)
        Next

        Return Results

    End Function

    ''' <summary> Returns four corners(LL, TL, TR, LR) of Drawing Current Window </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Array of Points describing the current window extents of the active window</returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function CurrWindow(ByVal CurEdt As Editor) As List(Of Point3d)

        Dim RetPnts As New List(Of Point3d) 'Corners of Current Window

        Dim ScnCen As Point3d = Application.GetSystemVariable("VIEWCTR")
        Dim ScnHgt As Double = Application.GetSystemVariable("VIEWSIZE")
        Dim ScnSiz As Point2d = Application.GetSystemVariable("SCREENSIZE")
        ' Width follows the screen aspect: VIEWSIZE 100 on a 1600 by 800 screen gives 200. With
        ' center (50,50), corners run X -50 to 150 and Y 0 to 100. They come out as lower-left,
        ' upper-left, upper-right, lower-right, all at Z 0.
        Dim ScnWid As Double = ScnHgt * (ScnSiz.X / ScnSiz.Y)

        'Intellicad
        RetPnts.Add(New Point3d(ScnCen.X - ScnWid * 0.5, ScnCen.Y - ScnHgt * 0.5, 0))
        RetPnts.Add(New Point3d(ScnCen.X - ScnWid * 0.5, ScnCen.Y + ScnHgt * 0.5, 0))
        RetPnts.Add(New Point3d(ScnCen.X + ScnWid * 0.5, ScnCen.Y + ScnHgt * 0.5, 0))
        RetPnts.Add(New Point3d(ScnCen.X + ScnWid * 0.5, ScnCen.Y - ScnHgt * 0.5, 0))

        Return RetPnts

    End Function

    ''' <summary> Returns if the screen background is with a darker color </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Boolean True indicates a dark background screen color</returns>
    <Extension()>
    Public Function DarkTheme(ByVal CurEdt As Editor) As Boolean

        'Numbers are subjective
        Dim BakCol As Color = Application.GetSystemVariable("BKGCOLOR")

        ' The three channels are summed, from 0 to 765, and below 192 counts as dark. Gray
        ' 60,60,60 sums to 180 and is dark; 64,64,64 sums to 192 and is not.
        Return IIf(BakCol.Red + BakCol.Green + BakCol.Blue < 192, True, False)

    End Function

    ''' <summary> Returns the number of documents open in the Workspace </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Integer number of drawing open in the workspace</returns>
    Public Function DocumentCount(ByVal CurEdt As Editor) As Integer
        Return Application.DocumentManager.Count
    End Function

    ''' <summary> Returns the number of decimals used globally for
    ''' Unit measurement with the current drawing template </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Integer the number of decimals in the Units display of the Icad</returns>
    <Extension()>
    Public Function Decimals(ByVal CurEdt As Editor) As Integer

        Return Application.GetSystemVariable("LUPREC")

    End Function

    ''' <summary> Returns a list of document names currently open </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Array of strings representing the names of all open drawings</returns>
    Public Function Documents(ByVal CurEdt As Editor) As List(Of String)

        Dim RetAry As New List(Of String)

        For Each CurDoc As Document In Application.DocumentManager
            RetAry.Add(CurDoc.Name)
        Next

        Return RetAry

    End Function

    ''' <summary> Manages the copy of the Entities with a dynamic point
    ''' selection based in the BasPnt. The BlkNam is optional for a Block Insertion with Attributes</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="SelSet">The Selection Set of entities to be manipulated</param>
    ''' <param name="BasPnt">The base point to be used for this function. Selection point when mouse down occurred on an entity</param>
    ''' <remarks></remarks>
    Public Function DragCopy(ByVal CurEdt As Editor,
                            ByVal SelSet As SelectionSet, ByVal BasPnt As Point3d) As List(Of ObjectId)

        Dim RetLst As New List(Of ObjectId) 'Return List of Entities

        Dim LocOpt As New PromptPointOptions(vbCrLf & "DS> Copy Location:")
        Dim LocRes As PromptPointResult = ActEdt.GetPoint(LocOpt)

        ' A cancel or any other non-OK status returns an empty list and copies nothing.
        If LocRes.Status = PromptStatus.OK Then
            Dim NewVec As Matrix3d = Matrix3d.Displacement(BasPnt.GetVectorTo(LocRes.Value))
            For Each CurOid As ObjectId In SelSet.GetObjectIds
                Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead).Clone
                ' Each clone is added to the current space and to the top transaction, which must
                ' be open because ActTrn is Nothing otherwise.
                ActSpc.AppendEntity(CurEnt)
                ActTrn.AddNewlyCreatedDBObject(CurEnt, True)
                CurEnt.TransformBy(NewVec)
                RetLst.Add(CurEnt.ObjectId)
            Next
        End If

        Return RetLst

    End Function 'DragCopy

    ''' <summary> Manages the move of the Entities with a dynamic point
    ''' selection based in the BasPnt. The BlkNam is optional for a Block Insertion with Attributes</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="SelSet">The Selection Set of entities to be manipulated</param>
    ''' <param name="BasPnt">The base point to be used for this function. Selection point when mouse down occurred on an entity</param>
    ''' <returns>Boolean to have manipulated list of objects or not</returns>
    Public Function DragMove(ByVal CurEdt As Editor,
                            ByVal SelSet As SelectionSet, ByVal BasPnt As Point3d) As Boolean

        Dim RetStat As Boolean = False

        Dim LocOpt As New PromptPointOptions(vbCrLf & "DS> New Location:")
        Dim LocRes As PromptPointResult = ActEdt.GetPoint(LocOpt)

        If LocRes.Status = PromptStatus.OK Then

            ' The shift runs from BasPnt to the picked point: BasPnt (10,10) and a pick at (15,12)
            ' move everything by (5,2). The entities do not follow the cursor; only the final pick
            ' counts.
            Dim MovVec As Vector3d = BasPnt.GetVectorTo(LocRes.Value)

            For Each CurOid As ObjectId In SelSet.GetObjectIds
                ' Opening for write needs an open transaction.
                CType(CurOid.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Displacement(MovVec))
            Next

            RetStat = True

        End If

        Return RetStat

    End Function 'DragMove

    'The callback event handler.
    Private Function DragMoveCallback(ByVal TmpPnt As Point3d, ByRef TmpMat As Matrix3d) As SamplerStatus

        Dim RetVal As SamplerStatus

        If NewLoc = TmpPnt Then
            RetVal = SamplerStatus.NoChange
        Else
            TmpMat = Matrix3d.Displacement(NewLoc.GetVectorTo(TmpPnt))
            RetVal = SamplerStatus.OK
        End If

        Return RetVal

    End Function 'DragMoveCallback

#End Region

#Region "Drawing Support"

    ''' <summary> Adds graphics to a transient collection for a GUI [Graphic User Interface] </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="DrwEnt">The Drawing Entity to be added to the Draw Marker Collection</param>
    Public Sub DrawAdd(ByVal CurEdt As Editor, ByRef DrwEnt As Entity)

        ' MrkCol keeps every marker so DrawClear can erase and dispose it. From here on the entity
        ' belongs to MrkCol: it must not be added to a database or disposed by the caller.
        MrkCol.Add(DrwEnt)
        ' Transients are not database objects; they stay on screen until DrawClear erases them.
        Teigha.GraphicsInterface.TransientManager.CurrentTransientManager.AddTransient(DrwEnt, Teigha.GraphicsInterface.TransientDrawingMode.Main, 0, New IntegerCollection)

    End Sub

    ''' <summary> Draws a Closed Arrow Polyline on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="MrkPnt">Location the arrow marker will be drawn</param>
    ''' <param name="ForAzi">Azimuth the arrow will be pointed toward</param>
    ''' <param name="NumPix">The number of pixels for the marker to be drawn</param>
    <Extension()>
    Public Sub DrawArrow(ByVal CurEdt As Editor,
                         ByVal MrkPnt As Point3d, ByVal ForAzi As Double, ByVal NumPix As Integer)

        Dim BrbLst As New List(Of Point3d)

        Dim EleVal As Double = PixelUnits(NumPix)
        ' The tip lies one marker size from MrkPnt along ForAzi. PointLeft and PointRight build
        ' the barb points from that tip and MrkPnt.
        BrbLst.Add(PointPolar(MrkPnt, ForAzi, EleVal * 1.0))
        BrbLst.Add(PointLeft(BrbLst.Item(0), MrkPnt, EleVal * 1.5, EleVal * 0.5))
        BrbLst.Add(PointRight(BrbLst.Item(0), MrkPnt, EleVal * 1.5, EleVal * 0.5))

        ' Passing the first corner again as the fourth makes the Solid a filled triangle.
        Dim AcdSol As New Solid(BrbLst(0), BrbLst(1), BrbLst(2), BrbLst(0))
        ' Color index 4 fills the marker and 7 outlines it; index 7 shows white on dark
        ' backgrounds and black on light ones.
        AcdSol.ColorIndex = 4
        DrawAdd(ActEdt, AcdSol)

        Dim AcdPlL As New Polyline
        AcdPlL.ColorIndex = 7
        For CurCtr As Integer = 0 To BrbLst.Count - 1
            AcdPlL.AddVertexAt(CurCtr, SupExtPoint3d.To2D(BrbLst(CurCtr)), 0, 0, 0)
        Next
        AcdPlL.Closed = True
        DrawAdd(ActEdt, AcdPlL)

    End Sub

    ''' <summary> Draws a Circle on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="CenPnt">Center Point for the center of the circle geometry</param>
    ''' <param name="RadDis">Radius for the circle geometry</param>
    ''' <param name="DrwCol">Draw Color for the Circle</param>
    Public Sub DrawCircle(ByVal CurEdt As Editor, ByVal CenPnt As Point3d, ByVal RadDis As Double,
                          Optional ByVal DrwCol As Integer = 7)

        Dim AddCir As New Circle(CenPnt, New Vector3d(0, 0, 1), RadDis)
        AddCir.ColorIndex = DrwCol
        DrawAdd(ActEdt, AddCir)

    End Sub

    ''' <summary> Clears all objects in the draw Markers Collection </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    <Extension()>
    Public Sub DrawClear(ByVal CurEdt As Editor)

        ' With no markers, the existing collection is kept as it is.
        If MrkCol.Count > 0 Then

            For Each CurEnt As DBObject In MrkCol
                ' Each transient is erased before Dispose, so the manager never keeps a freed
                ' entity.
                Teigha.GraphicsInterface.TransientManager.CurrentTransientManager.EraseTransient(CurEnt, New IntegerCollection)
                CurEnt.Dispose()
            Next


            ' A fresh collection replaces the disposed one, so DrawAdd works again right after.
            MrkCol.Dispose()
            MrkCol = New DBObjectCollection
        End If

    End Sub

    ''' <summary> Returns the number of marker objects in the collection </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Function DrawCount(ByVal CurEdt As Editor) As Integer

        Return MrkCol.Count

    End Function

    ''' <summary> Draws a Dot on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="MrkPnt">Location the dot marker will be drawn</param>
    ''' <param name="NumPix">The number of pixels for the marker to be drawn</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub DrawDot(ByVal CurEdt As Editor,
                       ByVal MrkPnt As Point3d, Optional ByVal NumPix As Integer = 8)

        Dim PixUni As Double = PixelUnits(NumPix)

        Dim AcdPlL As New Polyline
        AcdPlL.ColorIndex = 4
        ' Two vertices half a marker apart, each with bulge 1, close into a circle of radius 0.25
        ' marker. A width of 0.5 marker fills it from the center out to 0.5, matching the outline
        ' circle below. At 3 units per marker the dot has a radius of 1.5 units.
        AcdPlL.AddVertexAt(0, New Point2d(MrkPnt.X - PixUni * 0.25, MrkPnt.Y), 1, PixUni * 0.5, PixUni * 0.5)
        AcdPlL.AddVertexAt(1, New Point2d(MrkPnt.X + PixUni * 0.25, MrkPnt.Y), 1, PixUni * 0.5, PixUni * 0.5)
        AcdPlL.Elevation = MrkPnt.Z
        AcdPlL.Closed = True
        DrawAdd(ActEdt, AcdPlL)

        Dim AcdCir As New Circle(MrkPnt, New Vector3d(0, 0, 1), PixUni * 0.5)
        AcdCir.ColorIndex = 7
        DrawAdd(ActEdt, AcdCir)

    End Sub

    ''' <summary> Draws a Line on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="BegPnt">The begin point for the line segment</param>
    ''' <param name="EndPnt">The end point for the line segment</param>
    ''' <param name="DrwCol">Draw Color for the Line</param>
    <Extension()>
    Public Sub DrawLine(ByVal CurEdt As Editor,
                         ByVal BegPnt As Point3d, ByVal EndPnt As Point3d,
                         Optional ByVal DrwCol As Integer = 7)

        Dim AddVec As New Line(BegPnt, EndPnt)
        AddVec.ColorIndex = DrwCol
        DrawAdd(ActEdt, AddVec)

    End Sub

    ''' <summary> Draws a Polyline on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="PntLst">The Points List for the Polyline</param>
    ''' <param name="DrwCol">Draw Color for the Polyline</param>
    Public Sub DrawLines(ByVal CurEdt As Editor,
                         ByVal PntLst As List(Of Point3d), Optional ByVal DrwCol As Integer = 7)

        ' Each point is joined to the previous one by its own Line. Fewer than two points draws
        ' nothing.
        For CurLkp As Integer = 0 To PntLst.Count - 1
            If CurLkp > 0 Then
                Dim AcdLin As New Line(PntLst.Item(CurLkp - 1), PntLst.Item(CurLkp + 0))
                AcdLin.ColorIndex = DrwCol
                DrawAdd(ActEdt, AcdLin)
            End If
        Next

    End Sub

    ''' <summary> Draws a Plus sign on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="MrkPnt">Location the plus marker will be drawn</param>
    ''' <param name="NumPix">The number of pixels for the marker to be drawn</param>
    Public Sub DrawPlus(ByVal CurEdt As Editor, ByVal MrkPnt As Point3d, ByVal NumPix As Integer)

        Dim PixUni As Double = PixelUnits(NumPix)

        Dim HorLin As New Line
        ' Each arm is one marker long in total and lies at Z 0 whatever MrkPnt.Z is.
        HorLin.StartPoint = New Point3d(MrkPnt.X - PixUni * 0.5, MrkPnt.Y, 0)
        HorLin.EndPoint = New Point3d(MrkPnt.X + PixUni * 0.5, MrkPnt.Y, 0)
        HorLin.ColorIndex = 4
        DrawAdd(ActEdt, HorLin)

        Dim VerLin As New Line
        VerLin.StartPoint = New Point3d(MrkPnt.X, MrkPnt.Y - PixUni * 0.5, 0)
        VerLin.EndPoint = New Point3d(MrkPnt.X, MrkPnt.Y + PixUni * 0.5, 0)
        VerLin.ColorIndex = 4
        DrawAdd(ActEdt, VerLin)

    End Sub

    ''' <summary> Draws a Pointer [circle with arrow] on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="MrkPnt">Location the arrow marker will be drawn</param>
    ''' <param name="ForAzi">Azimuth the arrow will be pointed toward</param>
    ''' <param name="NumPix">The number of pixels for the marker to be drawn</param>
    <Extension()>
    Public Sub DrawPointer(ByVal CurEdt As Editor,
                           ByVal MrkPnt As Point3d, ByVal ForAzi As Double, Optional ByVal NumPix As Integer = 8)

        Dim PixUni As Double = PixelUnits(NumPix)

        Dim AcdPlL As New Polyline
        AcdPlL.ColorIndex = 4
        AcdPlL.AddVertexAt(0, New Point2d(MrkPnt.X - PixUni * 0.25, MrkPnt.Y), 1, PixUni * 0.5, PixUni * 0.5)
        AcdPlL.AddVertexAt(1, New Point2d(MrkPnt.X + PixUni * 0.25, MrkPnt.Y), 1, PixUni * 0.5, PixUni * 0.5)
        AcdPlL.Closed = True
        DrawAdd(ActEdt, AcdPlL)

        Dim ArwLst As New List(Of Point3d)
        ' The arrow tip sits two markers out, beyond the disc of radius 0.5 marker drawn first.
        ArwLst.Add(PointPolar(MrkPnt, ForAzi, PixUni * 2))
        ArwLst.Add(PointLeft(ArwLst.Item(0), MrkPnt, PixUni * 1.95, PixUni * 0.5))
        ArwLst.Add(PointRight(ArwLst.Item(0), MrkPnt, PixUni * 1.95, PixUni * 0.5))

        Dim AcdSol As New Solid(ArwLst(0), ArwLst(1), ArwLst(2), ArwLst(0))
        AcdSol.ColorIndex = 4
        DrawAdd(ActEdt, AcdSol)

        Dim StrAng As Double = GenMath.Azimuth2Math(ForAzi + 270)
        Dim EndAng As Double = GenMath.Azimuth2Math(ForAzi + 90)

        Dim AcdArc As New Arc(MrkPnt, New Vector3d(0, 0, 1), PixUni * 0.5, StrAng, EndAng)
        AcdArc.ColorIndex = 7
        DrawAdd(ActEdt, AcdArc)

        ' The outline runs from the arc start through one barb, the tip and the other barb to the
        ' arc end, joining arc and head. Polyline(3) only sets a starting capacity; five vertices
        ' are added.
        Dim AcdPLn As New Polyline(3)
        AcdPLn.AddVertexAt(0, SupExtPoint3d.To2D(AcdArc.StartPoint), 0, 0, 0)
        AcdPLn.AddVertexAt(1, SupExtPoint3d.To2D(ArwLst(2)), 0, 0, 0)
        AcdPLn.AddVertexAt(2, SupExtPoint3d.To2D(ArwLst(0)), 0, 0, 0)
        AcdPLn.AddVertexAt(3, SupExtPoint3d.To2D(ArwLst(1)), 0, 0, 0)
        AcdPLn.AddVertexAt(4, SupExtPoint3d.To2D(AcdArc.EndPoint), 0, 0, 0)
        AcdPLn.ColorIndex = 7
        DrawAdd(ActEdt, AcdPLn)

        ' A circle of 0.01 marker marks the exact point.
        Dim PtElp As New Circle(MrkPnt, New Vector3d(0, 0, 1), PixUni * 0.01)
        PtElp.ColorIndex = 7
        DrawAdd(ActEdt, PtElp)

    End Sub

    ''' <summary> Draws a Rectangle on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="CorOne">The first corner of the rectangle</param>
    ''' <param name="CorTwo">The second corner of the rectangle</param>
    ''' <param name="DrwCol">Draw Color for the rectangle</param>
    Public Sub DrawRectangle(ByVal CurEdt As Editor,
                             ByVal CorOne As Point3d, ByVal CorTwo As Point3d,
                             Optional ByVal DrwCol As Integer = 7)

        Dim AcdPlL As New Polyline(4)
        ' Every vertex goes in at index 0, so the final order is the reverse of the listing; the
        ' closed outline is the same rectangle.
        AcdPlL.AddVertexAt(0, SupExtPoint3d.To2D(CorOne), 0, 0, 0)
        AcdPlL.AddVertexAt(0, New Point2d(CorOne.X, CorTwo.Y), 0, 0, 0)
        AcdPlL.AddVertexAt(0, SupExtPoint3d.To2D(CorTwo), 0, 0, 0)
        AcdPlL.AddVertexAt(0, New Point2d(CorTwo.X, CorOne.Y), 0, 0, 0)
        AcdPlL.ColorIndex = DrwCol
        AcdPlL.Closed = True
        DrawAdd(ActEdt, AcdPlL)

    End Sub

    ''' <summary> Draws a line List on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="SegLst">The Segments List for drawing</param>
    ''' <param name="DrwCol">Draw Color for the Lines</param>
    Public Sub DrawSegments(ByVal CurEdt As Editor,
                            ByVal SegLst As List(Of Segment), Optional ByVal DrwCol As Integer = 7)

        For Each CurSeg As Segment In SegLst
            Dim AcdLin As New Line(CurSeg.BegPnt, CurSeg.EndPnt)
            AcdLin.ColorIndex = DrwCol
            DrawAdd(ActEdt, AcdLin)
        Next

    End Sub

    ''' <summary> Draws a Square on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="MrkPnt">Location the square marker will be drawn</param>
    ''' <param name="NumPix">The number of pixels for the marker to be drawn</param>
    ''' <remarks></remarks>
    Public Sub DrawSquare(ByVal CurEdt As Editor,
                          ByVal MrkPnt As Point3d, ByVal NumPix As Integer)

        Dim PixUni As Double = PixelUnits(NumPix)

        Dim BrbLst As New List(Of Point3d)
        BrbLst.Add(New Point3d(MrkPnt.X - PixUni * 0.5, MrkPnt.Y - PixUni * 0.5, 0))
        BrbLst.Add(New Point3d(MrkPnt.X - PixUni * 0.5, MrkPnt.Y + PixUni * 0.5, 0))
        BrbLst.Add(New Point3d(MrkPnt.X + PixUni * 0.5, MrkPnt.Y + PixUni * 0.5, 0))
        BrbLst.Add(New Point3d(MrkPnt.X + PixUni * 0.5, MrkPnt.Y - PixUni * 0.5, 0))

        ' A Solid joins its third and fourth corners crosswise. Passing lower-left, upper-left,
        ' lower-right, upper-right gives a filled square instead of a bow tie.
        Dim AcdSol As New Solid(BrbLst(0), BrbLst(1), BrbLst(3), BrbLst(2))
        AcdSol.ColorIndex = 4
        DrawAdd(ActEdt, AcdSol)

        Dim AcdPlL As New Polyline
        AcdPlL.ColorIndex = 7
        For CurCtr As Integer = 0 To BrbLst.Count - 1
            AcdPlL.AddVertexAt(CurCtr, SupExtPoint3d.To2D(BrbLst(CurCtr)), 0, 0, 0)
        Next
        AcdPlL.Closed = True
        DrawAdd(ActEdt, AcdPlL)

    End Sub

    ''' <summary> Draws Text on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="InsPnt">Location the string will be drawn</param>
    ''' <param name="TxtStr">String to be drawn</param>
    ''' <param name="TxtSiz">The text size for the marker to be drawn</param>
    ''' <param name="RotAng">Rotation angler the string should be drawn</param>
    ''' <param name="DrwCol">Draw Color used for the MText object</param>
    ''' <remarks>The DrawCol is an Icad 256 color index not the real color format</remarks>
    Public Sub DrawText(ByVal CurEdt As Editor,
                        ByVal InsPnt As Point3d, ByVal TxtStr As String,
                        ByVal TxtSiz As Double, Optional ByVal RotAng As Double = 0, Optional ByVal DrwCol As Integer = 7)

        Dim AcdTxt As New MText()
        ' SetDatabaseDefaults resets color and other properties, so it comes first and the values
        ' set after it win.
        AcdTxt.SetDatabaseDefaults()
        ' MiddleCenter makes InsPnt the center of the text block.
        AcdTxt.Attachment = AttachmentPoint.MiddleCenter
        AcdTxt.ColorIndex = DrwCol
        AcdTxt.TextHeight = TxtSiz
        AcdTxt.Location = InsPnt
        AcdTxt.Rotation = RotAng
        SupExtText.SetContents(AcdTxt, TxtStr)
        ' The fill uses the screen background color with a 1.1 border factor, so geometry right
        ' under the text is hidden.
        AcdTxt.BackgroundFill = True
        AcdTxt.BackgroundScaleFactor = 1.1
        AcdTxt.UseBackgroundColor = True
        DrawAdd(ActEdt, AcdTxt)

    End Sub

    ''' <summary> Draws a Triangle on the screen </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="MrkPnt">Location the triangle marker will be drawn</param>
    ''' <param name="NumPix">The number of pixels for the marker to be drawn</param>
    ''' <remarks></remarks>
    Public Sub DrawTriangle(ByVal CurEdt As Editor,
                            ByVal MrkPnt As Point3d, ByVal NumPix As Integer)

        Dim PixUni As Double = PixelUnits(NumPix)

        Dim BrbLst As New List(Of Point3d)
        ' The offsets put the centroid on MrkPnt: the Y values -0.333, 0.666 and -0.333 average to
        ' 0. The base is about 1.17 markers and the height about 1, close to equilateral.
        BrbLst.Add(New Point3d(MrkPnt.X - PixUni * 0.583, MrkPnt.Y - PixUni * 0.333, 0))
        BrbLst.Add(New Point3d(MrkPnt.X - PixUni * 0.000, MrkPnt.Y + PixUni * 0.666, 0))
        BrbLst.Add(New Point3d(MrkPnt.X + PixUni * 0.583, MrkPnt.Y - PixUni * 0.333, 0))

        Dim AcdSol As New Solid(BrbLst(0), BrbLst(1), BrbLst(2), BrbLst(0))
        AcdSol.ColorIndex = 4
        DrawAdd(ActEdt, AcdSol)

        Dim AcdPlL As New Polyline
        AcdPlL.ColorIndex = 7
        For CurCtr As Integer = 0 To BrbLst.Count - 1
            AcdPlL.AddVertexAt(CurCtr, SupExtPoint3d.To2D(BrbLst(CurCtr)), 0, 0, 0)
        Next
        AcdPlL.Closed = True
        DrawAdd(ActEdt, AcdPlL)

    End Sub

#End Region

#Region "Dwg Tools and Gadgets"

    ''' <summary> Extracts the thumbnail image from a DWG file and creates
    ''' a bitmap file from it. Returns Nothing if no image found </summary>
    ''' <param name="DwgFil">Drawing file name to be converted to an image</param>
    ''' <returns>Bitmap image of file</returns>
    Public Function DwgBitmap(ByVal DwgFil As String, ByVal SclFac As Single) As Drawing.Bitmap

        Dim RetImg As System.Drawing.Bitmap = Nothing

        ' InpImg is disposed at End Using. The image handed back is therefore always a clone or a
        ' newly drawn copy, never the one read from the file.
        Using InpImg As Drawing.Bitmap = DwgThumbImage(DwgFil)
            If InpImg IsNot Nothing Then
                If SclFac = 1 Then
                    RetImg = InpImg.Clone
                Else
                    ' Sizes are rounded by CInt: a 180 by 120 thumbnail at factor 0.5 becomes 90
                    ' by 60. A factor that rounds a side to 0 makes the Bitmap constructor throw.
                    RetImg = New System.Drawing.Bitmap(CInt(InpImg.Width * SclFac),
                                                       CInt(InpImg.Height * SclFac))
                    Using GrpObj As Drawing.Graphics = Drawing.Graphics.FromImage(RetImg)
                        ' DrawImage maps the whole source rectangle onto the whole target, so the
                        ' aspect ratio follows SclFac on both axes.
                        GrpObj.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
                        GrpObj.DrawImage(InpImg, New Drawing.Rectangle(0, 0, RetImg.Width, RetImg.Height),
                                         0, 0, InpImg.Width, InpImg.Height, Drawing.GraphicsUnit.Pixel)
                    End Using
                End If
            End If
        End Using

        Return RetImg

    End Function

    ''' <summary> Closes a drawing based on its name in the power tool app </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="DwgNam">The open drawing name</param>
    ''' <param name="SavFil">Boolean If it should be saved or not</param>
    ''' <returns>Boolean True indicates function was executed [will close the drawing]</returns>
    ''' <remarks>Icad Event will fire when an open drawing has been closed</remarks>
    Public Function DwgClose(ByVal CurEdt As Editor, ByVal DwgNam As String, ByVal SavFil As Boolean) As Boolean

        Dim RetStat As Boolean = False

        For Each CurDoc As Document In Application.DocumentManager
            If CurDoc.Name.ToUpper = DwgNam.ToUpper Then
                If SavFil Then
                    ' Saved under its current name.
                    CurDoc.CloseAndSave(CurDoc.Name)
                Else
                    CurDoc.CloseAndDiscard()
                End If
                RetStat = True
                ' The loop ends right after the close, so enumeration never continues over a
                ' collection that just lost a document. Only the first match is closed.
                Exit For
            End If
        Next

        Return RetStat

    End Function

    ''' <summary> Returns a string with the Dwg information that has been requested </summary>
    ''' <param name="DwgFil">Drawing file name for summary</param>
    ''' <returns>String of information</returns>
    Public Function DwgInformation(ByVal DwgFil As String) As String

        'Split File Datestamp
        Dim DteSty() As String = FileDateTime(DwgFil).ToString.Split(" ")

        Dim OutStr As String = ""

        OutStr &= "Drawing: " & vbTab & DwgFil & vbCrLf
        OutStr &= "Format: " & vbTab & DwgVersStr(DwgFil) & vbCrLf
        ' The format rounds to whole KB: 2,048,000 bytes prints "2,000KB". Under 512 bytes the "#"
        ' pattern prints nothing before "KB".
        OutStr &= "File Size: " & vbTab & Format(FileLen(DwgFil) / 1024, "###,###,###") & "KB" & vbCrLf
        ' The date stamp text is split at spaces in the current culture's format. Element 0 is the
        ' date and element 1 the time; an AM/PM part, if present, is left out.
        OutStr &= "File Date: " & vbTab & DteSty(0) & vbCrLf
        OutStr &= "File Time: " & vbTab & DteSty(1) & vbCrLf

        Return OutStr

    End Function

    ''' <summary> Opens a Dwg in the Icad environment </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="DwgNam">The drawing name to be opened</param>
    ''' <param name="SetAct">Boolean value to leave the drawing active or not</param>
    ''' <returns>Boolean True indicates drawing is being openned</returns>
    ''' <remarks>The document number will be set to the next highest open</remarks>
    Public Function DwgOpen(ByVal CurEdt As Editor, ByVal DwgNam As String, Optional SetAct As Boolean = False) As Boolean

        Dim RetStat As Boolean = False

        ' Opening goes through the COM object model by ProgID. Failures raise from the late-bound
        ' call, so RetStat True only means the call returned.
        System.Runtime.InteropServices.Marshal.GetActiveObject(ComAppString(ActEdt)).Documents.Open(DwgNam, False)
        RetStat = True

        ' Activation compares DwgNam with Document.Name, so it succeeds only when DwgNam is given
        ' in the same form.
        If SetAct Then Activate(ActEdt, DwgNam)

        Return RetStat

    End Function

    ''' <summary> A simple structure to use for the DWG file properties </summary>
    Public Structure DsProps

        Dim Title As String
        Dim Subject As String
        Dim Author As String
        Dim Keywords As String
        Dim Comments As String
        Dim LastSavedBy As String
        Dim RevisionNumber As String
        Dim TotalEditingTime As String
        Dim Created As String
        Dim Modified As String
        Dim HyperlinkBase As String
        ''' <summary>
        ''' Holds name=value pairs for 2004 and later files and raw strings for older ones; it is an
        ''' empty array when none were found.
        ''' </summary>
        Dim Custom() As String

    End Structure

    ''' <summary> An list of values that represent properties of drawing </summary>
    ''' <param name="DwgFil">Drawing file name to be queried</param>
    ''' <param name="SumInf">The object to be returned based on the structure</param>
    ''' <returns>Boolean indicating the return object has a record to work with</returns>
    ''' <remarks>The drawing does not have to be open to read the values with this version</remarks>
    Public Function DwgPropDirect(ByVal DwgFil As String, ByRef SumInf As DsProps) As Boolean

        ' Fills SumInf from the summary block read straight from the file bytes, so the drawing
        ' need not be open. Returns False when the file is missing or no summary block is found;
        ' fields not reached keep their earlier values. Read errors inside the block are not
        ' caught here and leave the method.
        Dim RetStat As Boolean = False

        If System.IO.File.Exists(DwgFil) Then

            Dim CurVer As Integer = DwgVersInt(DwgFil)

            Dim CurEnc As Text.Encoding
            ' Signatures mapped above 16, which DwgKeyVers gives to 2007 and later, are decoded as
            ' UTF-16. Older files use the system ANSI code page. ReadChars counts characters, so
            ' how many bytes each string takes depends on this choice.
            CurEnc = IIf(IIf(CurVer > 16, True, False), System.Text.Encoding.Unicode, System.Text.Encoding.Default)

            Using CurStm As New IO.FileStream(DwgFil, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using CurRdr As New IO.BinaryReader(CurStm, CurEnc)

                    ' Only releases mapped above 15 take this branch, which in DwgKeyVers means
                    ' 2004 and later. A 2000 file (15) goes to the marker search below.
                    If CurVer > 15 Then

                        '2000 and up format records

                        'To skip to the summary information you need to move 32 bytes into the file. After that, read the next 32-bit integer 
                        'to get the starting byte of the summary information:
                        CurStm.Seek(32, IO.SeekOrigin.Begin)
                        Dim StrBeg As UInteger = CurRdr.ReadUInt32

                        ' A zero position means no summary block; the method then returns False
                        ' with SumInf untouched.
                        If StrBeg > 0 Then

                            CurStm.Seek(StrBeg, IO.SeekOrigin.Begin)

                            ' The eight strings come in this fixed order, each as a 16-bit
                            ' character count followed by that many characters. Trailing null
                            ' characters are trimmed.
                            For CurCtr As Integer = 0 To 7
                                Dim ChrLen As Integer = CurRdr.ReadInt16
                                Dim CurTxt As String = New String(CurRdr.ReadChars(ChrLen))
                                CurTxt = CurTxt.TrimEnd(vbNullChar)
                                Select Case CurCtr
                                    Case 0 : SumInf.Title = CurTxt
                                    Case 1 : SumInf.Subject = CurTxt
                                    Case 2 : SumInf.Author = CurTxt
                                    Case 3 : SumInf.Keywords = CurTxt
                                    Case 4 : SumInf.Comments = CurTxt
                                    Case 5 : SumInf.LastSavedBy = CurTxt
                                    Case 6 : SumInf.RevisionNumber = CurTxt
                                    Case 7 : SumInf.HyperlinkBase = CurTxt
                                End Select
                            Next

                            'Total Editing time: The total edit time is stored as a 64-bit integer that represents the number of milliseconds that 
                            'have elapsed since the document was first edited. Once this is obtained, it is converted to a time span and formatted.
                            Dim LowPar As UInt32 = CurRdr.ReadUInt32
                            Dim HghPar As UInt32 = CurRdr.ReadUInt32
                            ' The first word is taken as whole days and the second as
                            ' milliseconds. For example, 1 and 9,000,000 give 1 day plus 2.5
                            ' hours, shown as "26 Hours, 30 Minutes"; Fix drops the fractional
                            ' hour.
                            Dim TotEdt As TimeSpan = TimeSpan.FromDays(LowPar).Add(TimeSpan.FromMilliseconds(HghPar))
                            SumInf.TotalEditingTime = Fix(TotEdt.TotalHours).ToString & " Hours, " & TotEdt.Minutes.ToString & " Minutes"

                            'DateTime Created: The date/timestamp for when the drawing was first created follows. This is just a 64-bit integer 
                            '(two 32-bit integers) containing the DateTime information. If you assume you are going to read in a UInt32LowPart and 
                            'a UInt32HighPart, you can create a DateTime from this information with:
                            Dim CreLow As UInt32 = CurRdr.ReadUInt32
                            Dim CreHgh As UInt32 = CurRdr.ReadUInt32
                            ' This uses the same two-word layout as the editing time, with 1721426
                            ' subtracted from the day word before conversion to ticks. The sum is
                            ' computed in Long, and a result below zero or past DateTime.MaxValue
                            ' makes the constructor throw.
                            Dim CreStp As New DateTime(((CreLow - 1721426) * TimeSpan.TicksPerDay) + (CreHgh * TimeSpan.TicksPerMillisecond))
                            ' The DateTime has Unspecified kind, which ToLocalTime treats as UTC,
                            ' so the stored time is shifted by the local offset.
                            SumInf.Created = CreStp.ToLocalTime.ToString

                            'DateTime Last Saved: At this point, there is a 64-bit integer representing the last time the drawing was saved. This 
                            'setup is the same as for the Created field above.
                            Dim SavLow As UInt32 = CurRdr.ReadUInt32
                            Dim SavHgh As UInt32 = CurRdr.ReadUInt32
                            Dim SavStp As New DateTime(((SavLow - 1721426) * TimeSpan.TicksPerDay) + (SavHgh * TimeSpan.TicksPerMillisecond))
                            SumInf.Modified = SavStp.ToLocalTime.ToString

                            'Number of string pairs of custom fields (generally strings are handled in pairs, the name and value).
                            Dim CusCnt As Int16 = CurRdr.ReadInt16

                            'Next the string pairs of the custom fields can be read. Follow the format for Strings established above to extract these.
                            ReDim SumInf.Custom(CusCnt - 1)
                            ' ReDim to CusCnt - 1 gives an empty array for a count of 0, so the
                            ' loop does not run and Custom is not Nothing on this path.
                            For CurInx As Int16 = 0 To CusCnt - 1
                                Dim NamLen As Int16 = CurRdr.ReadInt16
                                Dim NamTxt As String = New String(CurRdr.ReadChars(NamLen))
                                Dim ValLen As Int16 = CurRdr.ReadInt16
                                Dim ValTxt As String = New String(CurRdr.ReadChars(ValLen))
                                ' Any "=" inside a name or value becomes "-", so each stored entry
                                ' holds exactly one "=" and splits cleanly. A name "a=b" with
                                ' value "c" is stored as "a-b=c".
                                NamTxt = NamTxt.TrimEnd(vbNullChar).Replace("=", "-")
                                ValTxt = ValTxt.TrimEnd(vbNullChar).Replace("=", "-")
                                SumInf.Custom(CurInx) = NamTxt & "=" & ValTxt
                            Next

                            RetStat = True

                        End If

                    Else

                        'R14 format records

                        'This is the official marker that signifies that this 2004 or earlier drawing has summary information. Unfortunately
                        'The % 256 places this at a variable location withing the file, but it should be in the first 512,000 bytes. However, 
                        'it is about 60 bytes from the end of the block. I would read the whole 512,000 into a string and then look for this marker.
                        'If found, the summary information has been successfully located. If not, you have an older version of the file or a
                        'file that has been created in another tool like Open Design Alliance. In either case, the summary information will 
                        'not be available:
                        Dim StrMrk As String = "DWGPROPS COOKIE"
                        ' Reads up to 512,000 characters; a shorter file just returns fewer. The
                        ' character index found is later used as a byte offset, which holds while
                        ' the ANSI code page maps one byte to one character.
                        Dim TxtStr As String = New String(CurRdr.ReadChars(512000))
                        Dim DwgIdx As Long = TxtStr.IndexOf(StrMrk)
                        ' A marker found at index 0 is treated the same as not found.
                        If DwgIdx > 0 Then

                            Dim CusLst As New List(Of String)

                            'Assuming that the marker was found, you now want to adjust the pointer in the binary file to the end of the marker:
                            Dim CstLen As Long = DwgIdx + StrMrk.Length + 2
                            ' Reading continues 2 bytes past the end of the marker text.
                            CurStm.Seek(CstLen, IO.SeekOrigin.Begin)

                            'Next, read through the standard set of Summary Information string values. As you read these in, put them in some 
                            'container to hold along with the DateTime values that will be read below. The value "=" may be used as a separator
                            'in the file and still remain after the read. Therefore you need to ensure that you leave this out or remove it if
                            'you want to try and create the full name/value pair. This is why the checking on "=" was added and
                            'is not attempted to be used:
                            For CurCtr As Integer = 0 To 16
                                ' Seventeen strings are read. Each is a 16-bit length, one skipped
                                ' byte, the text, then two skipped bytes. In this layout Comments
                                ' comes before Keywords, the reverse of the 2004-and-later branch.
                                Dim StrSiz As Int16 = CurRdr.ReadInt16
                                CurRdr.ReadBytes(1)
                                Dim CurTxt As String = New String(CurRdr.ReadChars(StrSiz))
                                CurRdr.ReadBytes(2)
                                Select Case CurCtr
                                    Case 0 : SumInf.Title = CurTxt
                                    Case 1 : SumInf.Subject = CurTxt
                                    Case 2 : SumInf.Author = CurTxt
                                    Case 3 : SumInf.Comments = CurTxt
                                    Case 4 : SumInf.Keywords = CurTxt
                                    Case 5 : SumInf.LastSavedBy = CurTxt
                                    Case 6 : SumInf.RevisionNumber = CurTxt
                                    ' Strings from the eighth on go to Custom as raw text, except
                                    ' a lone "=". Entries on this path are therefore not
                                    ' name=value pairs as in the other branch.
                                    Case Else : If Not (CurTxt = "=") Then CusLst.Add(CurTxt)
                                End Select
                            Next

                            ' Custom comes from the list, so it is an empty array, not Nothing,
                            ' when no extra strings exist.
                            SumInf.Custom = CusLst.ToArray

                            'You then read in a Double and Int16 and a DateTime (As a TimeSpan from a Double) and place them in the variables.:
                            Dim TotTim As Double = CurRdr.ReadDouble
                            ' Here the editing time is a Double counting days: 1.0625 days is 25.5
                            ' hours and prints "25 Hours, 30 Minutes".
                            Dim TotEdt As TimeSpan = TimeSpan.FromDays(TotTim)
                            SumInf.TotalEditingTime = Fix(TotEdt.TotalHours).ToString & " Hours, " & TotEdt.Minutes.ToString & " Minutes"

                            ' The two-byte skips separate the values that follow. Dates are
                            ' Doubles converted by GenDateTime.JulianToDateTime and, unlike the
                            ' other branch, are not passed through ToLocalTime.
                            CurRdr.ReadBytes(2)
                            Dim CreStp As DateTime = GenDateTime.JulianToDateTime(CurRdr.ReadDouble)
                            SumInf.Created = CreStp.ToString
                            CurRdr.ReadBytes(2)
                            Dim SavStp As DateTime = GenDateTime.JulianToDateTime(CurRdr.ReadDouble)
                            SumInf.Modified = SavStp.ToString
                            CurRdr.ReadBytes(2)
                            ' The hyperlink base is length-prefixed like the strings above, with
                            ' one skipped byte before the text.
                            Dim HypLen As Int16 = CurRdr.ReadInt16
                            CurRdr.ReadBytes(1)
                            Dim HypRef As New String(CurRdr.ReadChars(HypLen))
                            SumInf.HyperlinkBase = HypRef

                            RetStat = True

                        End If

                    End If

                    CurRdr.Close()
                End Using
                CurStm.Close()
            End Using

        End If

        Return RetStat

    End Function

    ''' <summary> Returns a string that represents the drawing format </summary>
    ''' <param name="DwgFil">Drawing file name</param>
    ''' <returns>String that represents the drawing format version</returns>
    Public Function DwgVersStr(ByVal DwgFil As String) As String

        ' An unknown or missing file shows as "???".
        Return DwgKeyVers(DwgVersSig(DwgFil)).VerStr

    End Function

    ''' <summary> Returns the file signature that can be interpreted for the file version level </summary>
    ''' <param name="DwgFil">Drawing file name</param>
    ''' <returns>String that represents the drawing format version</returns>
    ''' <remarks>Version Type Signature [+Sub Ver]</remarks>
    Public Function DwgVersSig(ByVal DwgFil As String) As String

        Dim VerStr As String = ""

        ' A missing file returns an empty string rather than throwing.
        If System.IO.File.Exists(DwgFil) Then

            Using CurStm As New IO.FileStream(DwgFil, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using CurRdr As New IO.BinaryReader(CurStm)

                    ' Only the first six characters are read. A file shorter than that gives a
                    ' shorter string, which maps to "???".
                    VerStr = New String(CurRdr.ReadChars(6))

                    CurRdr.Close()
                End Using
                CurStm.Close()
            End Using

        End If

        Return VerStr

    End Function

    ''' <summary>
    ''' Pairs the release number used in comparisons with the text shown to the user.
    ''' </summary>
    Private Structure DwgVersData

        Dim VerInt As Integer
        Dim VerStr As String

    End Structure

    ''' <summary>
    ''' Maps the six-character file signature to a release number and display text. Several
    ''' signatures can share one release. Anything unlisted, including the empty string returned for
    ''' a missing file, gives 0 and "???". DwgPropDirect, DwgThumbImage and DwgVersMax compare
    ''' against these VerInt values.
    ''' </summary>
    Private Function DwgKeyVers(ByVal KeyStr As String) As DwgVersData

        Dim RetVal As New DwgVersData

        Select Case KeyStr
            Case "AC1004" : RetVal.VerInt = 9 : RetVal.VerStr = "R9"
            Case "AC1006" : RetVal.VerInt = 10 : RetVal.VerStr = "R10"
            Case "AC1009" : RetVal.VerInt = 12 : RetVal.VerStr = "R12/R11"
            Case "AC1010", "AC1011", "AC1012"
                RetVal.VerInt = 13 : RetVal.VerStr = "R13"
            Case "AC1013", "AC1014"
                RetVal.VerInt = 14 : RetVal.VerStr = "R14"
            Case "AC1015" : RetVal.VerInt = 15 : RetVal.VerStr = "2000"
            Case "AC1018" : RetVal.VerInt = 16 : RetVal.VerStr = "2004"
            Case "AC1021" : RetVal.VerInt = 17 : RetVal.VerStr = "2007"
            Case "AC1024" : RetVal.VerInt = 18 : RetVal.VerStr = "2010"
            Case "AC1027" : RetVal.VerInt = 19 : RetVal.VerStr = "2013"
            Case "AC1032" : RetVal.VerInt = 22 : RetVal.VerStr = "2018"
            Case Else : RetVal.VerInt = 0 : RetVal.VerStr = "???"
        End Select

        Return RetVal

    End Function
    Public Function DwgVersEnum(ByVal DwgFmt As String) As DwgVersion

        ' Spaces and the text "DWG" are removed after upper-casing, so "dwg 2010" and "2010" both
        ' select vAC24. Unrecognised text falls back to vAC32, the same as "2018".
        Select Case StripSpaces(DwgFmt.ToUpper).Replace("DWG", "")
            Case "2000" : Return DwgVersion.vAC15 'AC1015
            Case "2004" : Return DwgVersion.vAC18 'AC1018
            Case "2007" : Return DwgVersion.vAC21 'AC1021
            Case "2010" : Return DwgVersion.vAC24 'AC1024
            Case "2013" : Return DwgVersion.vAC27 'AC1027
            Case "2018" : Return DwgVersion.vAC32 'AC1032
            Case Else : Return DwgVersion.vAC32 'AC1032
        End Select

    End Function

    Public Function DwgVersInt(ByVal DwgFil As String) As Int16

        ' The Integer release is narrowed to Int16; every value in DwgKeyVers fits.
        Return DwgKeyVers(DwgVersSig(DwgFil)).VerInt

    End Function

    Public Function DwgVersMax() As Integer

        ' Only the whole part of the version counts. 9.2 becomes 9 and returns 22, the value
        ' DwgKeyVers gives 2018 files; 8.x returns 19, the value for 2013. Any other major version
        ' returns 0.
        Dim IntVer As Single = Fix(VersionNum(ActEdt))

        If IntVer = 8.0F Then
            Return 19
        ElseIf IntVer = 9.0F Then
            Return 22
        ElseIf IntVer = 10.0F Then
            Return 22
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Reads the preview image stored inside a DWG file without opening the drawing. Returns
    ''' Nothing when the signature is unknown, older than R14, or when no entry holds a bitmap or
    ''' PNG. A missing file throws from the FileStream, because no existence check runs first.
    ''' </summary>
    Public Function DwgThumbImage(ByVal DwgFil As String) As Drawing.Bitmap

        Dim RetImg As System.Drawing.Bitmap = Nothing

        Using CurStm As New FileStream(DwgFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using CurRdr As New BinaryReader(CurStm)
                Dim CurVer As String = New String(CurRdr.ReadChars(6))
                ' Only signatures that DwgKeyVers maps above 13 are read, so R14 and later. An
                ' unknown signature maps to 0 and is skipped.
                If CurVer.StartsWith("AC") AndAlso DwgKeyVers(CurVer).VerInt > 13 Then
                    ' Offset 13 holds a 32-bit position. That pointer is checked against the file
                    ' length before use, so a damaged header gives Nothing instead of a seek past
                    ' the end.
                    CurRdr.BaseStream.Seek(13, SeekOrigin.Begin)
                    Dim StrPtr As Integer = CurRdr.ReadInt32
                    Dim StmLen As Long = CurRdr.BaseStream.Length

                    If StrPtr >= 0 AndAlso CLng(StrPtr) + 20 < StmLen Then

                        ' Reading resumes 20 bytes past the stored position, where a one-byte
                        ' count of image entries is expected.
                        CurRdr.BaseStream.Seek(CLng(StrPtr) + 20, SeekOrigin.Begin)

                        'Get the image and thumb start point pointers
                        Dim NumImg As Integer = CurRdr.ReadByte - 1

                        ' NumImg is the entry count minus one, so 0 To NumImg visits each entry
                        ' once. A count of 0 makes NumImg -1 and no entry is read. Each entry is 9
                        ' bytes: a code byte, a start offset and a length.
                        For AryCtr As Integer = 0 To NumImg
                            Dim CodByt As Byte = CurRdr.ReadByte  ' read code byte
                            Dim CodPtr As Integer = CurRdr.ReadInt32  ' read start pointer
                            Dim CodLen As Integer = CurRdr.ReadInt32   ' read length
                            ' The position after the 9-byte entry is saved because reading the
                            ' image moves the stream. Seeking back to it is what lets the next
                            ' entry be read.
                            Dim ImgPos As UInteger = CurRdr.BaseStream.Position   ' save current file position

                            ' An entry is used only when its bytes lie wholly inside the file. For
                            ' a 50,000-byte file, a start of 49,000 allows a length of at most
                            ' 1,000.
                            If CodPtr >= 0 AndAlso CodLen > 0 AndAlso CLng(CodLen) <= StmLen - CLng(CodPtr) Then

                                CurRdr.BaseStream.Seek(CodPtr, SeekOrigin.Begin)

                                ' When several entries carry a bitmap or PNG, each one read
                                ' replaces RetImg, so the last usable entry wins. Code 1 and any
                                ' other code are passed over.
                                Select Case CodByt
                                    Case 2  ' BMP thumbnail
                                        ' The stored bitmap has no 14-byte file header, so a
                                        ' buffer is built with 14 bytes free in front and the
                                        ' image bytes are copied in after them. Only bytes 0, 1,
                                        ' 10 and 11 of that header are set; the rest stay zero.
                                        Dim ImgHdr(CodLen + 14) As Byte
                                        ImgHdr(0) = &H42S
                                        ImgHdr(1) = &H4DS
                                        ImgHdr(10) = &H36S
                                        ImgHdr(11) = &H4S
                                        CurRdr.ReadBytes(CodLen).CopyTo(ImgHdr, 14)
                                        ' Image.FromStream needs its stream to stay open for as
                                        ' long as the image is used, so neither memory stream is
                                        ' disposed here.
                                        Dim ImgStm As New IO.MemoryStream(ImgHdr)
                                        Try
                                            RetImg = Drawing.Image.FromStream(ImgStm)
                                        Catch ex As Teigha.Runtime.Exception
                                        End Try
                                    Case 6  ' PNG thumbnail
                                        Dim ImgBuf As Byte() = CurRdr.ReadBytes(CodLen)
                                        Dim ImgStm As New IO.MemoryStream(ImgBuf)
                                        RetImg = Drawing.Image.FromStream(ImgStm)
                                    Case 1
                                End Select

                                ' Returns to the position saved in ImgPos, so the next 9-byte
                                ' entry is read from the table and not from inside image data.
                                CurRdr.BaseStream.Seek(ImgPos, SeekOrigin.Begin)  ' return to current file position

                            End If
                        Next

                    End If

                End If
                CurStm.Close()
            End Using
        End Using

        Return RetImg

    End Function

#End Region

#Region "Display and Interaction"

    ''' <summary> Manages the output of strings to the screen based on a call
    ''' with the users function</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="Prompt">The string to be sent to the screen </param>
    ''' <param name="EndRet">Boolean assigned if a Return [Enter] should be sent at the end of the string </param>
    <Extension()>
    Public Sub EchoString(ByVal CurEdt As Editor, ByVal Prompt As String, Optional ByVal EndRet As Boolean = True)

        ' WriteMessage needs an open document's editor, so with no drawing open the text is
        ' dropped.
        If Application.DocumentManager.Count > 0 Then
            ' The leading CR returns to the start of the command line. With EndRet False the text
            ' ends in CR, so the next message overwrites it on the same line.
            Dim PrmStr As String = IIf(EndRet, vbCr & Prompt & vbLf, vbCr & Prompt & vbCr)
            CurEdt.WriteMessage(PrmStr)
        End If

    End Sub

    ''' <summary> Returns the Installation Path of the Icad Application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Function EnginePath(ByVal CurEdt As Editor) As String

        'Icad 
        Return Path.GetDirectoryName(System.Diagnostics.Process.GetProcessesByName("ICAD")(0).MainModule.FileName)

    End Function

    ''' <summary> Returns an extents of the current object list </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Function Extents(ByVal CurEdt As Editor, ByVal OidLst As List(Of ObjectId)) As Extents3d

        Dim RetExt As New Extents3d

        For Each CurOid As ObjectId In OidLst
            Dim CurEnt As Entity = CurOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, False, True)
            RetExt.AddExtents(CurEnt.GeometricExtents)
        Next

        Return RetExt

    End Function

    ''' <summary> Returns the extents for the Current View Extents </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    <Extension()>
    Public Function Extents(ByVal CurEdt As Editor) As Extents3d

        Return SupExtPoint3d.Extents(CurrWindow(ActEdt))

    End Function

    ''' <summary> Returns a Dictionary of ObjectIds by distant point along the fence based on envelope distance from the fence point </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="BegPnt">The begin point of the fence line</param>
    ''' <param name="EndPnt">The end point of the fence line</param>
    ''' <param name="FltStr">String that provides filter capability</param>
    ''' <returns>Dictionary of Objects List Along Fence</returns>
    ''' <remarks>Filter expression is upper case with wildcard capability provided by Icad SDK</remarks>
    <Extension()>
    Public Function FencePoints(ByVal CurEdt As Editor, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, Optional ByVal FltStr As String = "*") As Dictionary(Of Point3d, ObjectId)

        Dim FndDic As New Dictionary(Of Point3d, ObjectId)

        Dim FilLst As New List(Of TypedValue)
        ' Group code 0 filters by entity type name; the default "*" admits every type.
        FilLst.Add(New TypedValue(0, FltStr)) 'DXF=0 is the group code for entity type.

        Dim FilCrh As New SelectionFilter(FilLst.ToArray) 'Initialize the filter: it accepts an array of TypeValue objects.

        Dim FnPnts As New List(Of Point3d)

        FnPnts.Add(BegPnt)
        FnPnts.Add(EndPnt)

        Dim PrcRes = ActEdt.SelectFence(SupExtPntCollection.ToCollection(FnPnts), FilCrh) 'Filter objects on the screen

        If PrcRes.Status = PromptStatus.OK Then
            For Each PrcObj As SelectedObject In PrcRes.Value
                Dim CurOid As ObjectId = PrcObj.ObjectId
                Dim CurEnt As Entity = CurOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                Dim BakEle As Double = SupExtEntity.GetElevation(CurEnt)
                ' The elevation is changed on a clone, so the drawing's entity is never modified.
                ' The clone and the fence line are disposed after use.
                Dim ClnEnt As Entity = CurEnt.Clone
                ' The entity and the fence both go to elevation 0, so crossings are found in plan
                ' even when objects sit at different heights.
                SupExtEntity.SetElevation(ClnEnt, 0.0)
                Dim Results As Point3dCollection = New Point3dCollection
                SupExtPoint3d.SetElevAbsolute(BegPnt, 0.0)
                SupExtPoint3d.SetElevAbsolute(EndPnt, 0.0)
                Dim FnlLin As New Line(BegPnt, EndPnt)
                ' ExtendNone finds crossings only within the fence segment and the entity as
                ' drawn.
                FnlLin.IntersectWith(ClnEnt, Intersect.ExtendNone, Results, IntPtr.Zero, IntPtr.Zero)
                If Results.Count > 0 Then
                    For Each VarObj In Results
                        Dim CurPnt As Point3d = CType(VarObj, Point3d)
                        ' Each crossing is moved to the nearest snap point. When two entities give
                        ' the same snapped point, only the first entity is kept.
                        Dim NewPnt As Point3d = ActEdt.Snap("_NEA", CurPnt)
                        If Not FndDic.ContainsKey(NewPnt) Then
                            FndDic.Add(NewPnt, PrcObj.ObjectId)
                        End If
                    Next
                End If
                ClnEnt.Dispose()
                FnlLin.Dispose()
            Next
        End If

        ' Points are ordered by distance from BegPnt. SortedDictionary.Add throws on an equal key,
        ' so two found points at exactly the same distance end the method with an exception.
        Dim PntDic As New SortedDictionary(Of Double, Point3d) 'Distances
        For Each CurPnt As KeyValuePair(Of Point3d, ObjectId) In FndDic
            PntDic.Add(SupExtPoint3d.DistanceTo(BegPnt, CurPnt.Key, False), CurPnt.Key)
        Next

        'Rebuild Dictionary and return
        Dim RetDic As New Dictionary(Of Point3d, ObjectId)
        ' The result is filled in ascending distance, nearest to BegPnt first.
        For Each CurKvp As KeyValuePair(Of Double, Point3d) In PntDic
            RetDic.Add(CurKvp.Value, FndDic.Item(CurKvp.Value))
        Next

        Return RetDic

    End Function

    ''' <summary> Searches for a BaseName drawing in the Support Paths or Path of the Dir arguments</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="BasNam">Drawing file base name for searching</param>
    ''' <param name="BegFol">Beginning folder to start searching for the drawing base name</param>
    ''' <returns>A string of the first occurrence of the BaseName or Null if not found</returns>
    Public Function FindDrawing(ByVal CurEdt As Editor, ByVal BasNam As String, Optional ByVal BegFol As String = "") As String

        Dim RetDwg As String = ""

        Dim DwgAry As String()

        ' With a start folder, the search runs through all subfolders and returns the first file
        ' GetFiles lists. Otherwise only the top level of each folder is checked.
        If GenStrings.IsValid(BegFol) Then

            If IO.Directory.Exists(BegFol) Then
                DwgAry = IO.Directory.GetFiles(BegFol, BasNam & ".dwg", IO.SearchOption.AllDirectories)
                If DwgAry.Length > 0 Then RetDwg = DwgAry(0)
            End If

        Else

            Dim SupPth As String = SupportPath(ActEdt)
            Dim DwgPth As String = Application.GetSystemVariable("DWGPREFIX")

            ' DWGPREFIX ends in a backslash; it is removed so this entry has the same form as the
            ' support folders.
            If DwgPth.EndsWith("\") Then DwgPth = DwgPth.Substring(0, DwgPth.Length - 1)
            ' Support folders are searched before the drawing's own folder, and the first folder
            ' holding the file wins. Empty entries fail Directory.Exists and are skipped. Nothing
            ' found returns an empty string.
            Dim NewAry As Array = (SupPth & ";" & DwgPth).Split(";")

            For Each CurFdr As String In NewAry
                If IO.Directory.Exists(CurFdr) Then
                    DwgAry = IO.Directory.GetFiles(CurFdr, BasNam & ".dwg", IO.SearchOption.TopDirectoryOnly)
                    If DwgAry.Length > 0 Then
                        RetDwg = DwgAry(0)
                        Exit For
                    End If
                End If
            Next

        End If

        Return RetDwg

    End Function

    ''' <summary> Searches for a File name in the Support Paths or Path of the Dir arguments</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="FndFil">File name for searching</param>
    ''' <param name="IncDwg">Include drawing path</param>
    ''' <returns>A string of the first occurrence of the FileName or Null if not found</returns>
    Public Function FindInPath(ByVal CurEdt As Editor, ByVal FndFil As String, Optional ByVal IncDwg As Boolean = True) As String

        Dim RetStr As String = ""

        'Gather the list to look through
        Dim FndLst As New List(Of String)

        'Add Dwg Working directory
        If IncDwg Then
            Dim DwgPth As String = DwgPath(ActEdt)
            ' The trailing backslash is removed because a backslash and the file name are added
            ' below; otherwise the path would get a double separator.
            If DwgPth.EndsWith("\") Then DwgPth = DwgPth.Substring(0, DwgPth.Length - 1)
            FndLst.Add(DwgPth)
        End If
        'Add Support Path
        FndLst.AddRange(SupportPaths(ActEdt).ToArray)

        ' The drawing folder, when included, is checked before the support folders. The first
        ' existing file wins, and an empty string means none was found.
        For Each SupFdr As String In FndLst
            If IO.Directory.Exists(SupFdr) Then
                Dim SrcFil As String = SupFdr & "\" & FndFil
                If IO.File.Exists(SrcFil) Then
                    RetStr = SrcFil
                    Exit For
                End If
            End If
        Next

        Return RetStr

    End Function

    ''' <summary> Searches for a File name in the Support Paths or Path of the Dir arguments</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="FilExt">File name extension for searching</param>
    ''' <param name="IncDwg">Include drawing path</param>
    ''' <returns>A string of the first occurrence of the FileName or Null if not found</returns>
    Public Function FindFilesInPath(ByVal CurEdt As Editor, ByVal FilExt As String, Optional ByVal IncDwg As Boolean = True) As List(Of String)

        Dim RetAry As New List(Of String)

        'Gather the list to look through
        Dim FndLst As New List(Of String)

        'Add Dwg Working directory
        If IncDwg Then
            Dim DwgPth As String = DwgPath(ActEdt)
            If DwgPth.EndsWith("\") Then DwgPth = DwgPth.Substring(0, DwgPth.Length - 1)
            FndLst.Add(DwgPth)
        End If
        'Add Support Path
        FndLst.AddRange(SupportPaths(ActEdt).ToArray)

        For Each SupFdr As String In FndLst
            If IO.Directory.Exists(SupFdr) Then
                Dim SrcFls() As String = IO.Directory.GetFiles(SupFdr, "*." & FilExt, System.IO.SearchOption.TopDirectoryOnly)
                For Each SrcFil As String In SrcFls
                    ' GetFiles with a three-letter extension also matches longer extensions that
                    ' begin with it, so "*.lsp" also finds "a.lspx"; the EndsWith test drops
                    ' those. A folder listed twice gives its files twice.
                    If SrcFil.ToUpper.EndsWith(FilExt.ToUpper) Then
                        RetAry.Add(SrcFil)
                    End If
                Next
            End If
        Next

        Return RetAry

    End Function

    ''' <summary> Hides the form so it can be sent to the background or just not visible</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="FrmObj">The form to be hidden</param>
    ''' <param name="UseInt">Boolean value to use user interaction object</param>
    <Extension()>
    Public Sub FormHide(ByVal CurEdt As Editor, ByVal FrmObj As Windows.Forms.Form, Optional ByVal UseInt As Boolean = False)

        FrmObj.Visible = False
        ' Disabling as well as hiding keeps the form from taking input while out of sight.
        ' DoEvents processes pending window messages so the change shows at once.
        FrmObj.Enabled = False
        FrmObj.Hide()
        Call GenSystem.DoEvents()

    End Sub

    ''' <summary> Unhides the form so it can be sent to the foreground or just set visible</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="FrmObj">The form to be shown</param>
    ''' <param name="UseInt">Boolean value to use user interaction object</param>
    <Extension()>
    Public Sub FormShow(ByVal CurEdt As Editor, ByVal FrmObj As Windows.Forms.Form, Optional ByVal UseInt As Boolean = False)

        FrmObj.Visible = True
        FrmObj.Enabled = True
        FrmObj.Show()
        Call GenSystem.DoEvents()

    End Sub

    ''' <summary> Returns a string that represents the Dwg path variable and the Dwg name
    ''' That is an excellent way to get the full path all in one string</summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the path and name</returns>
    ''' <remarks>Returns between Quotes</remarks>
    <Extension()>
    Public Function FullName(ByVal CurEdt As Editor) As String

        Return Application.GetSystemVariable("DWGPREFIX") & Application.GetSystemVariable("DWGNAME")

    End Function

#Region " Layout Class "

    ''' <summary> Deletes a layout and its objects from the current drawing </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="LyoNam">The layout name to be deleted</param>
    ''' <remarks>Must be at Model Space</remarks>
    Public Function LayoutDelete(ByVal CurEdt As Editor, ByVal LyoNam As String) As Boolean

        Dim RetStat As Boolean = False

        ' List.Contains is case-sensitive, so the name must match the stored spelling exactly.
        If LayoutList(ActEdt).Contains(LyoNam) Then
            LayoutManager.Current.DeleteLayout(LyoNam)
            RetStat = True
        End If

        Return RetStat

    End Function

    ''' <summary> Creates a new layout in the list based on a name,
    ''' overwriting if option is set to True </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="SrcLyo">The source layout name to be copied</param>
    ''' <param name="TarLyo">The new layout name</param>
    ''' <param name="SetAct">Boolean indicates the new layout should be made active or not</param>
    ''' <returns>True if created or False if not</returns>
    ''' <remarks></remarks>
    Public Function LayoutCopy(ByVal CurEdt As Editor, ByVal SrcLyo As String, ByVal TarLyo As String, Optional SetAct As Boolean = False) As Boolean

        Dim RetStat As Boolean = False

        Dim LyoLst As List(Of String) = LayoutList(ActEdt)

        ' The source must exist and the target must not, both matched case-sensitively. Otherwise
        ' nothing changes and False is returned.
        If LyoLst.Contains(SrcLyo) AndAlso Not LyoLst.Contains(TarLyo) Then
            Dim LayMgr As LayoutManager = LayoutManager.Current
            LayMgr.CopyLayout(SrcLyo, TarLyo)
            If SetAct Then LayMgr.CurrentLayout = TarLyo
            RetStat = True
        End If

        Return RetStat

    End Function

    ''' <summary> Returns a list of layout names in the drawing
    ''' Alternate Svc.Workspace.Tabs
    ''' </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>File names List(Of String)</returns>
    ''' <remarks></remarks>
    Public Function LayoutList(ByVal CurEdt As Editor) As List(Of String)

        Dim LayNam As New List(Of String)

        ' Layouts are found through block table records flagged as layouts, so the Model layout is
        ' listed too. The lookups need an open transaction.
        Using CurBlk As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
            For Each BtrId As ObjectId In CurBlk
                Dim CurBtr As BlockTableRecord = BtrId.GetObject(OpenMode.ForRead)
                If CurBtr.IsLayout Then
                    Dim CurLay As Layout = CurBtr.LayoutId.GetObject(OpenMode.ForRead)
                    LayNam.Add(CurLay.LayoutName)
                End If
            Next
        End Using

        Return LayNam

    End Function

    ''' <summary> Renames an existing layout in the drawing based on a source and target name </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="OldNam">The layout name to be renamed</param>
    ''' <param name="NewNam">The new layout name</param>
    ''' <returns>True if renamed or False if not</returns>
    ''' <remarks></remarks>
    Public Function LayoutRename(ByVal CurEdt As Editor, ByVal OldNam As String, ByVal NewNam As String) As Boolean

        Dim RetStat As Boolean = False

        Dim LyoLst As List(Of String) = LayoutList(ActEdt)

        ' Same rule as LayoutCopy: the old name must exist and the new one must not, compared
        ' case-sensitively.
        If LyoLst.Contains(OldNam) AndAlso Not LyoLst.Contains(NewNam) Then
            Dim LayMgr As LayoutManager = LayoutManager.Current
            LayMgr.RenameLayout(OldNam, NewNam)
            RetStat = True
        End If

        Return RetStat

    End Function

#End Region

    ''' <summary> Gets a single point LocationPoint3d Structure. This version with
    ''' entities from local list OsnLst. To be used with Drawing Extensions OSnap collection </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="BegPnt">The base point for the dynamic input to work from</param>
    ''' <param name="SnpStr">The Snap Point string to be used  </param>
    ''' <param name="ShoErr">Boolean flag to show the error message text</param>
    ''' <returns>LocationPoint3d Structure with success status</returns>
    ''' <remarks>Follows Syntax of SnapMode list plus XDATA "OSNAP" followed by "END...X...MID..Y|N</remarks>
    Public Function GetOsnap(ByVal CurEdt As Editor, ByVal BegPnt As Point3d, ByVal SnpStr As String, Optional ByVal ShoErr As Boolean = True) As Point3d

        ' Returns the origin when no snap mode applies or the snap fails. A caller cannot tell
        ' that from a real snap to the origin.
        Dim RetPnt As New Point3d
        Dim HasErr As Boolean = False

        If Not GenStrings.IsValid(SnpStr) Then

            ' With no modes given, the running snaps in OSMODE become a comma-separated mode list
            ' in the fixed order below; OSMODE 3 gives "_END,_MID". Bits not listed, such as 1024,
            ' are ignored. OSMODE 0 leaves the list empty, so no snap is tried.
            Dim CurOsm As Integer = Application.GetSystemVariable("OSMODE")

            'OSMODE Settings to SNAP strings
            '1      Endpoints
            '2      Midpoint
            '4      Center
            '8      Node
            '16     Quadrant
            '32     Intersection
            '64     Insertion
            '128    Perpendicular
            '256    Tangent
            '512    Nearest
            '2048   Apparent
            '4096   Extension
            '8192   Parallel

            'OSMODE Sum Settings to Final Precedence String
            If (CurOsm And 1).Equals(1) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_END"
            If (CurOsm And 2).Equals(2) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_MID"
            If (CurOsm And 4).Equals(4) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_CEN"
            If (CurOsm And 8).Equals(8) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_NOD"
            If (CurOsm And 16).Equals(16) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_QUA"
            If (CurOsm And 32).Equals(32) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_INT"
            If (CurOsm And 64).Equals(64) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_INS"
            If (CurOsm And 128).Equals(128) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_PER"
            If (CurOsm And 256).Equals(256) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_TAN"
            If (CurOsm And 512).Equals(512) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_NEA"
            If (CurOsm And 2048).Equals(2048) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_APP"
            If (CurOsm And 4096).Equals(4096) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_EXT"
            If (CurOsm And 8192).Equals(8192) Then SnpStr &= IIf(GenStrings.IsValid(SnpStr), ",", "") & "_PAR"

        End If

        ' Snap failures arrive either as SEHException from native code or as a Teigha exception.
        ' Both are caught and only reported, never rethrown.
        If GenStrings.IsValid(SnpStr) Then
            Try
                RetPnt = CurEdt.Snap(SnpStr, BegPnt)
            Catch ex As System.Runtime.InteropServices.SEHException
                HasErr = True
            Catch ex As Teigha.Runtime.Exception
                HasErr = True
            End Try
        End If

        If HasErr Then
            If ShoErr Then
                ' ShoErr False silences the message, but the origin is still returned.
                EchoString(ActEdt, "DS> Error Snapping Point at " & SupExtPoint3d.ToStringXYZ(BegPnt, ""), True)
            End If
        End If

        Return RetPnt

    End Function

#End Region

#Region "Icad Operations"

    ''' <summary> Promts user to draw and intersection for an AcdSph Radius </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="BasPnt">The starting point to be used for screen compare test</param>
    ''' <returns>Double Radius Distance</returns>
    ''' <remarks>Uses an entity jig and a current starting point</remarks>
    Public Function GetRadius(ByVal CurEdt As Editor, ByVal BasPnt As Point3d) As Double

        Dim SnpMod As Integer = Application.GetSystemVariable("OSMODE")
        ' Running snaps are off during the drag so the radius follows the cursor; OSMODE is
        ' restored afterwards.
        Application.SetSystemVariable("OSMODE", 0)

        Dim RetVal As Double = 0
        Dim Circle As New Circle
        Circle.ColorIndex = 8
        Circle.Center = BasPnt
        ' Radius 1 is only a start value. The jig edits this same Circle, so its Radius after Drag
        ' is the result.
        Circle.Radius = 1
        Dim Jig As New CircleJig(Circle)

        Dim LocRes As PromptResult = ActEdt.Drag(Jig)

        ' A cancel or any other non-OK status returns 0.
        If LocRes.Status = PromptStatus.OK Then
            RetVal = Circle.Radius
        End If
        Circle.Dispose()

        ' Clearing MODEMACRO removes any status text shown during the drag.
        Application.SetSystemVariable("MODEMACRO", "")
        Application.SetSystemVariable("OSMODE", SnpMod)

        Return RetVal

    End Function

    ''' <summary> Returns the X and Y values for the snap unit </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Point3d of the X and Y from the Icad</returns>
    Public Function GetSnapUnit(ByVal CurEdt As Editor) As Point3d

        Dim Results As Point2d = Application.GetSystemVariable("SNAPUNIT")

        Return New Point3d(Results.X, Results.Y, 0)

    End Function

    ''' <summary> Sets the X and Y values for the snap unit </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="UsePnt">Point3d of the X and Y snap spacing</param>
    Public Sub SetSnapUnit(ByVal CurEdt As Editor, ByVal UsePnt As Point3d)

        Application.SetSystemVariable("SNAPUNIT", SupExtPoint3d.To2D(UsePnt))

    End Sub

    ''' <summary> Graphics! Draws an arrow on the screen. </summary>
    ''' <param name="MrkPnt">Start point</param>
    ''' <param name="inAzimuth">Angle of arrow shaft</param>
    ''' <param name="UseCol">Color Index of Icad</param>
    Public Sub GrArrow(ByVal MrkPnt As Point3d, ByVal inAzimuth As Double, Optional ByVal UseCol As Integer = 1)

        ' The shaft is one twentieth of the view height, so VIEWSIZE 100 gives 5 units. The barbs
        ' are half that, 20 degrees off the reversed azimuth. DrawVector graphics are temporary
        ' and vanish on the next redraw.
        Dim ArwGet As Double = Application.GetSystemVariable("VIEWSIZE") / 20
        Dim BegPnt As Point3d = MrkPnt
        Dim EndPnt As Point3d = SupExtMath.PntPolar(MrkPnt, inAzimuth, ArwGet, Double.MinValue)

        ActEdt.DrawVector(BegPnt, EndPnt, UseCol, False) 'Principle

        BegPnt = SupExtMath.PntPolar(EndPnt, inAzimuth + 180 - 20, ArwGet / 2, Double.MinValue)
        ActEdt.DrawVector(BegPnt, EndPnt, UseCol, False) 'Left Brb

        BegPnt = SupExtMath.PntPolar(EndPnt, inAzimuth + 180 + 20, ArwGet / 2, Double.MinValue)
        ActEdt.DrawVector(BegPnt, EndPnt, UseCol, False) 'Right Brb

        Application.UpdateScreen()

    End Sub

    ''' <summary> Graphics! draws a line using the editor </summary>
    ''' <param name="BegPnt">The begin point of the line</param>
    ''' <param name="EndPnt">The end point of the line</param>
    ''' <param name="UseCol">The color index to apply of 256 possible choices [Icad]</param>
    ''' <param name="HiLite">Highlighting mode, True or False</param>
    Public Sub GrDraw(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal UseCol As Short, Optional ByVal HiLite As Boolean = False)

        Dim TmpPnt As New Point3d(BegPnt.X, BegPnt.Y, BegPnt.Z)
        Dim BasPnt As New Point3d(EndPnt.X, EndPnt.Y, EndPnt.Z)

        'Use the editor DrawVector method.
        ActEdt.DrawVector(TmpPnt, BasPnt, UseCol, HiLite)
        ActEdt.UpdateScreen()

    End Sub

    ''' <summary> Graphics! Draws a Point on the screen based on a location. </summary>
    ''' <param name="MrkPnt">MrkPnt to draw the Marker</param>
    ''' <param name="UseCol">Color Index of Icad</param>
    Public Sub GrMarker(ByVal MrkPnt As Point3d, Optional ByVal UseCol As Integer = 1)

        ' The cross spans one hundredth of the view height in each direction, half on each side of
        ' MrkPnt.
        Dim ArwGet As Double = Application.GetSystemVariable("VIEWSIZE") / 100
        Dim BegPnt As Point3d = SupExtMath.PntPolar(MrkPnt, 0, ArwGet / 2, Double.MinValue)
        Dim EndPnt As Point3d = SupExtMath.PntPolar(MrkPnt, 0 + 180, ArwGet / 2, Double.MinValue)

        'Use the editor DrawVector method.
        ActEdt.DrawVector(BegPnt, EndPnt, UseCol, False)

        'Reset the parameters and draw the second vector.
        BegPnt = SupExtMath.PntPolar(MrkPnt, 90, ArwGet / 2, Double.MinValue)
        EndPnt = SupExtMath.PntPolar(MrkPnt, 90 + 180, ArwGet / 2, Double.MinValue)

        'Use the editor DrawVector method.
        ActEdt.DrawVector(BegPnt, EndPnt, UseCol, False)
        ActEdt.UpdateScreen()

    End Sub

    ''' <summary> Returns a list of supported image formats available for import through Icad </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns></returns>
    Public Function ImageFormats(ByVal CurEdt As Editor) As List(Of String)

        Dim RetAry As New List(Of String)

        RetAry.Add("Windows Bitmap (*.bmp)")
        RetAry.Add("CompuServe Gif (*.gif)")
        RetAry.Add("Joint Photographic Experts Group (*.jpg)")
        RetAry.Add("Portable Network Graphics (*.png)")
        RetAry.Add("Tagged Image File (*.tif)")

        ' ProductType always returns IntelliCAD here, so only the last branch runs and JPEG 2000
        ' and MrSID are always listed.
        If ProductType(ActEdt) = ProductEnum.AutoCAD And VersionNum(ActEdt) >= 19.0 Then
            RetAry.Add("Jpeg 2000 Format File (*.jp2)")
            RetAry.Add("LizardTech MrSID Images (*.sid)")
        ElseIf ProductType(ActEdt) = ProductEnum.BricsCAD And VersionNum(ActEdt) >= 17.0 Then
            RetAry.Add("Jpeg 2000 Format File (*.jp2)")
            RetAry.Add("LizardTech MrSID Images (*.sid)")
        ElseIf ProductType(ActEdt) = ProductEnum.IntelliCAD Then
            RetAry.Add("Jpeg 2000 Format File (*.jp2)")
            RetAry.Add("LizardTech MrSID Images (*.sid)")
        End If

        ' Sorted by display text, so the list is alphabetical.
        RetAry.Sort()

        Return RetAry

    End Function

    Public Function HasImages(ByVal CurEdt As Editor) As Boolean

        Dim imageDictId As ObjectId = _
           RasterImageDef.GetImageDictionary( _
           Application.DocumentManager.MdiActiveDocument.Database)

        ' True only means the image dictionary exists; it may hold no image definitions.
        If Not imageDictId.IsNull Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary> Sets the help [chm] fully qualified filename </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="FilNam">File name of the Help file</param>
    ''' <remarks></remarks>
    Public Sub SetHelpFile(ByVal CurEdt As Editor, ByVal FilNam As String)

        HlpFil = FilNam

    End Sub

    ''' <summary> Sets the command help system when new items are installed for each command or topic key </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    <Extension()>
    Public Sub SetCommandHelp(ByVal CurEdt As Editor, Optional ByVal TopStr As String = "")

        ' With no topic, CMDNAMES supplies the running command's name, which then serves as both
        ' command and topic key.
        If TopStr = "" Then
            TopStr = Application.GetSystemVariable("CMDNAMES")
        End If

        IntelliCAD.Internal.Enviroments.SetFunHelp(TopStr, HelpFile(), TopStr)

    End Sub

    ''' <summary> Displayes the Topic page in the Integrated Help System </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="Topic">The Html Page that should be displayed in the ActiveX control</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub ShowHelp(ByVal CurEdt As Editor, ByVal Topic As String)

        ' Page names lose ".htm" and any folder, so "intro.htm" opens topic "intro"; ".html" is
        ' not stripped.
        If Topic.ToLower.EndsWith(".htm") Then
            Topic = IO.Path.GetFileNameWithoutExtension(Topic)
        End If

        IntelliCAD.ApplicationServices.Application.InvokeHelp(HelpFile(), Topic)

    End Sub

    ''' <summary>
    ''' After SetHelpFile, the file is that base name plus ".chm" in the assembly folder. Otherwise
    ''' the default file is used: next to the assembly, or, under a ".bundle" folder, in a Help
    ''' folder with "\Windows" removed. "X.bundle\Contents\Windows" gives "X.bundle\Contents\Help",
    ''' and every "\Windows" in the path is removed.
    ''' </summary>
    Private Function HelpFile() As String
        Dim RetStr As String = ""
        If GenStrings.IsValid(HlpFil) Then
            RetStr = My.Application.Info.DirectoryPath & "\" & HlpFil & ".chm"
        Else
            If Not My.Application.Info.DirectoryPath.Contains(".bundle") Then
                RetStr = My.Application.Info.DirectoryPath & "\MapWorks.chm"
            Else
                RetStr = My.Application.Info.DirectoryPath.Replace("\Windows", "") & "\Help\MapWorks.chm"
            End If
        End If
        Return RetStr
    End Function

#End Region

#Region "Action Gadgets"

    ''' <summary> Flags the next item in the display list to be manipulated </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="PrcLst">List of ObjectIds to be highlighted on the screen </param>
    Public Sub Highlight(ByVal CurEdt As Editor, ByVal PrcLst As List(Of ObjectId))

        ' Ids are opened through the top transaction, which must be open. The highlight stays
        ' until Unhighlight.
        For Each CurReg As Object In PrcLst
            CType(CurReg.GetObject(OpenMode.ForRead), Entity).Highlight()
        Next

    End Sub

    ''' <summary> Flags the next item in the display list to be manipulated </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="PrcLst">List of ObjectIds to be un-highlighted on the screen </param>
    Public Sub Unhighlight(ByVal CurEdt As Editor, ByVal PrcLst As List(Of ObjectId))

        For Each CurReg As Object In PrcLst
            CType(CurReg.GetObject(OpenMode.ForRead), Entity).Unhighlight()
        Next

    End Sub

    ''' <summary> Manages the Join Edit Commands for quick access through the VBA API </summary>
    ''' <param name="PriEnt">The primary entity to be joined to</param>
    ''' <param name="SecEnt">An array of entities to be joined to the primary</param>
    ''' <returns>Collection of new ObjectIds [Entities]</returns>
    ''' <remarks>The SecEnt array have to have the same type of entity procided in the primary logic</remarks>
    Public Function JoinEntities(ByVal PriEnt As Entity, ByVal SecEnt As Entity()) As IntegerCollection
        ' The joined result is not returned; the IntegerCollection given back is always new and
        ' empty.
        JoinCommand(PriEnt, SecEnt)

        'Return Results
        Return New IntegerCollection
    End Function

    ''' <summary> Manages the Join and assumes a Polyline, compares and adds to it
    ''' passing an original point and a incoming point. When coincident, returns distance </summary>
    ''' <param name="PriEnt">The primary entity to be joined to</param>
    ''' <param name="SecEnt">An array of entities to be joined to the primary</param>
    ''' <remarks></remarks>
    Private Sub JoinCommand(ByVal PriEnt As Entity, ByVal SecEnt As Entity())

        ' DRAWORDERCTL is saved and set to 0 for the join, then put back afterwards.
        Dim OrgOrd As Short = Application.GetSystemVariable("DRAWORDERCTL")
        Application.SetSystemVariable("CMDECHO", 0)
        Application.SetSystemVariable("DRAWORDERCTL", 0)

        Using ResBuf As New ResultBuffer
            ' TypedValue 5005 carries text and 5006 an entity. RunCommand turns the first value
            ' into the command name and each later one into an argument string, with entities
            ' given as hexadecimal handles.
            ResBuf.Add(New TypedValue(5005, "_PEDIT"))
            ResBuf.Add(New TypedValue(5005, "_M"))
            ResBuf.Add(New TypedValue(5006, PriEnt.ObjectId))
            For Each PltVer In SecEnt
                ResBuf.Add(New TypedValue(5006, PltVer.ObjectId))
            Next
            ' Each empty string is sent as an Enter press; this first one closes the object
            ' selection before _J is given.
            ResBuf.Add(New TypedValue(5005, ""))
            ResBuf.Add(New TypedValue(5005, "_J"))
            ResBuf.Add(New TypedValue(5005, ""))
            ResBuf.Add(New TypedValue(5005, ""))

            RunCommand(ResBuf)

        End Using

        Application.SetSystemVariable("DRAWORDERCTL", OrgOrd)
        Application.SetSystemVariable("CMDECHO", 1)

    End Sub

    ''' <summary>
    ''' One label found by VisibleLabels: its text, the object holding it, and a reference point
    ''' whose meaning depends on the source type.
    ''' </summary>
    Public Structure PntLabType

        Dim PntLoc As Point3d 'Actual location not label location
        Dim LabStr As String 'Label String
        Dim LabOid As ObjectId 'The Label Objectid

    End Structure

    ''' <summary> Manages Text Visibility and returns a dictionary of the base point and the content </summary>
    ''' <param name="ChkLst">List of ObjectIds to be checked for visibility</param>
    ''' <returns>Location the and the Label [Ignores Visibility]</returns>
    Public Function VisibleLabels(ByVal ChkLst As List(Of ObjectId)) As List(Of PntLabType)

        ' Collects text from the given entities with a location for each. Attributes use Position,
        ' leaders their start point, and MText and DBText the center of their extents. Only
        ' entities on frozen layers are skipped; layers that are merely off are still read.
        Dim CurLst As New List(Of PntLabType)

        'Get the layer list
        Dim LyrOid As ObjectId = ActDbs.LayerTableId
        Dim BasLyr As LayerTable = LyrOid.GetObject(OpenMode.ForRead)

        ' The meter limit is the full id count and every id is bumped, including skipped ones, so
        ' the meter reaches its limit.
        ProgressInit(ActEdt, "Scanning Annotations: ", ChkLst.Count)

        For Each CurOid As ObjectId In ChkLst

            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead, False)

            'Check for layer freeze condition
            LyrOid = CurEnt.LayerId
            Dim LayRec As LayerTableRecord = CType(LyrOid.GetObject(OpenMode.ForRead), LayerTableRecord)
            ' The empty Then branch is the skip for frozen layers.
            If LayRec.IsFrozen Then
            Else

                Select Case True

                    Case TypeOf CurEnt Is BlockReference

                        'Read Attributes
                        Dim CurBlk As BlockReference = CurEnt
                        If CurBlk.AttributeCollection.Count > 0 Then

                            'Add the attributes first
                            For Each CurAid As ObjectId In CurBlk.AttributeCollection
                                Dim CurAtt As AttributeReference = CurAid.GetObject(OpenMode.ForRead)
                                If GenStrings.IsValid(CurAtt.TextString) Then
                                    Dim PrcPnt As New SupExtEditor.PntLabType With {
                                        .LabOid = CurAtt.ObjectId,
                                        .PntLoc = CurAtt.Position,
                                        .LabStr = CurAtt.TextString
                                    }
                                    CurLst.Add(PrcPnt)
                                End If
                            Next

                        End If

                    Case TypeOf CurEnt Is Leader

                        'Leader Annotation
                        Dim CurLed As Leader = CurEnt
                        Dim CurOid2 As ObjectId = CurLed.Annotation

                        'Never seems to return a TextString type object
                        If CurOid2.IsValid Then
                            Dim CurTxt As MText = CurOid2.GetObject(OpenMode.ForRead)
                            If GenStrings.IsValid(CurTxt.Text) Then
                                Dim PrcPnt As New SupExtEditor.PntLabType With {
                                    .LabOid = CurTxt.ObjectId,
                                    .PntLoc = CurLed.StartPoint,
                                    .LabStr = CurTxt.Text
                                }
                                CurLst.Add(PrcPnt)
                            End If
                        End If

                    Case TypeOf CurEnt Is MLeader 'Multileader

                        Dim CurMld As MLeader = CurEnt
                        If CurMld.GetLeaderIndexes().Count > 0 AndAlso
                            CurMld.ContentType = ContentType.MTextContent Then
                            Using NewMtx As MText = CurMld.MText
                                If GenStrings.IsValid(NewMtx.Text) Then
                                    ' Multi-line MLeader text is joined with spaces. LabOid is the
                                    ' MLeader itself, not a text object.
                                    Dim PrcPnt As New PntLabType With {
                                            .LabOid = CurOid,
                                            .LabStr = NewMtx.Text.Replace(vbCrLf, " ")
                                        }
                                    Try
                                        PrcPnt.PntLoc = CurMld.GetFirstVertex(0)
                                    Catch ex As Teigha.Runtime.Exception
                                        PrcPnt.PntLoc = CurMld.GetFirstVertex(1)
                                    Finally
                                        CurLst.Add(PrcPnt)
                                    End Try
                                End If
                            End Using
                        End If

                    Case TypeOf CurEnt Is MText 'NewMtx.TextStyleId

                        Dim CurTxt As MText = CurEnt
                        If GenStrings.IsValid(CurTxt.Text) Then
                            Dim PrcPnt As New PntLabType With {
                                    .LabOid = CurTxt.ObjectId,
                                    .PntLoc = SupExtExtents3d.Center(CurTxt.GeometricExtents),
                                    .LabStr = CurTxt.Text
                                }
                            CurLst.Add(PrcPnt)
                        End If

                    Case TypeOf CurEnt Is DBText 'Single line text

                        Dim CurDbt As DBText = CurEnt
                        ' DBText is trimmed before the check and when stored, so text made only of
                        ' spaces is dropped.
                        If GenStrings.IsValid(CurDbt.TextString.Trim) Then
                            Dim PrcPnt As New PntLabType With {
                            .LabOid = CurDbt.ObjectId,
                            .PntLoc = SupExtExtents3d.Center(CurDbt.GeometricExtents),
                            .LabStr = CurDbt.TextString.Trim
                            }
                            CurLst.Add(PrcPnt)
                        End If

                End Select

            End If

            ProgressBump(ActEdt)

        Next

        ProgressStop(ActEdt)

        Return CurLst

    End Function

#End Region

#Region "OverKill [Unsupported or Redundant] "

    ''' <summary> Loads a LISP file into Icad </summary>
    ''' <param name="FilNam">A Pathed file name to be loaded</param>
    Public Sub LoadLisp(ByVal FilNam As String)

        ' A missing file is ignored without notice.
        If IO.File.Exists(FilNam) Then
            Dim ComTxt As String = "(load ""{0}"")" & vbCr
            ' LISP strings treat backslash as an escape, so separators become forward slashes:
            ' "dir\file.lsp" loads as "dir/file.lsp".
            Dim ComStr As String = String.Format(ComTxt, FilNam.Replace("\", "/"))
            ' SendStringToExecute queues the text, so the load runs after control returns to the
            ' command line, not before this method ends.
            ActDoc.SendStringToExecute(ComStr, False, True, False)
        End If

    End Sub

    ''' <summary> Manages a dynamic list of strings into a memory lisp file and reads it in</summary>
    ''' <param name="LspLst">The list of commands as strings that can be loaded into the LISP</param>
    Public Sub LoadLisp(ByVal LspLst As List(Of String), Optional ByVal IncWrp As Boolean = True)

        ' The file name is fixed, so each call overwrites the same file. Since the load is queued,
        ' a second call before the first load runs replaces the content the first call meant to
        ' load.
        Dim TmpFil As String = IO.Path.GetTempPath & "tempfile.lsp"
        ' Written with the system ANSI code page.
        Using NewWrt As New System.IO.StreamWriter(TmpFil, False, System.Text.Encoding.Default)

            If IncWrp Then
                NewWrt.WriteLine(";")
                NewWrt.WriteLine("; --- You may delete this temporary file !!!")
                NewWrt.WriteLine(";")
                ' The wrapper saves CMDECHO, turns echo off and opens an undo group. The closing
                ' lines end the group and restore echo, so one UNDO reverts all given lines, and
                ' (princ) keeps the load from printing a return value.
                NewWrt.WriteLine("(setq cmdecho (getvar ""CMDECHO""))")
                NewWrt.WriteLine("(setvar ""CMDECHO"" 0)")
                NewWrt.WriteLine("(command ""_.UNDO"" ""_G"")")
            End If

            For Each CurRow As String In LspLst
                NewWrt.WriteLine(CurRow)
            Next

            If IncWrp Then
                NewWrt.WriteLine("(command ""_.UNDO"" ""_E"")")
                NewWrt.WriteLine("(setvar ""CMDECHO"" cmdecho)")
                NewWrt.WriteLine("(princ)")
            End If
            NewWrt.Close()

        End Using

        Dim ComTxt As String = "(load ""{0}"")" & vbCr
        Dim ComStr As String = String.Format(ComTxt, TmpFil.Replace("\", "/"))
        ActDoc.SendStringToExecute(ComStr, False, True, False)

    End Sub

    ''' <summary> Manages a dynamic list of strings and returns a list of index array by string entries </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="ShoLst">The list of values to show the selection options to the user</param>
    ''' <param name="ShoPmt">Prompt line for the dynamic input to be displayed</param>
    ''' <returns>Prompt Integer Result Object </returns>
    ''' <remarks></remarks>
    Public Function ListSelect(ByVal CurEdt As Editor, ByVal ShoLst As List(Of String), Optional ByVal ShoPmt As String = "Enter Choice") As PromptIntegerResult

        'Get Chart Selection Style Choice
        EchoString(ActEdt, vbLf, True)
        Dim NumCtr As Integer = 0
        For Each OptStr In ShoLst
            ' Choices are numbered from 1 with two digits, "01. ", "02. " and so on. Entry n
            ' corresponds to ShoLst index n - 1.
            EchoString(ActEdt, Format(NumCtr + 1, "00") & ". " & OptStr, True)
            NumCtr += 1
        Next
        Dim IntOpt As New PromptIntegerOptions("DS> " & ShoPmt & ":")
        ' Zero and negatives are refused at the prompt, but no upper limit is set, so a number
        ' above ShoLst.Count comes back as entered. Enter alone gives the default 1.
        IntOpt.AllowZero = False
        IntOpt.AllowNegative = False
        IntOpt.DefaultValue = 1
        IntOpt.UseDefaultValue = True
        ListSelect = ActEdt.GetInteger(IntOpt)

    End Function

    ''' <summary> Returns the quantity of entities that exist in the Icad database or drawing </summary>
    ''' <remarks>Translates to database tableid.GetEnumerator looping</remarks>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Count of records</returns>
    ''' <remarks></remarks>
    Public Function ModelCount(ByVal CurEdt As Editor) As UInteger

        'Enumerating entities 
        '   For Each OID In BLK only if one type of object is used because of casting error
        '   For Each ENT in BLK should workd if going with the base entity class
        '   For Each ObjId in BLK is good toogle with OID.GetObject(Transaction.GetObject) or LoadTransaction
        '   Note that the For Each BTR In BTR.GetEnumerator() is transaction based and will load in the model appropriately

        Dim TotRec As UInteger = 0

        ' TransPush lets the ObjectId lookups below work with or without an outer transaction.
        ' Nothing is committed, so opening model space for write changes nothing.
        TransPush(ActEdt)

        Dim CurBtr As BlockTableRecord = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)

        ' Every object in model space counts, whatever its type, since only the ids are
        ' enumerated.
        For Each CurOid As ObjectId In CurBtr
            TotRec += 1
        Next

        TransPop(ActEdt)

        Return TotRec

    End Function


    ''' <summary> Returns the end of the string PathNoQuotes\\ 
    ''' Note: Documents path if drawing has been modified or saved </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String based on the current Dwg location and name or the default document working folder</returns>
    ''' <remarks></remarks>
    Public Function Prefix(ByVal CurEdt As Editor) As String

        Dim RetStr As String = ""

        ' An untitled drawing has no folder of its own, so the Documents folder with a trailing
        ' backslash stands in, matching the form of DWGPREFIX.
        If Application.GetSystemVariable("DWGTITLED") = 1 Then
            RetStr = Application.GetSystemVariable("DWGPREFIX")
        Else
            RetStr = Application.GetSystemVariable("MYDOCUMENTSPREFIX") & "\"
        End If

        Return RetStr

    End Function

    ''' <summary> Returns the full version key of the application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the application version number like "6.30"</returns>
    Public Function ProductKeyFull(ByVal CurEdt As Editor) As String

        Return IntelliCAD.Internal.Enviroments.UserRegistryProductRootKey

    End Function

    ''' <summary> Returns the name of the application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the product name</returns>
    Public Function ProductName(ByVal CurEdt As Editor) As String

        Return "IntelliCAD"

    End Function

    ''' <summary> Returns the product family code of the application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Integer of the product family</returns>
    Public Function ProductCode(ByVal CurEdt As Editor) As Integer

        Return 0

    End Function

    ''' <summary> Returns the product type of the application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>ProductEnum of the running application</returns>
    Public Function ProductType(ByVal CurEdt As Editor) As ProductEnum

        Return ProductEnum.IntelliCAD

    End Function

    ''' <summary> Get current frame pixel </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Double of the pick point pixel world distance</returns>
    Public Function PickSize(ByVal CurEdt As Editor) As Double

        ' APERTURE is in pixels, so this is the pick box size in drawing units at the current
        ' zoom.
        Return PixelUnits(Application.GetSystemVariable("APERTURE"))

    End Function

    <Extension()>
    Public Sub ProgressInit(ByVal CurEdt As Editor, ByVal Prompt As String, ByVal CtrQty As Long)

        ' One meter is shared module-wide. ProgressInit replaces any earlier meter without
        ' stopping it, and ProgressBump or ProgressStop without a prior ProgressInit fails on
        ' Nothing.
        AcdPrg = New ProgressMeter

        AcdPrg.Start(Prompt)
        AcdPrg.SetLimit(CtrQty) 'Number of objects to process

    End Sub

    <Extension()>
    Public Sub ProgressBump(ByVal CurEdt As Editor)

        AcdPrg.MeterProgress()

    End Sub

    <Extension()>
    Public Sub ProgressStop(ByVal CurEdt As Editor)

        AcdPrg.Stop()
        AcdPrg.Dispose()

        AcdPrg = Nothing

    End Sub

    ''' <summary> Sends a command string into the command pump for processing
    ''' based on the command being run into the drawing session already </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="PrcPnt">The point to be processed based on the running environment</param>
    ''' <returns>Boolean True if processing point string, False otherwise</returns>
    Public Function PumpPntString(ByVal CurEdt As Editor, ByVal PrcPnt As Point3d) As Boolean

        Dim RetStat As Boolean = False
        ' CMDNAMES is upper-cased so the StartsWith checks match whatever the case.
        Dim CmdStr As String = Application.GetSystemVariable("CMDNAMES").ToString.ToUpper

        ' A point rejected by SupExtPoint3d.IsValid sends nothing and returns False.
        If SupExtPoint3d.IsValid(PrcPnt) Then

            Dim ComTxt As String = ""

            ' Each command gets the point in the form it asks for. 3DPOLY takes X,Y,Z in one
            ' answer; AECCDRAWFEATURELINE takes X,Y and then Z as a second answer. MLINE and PLINE
            ' get X,Y only, so Z is dropped. Any other command sends nothing.
            If CmdStr.StartsWith("3DPOLY") Then
                ComTxt = SupExtPoint3d.ToStringXYZ(PrcPnt, "") & vbCr
            ElseIf CmdStr.StartsWith("AECCDRAWFEATURELINE") Then
                ComTxt = SupExtPoint3d.ToStringXY(PrcPnt, "") & vbCr & PrcPnt.Z.ToString & vbCr
            ElseIf CmdStr.StartsWith("MLINE") Then
                ComTxt = SupExtPoint3d.ToStringXY(PrcPnt, "") & vbCr
            ElseIf CmdStr.StartsWith("PLINE") Then
                ComTxt = SupExtPoint3d.ToStringXY(PrcPnt, "") & vbCr
            End If

            If GenStrings.IsValid(ComTxt) Then
                SendCommand(ActEdt, ComTxt, False, True, True)
                RetStat = True
            End If

        End If

        Return RetStat

    End Function

    ''' <summary> Purges all the objects with zero reference counts from the Database </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Sub PurgeAll(ByVal CurEdt As Editor)

    End Sub

    ''' <summary> Initiates a command in the Icad drawing surface regeneration </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub Redraw(ByVal CurEdt As Editor, Optional ByVal Name() As Long = Nothing, Optional ByVal Mode As Integer = 1)

        IntelliCAD.Internal.Enviroments.ExecuteLISPExpression("(redraw)")

    End Sub

    ''' <summary> Initiates a command in the Icad drawing surface refresh </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <remarks></remarks>
    Public Sub Refresh(ByVal CurEdt As Editor)

        ActEdt.UpdateScreen()

    End Sub

    ''' <summary> Runs a SendCommand based on a ResultBuffer array of TypedValues </summary>
    ''' <param name="ResBuf">Command and parameter list</param>
    ''' <returns>Integer value that represents an Icad SendCommand true value for success</returns>
    ''' <remarks></remarks>
    Public Function RunCommand(ByVal ResBuf As ResultBuffer) As Integer

        ' The function returns the prompt status: OK on success, Error when a Teigha exception is
        ' caught.
        Dim RetVal As Integer

        Dim ComStr As String = "" 'Command String
        Dim ParLst As New List(Of String)

        'Enumerates each item in the current Buffer
        Dim BufEnm As ResultBufferEnumerator = ResBuf.GetEnumerator()
        Do While BufEnm.MoveNext

            'Changes each Item on the Buffer to Current TypedValue
            Dim CurVal As TypedValue = BufEnm.Current

            ' While IsInvalid holds for ComStr, the current value becomes the command name. After
            ' that, every value is an argument.
            If IsInvalid(ComStr) Then
                ComStr = CurVal.Value.ToString
            ElseIf CurVal.TypeCode = 5002 Then 'Point2d
                Dim CurPnt As Point2d = CType(CurVal.Value, Point2d)
                ParLst.Add(CurPnt.X.ToString & "," & CurPnt.Y.ToString)
            ElseIf CurVal.TypeCode = 5006 Then 'ObjectId
                Dim CurOid As ObjectId = CType(CurVal.Value, ObjectId)
                ' Entities are passed by handle in hexadecimal; handle 255 is sent as "FF".
                ParLst.Add(CurOid.Handle.Value.ToString("X"))
            ElseIf CurVal.TypeCode = 5009 Then 'Point3d
                Dim CurPnt As Point3d = CType(CurVal.Value, Point3d)
                ParLst.Add(CurPnt.X.ToString & "," & CurPnt.Y.ToString & "," & CurPnt.Z.ToString)
            Else 'Any other value as text
                ParLst.Add(CurVal.Value.ToString)
            End If
        Loop

        Try
            'Set No Mutter Mode; Execute the command; Reset Flags
            Application.SetSystemVariable("NOMUTT", 1) '7C
            IntelliCAD.Internal.Utils.ExecuteCommand(ComStr, ParLst.ToArray)  '7C
            Application.SetSystemVariable("NOMUTT", 0) '7C
            RetVal = PromptStatus.OK

        Catch ICadExc As Teigha.Runtime.Exception
            RetVal = PromptStatus.Error
        End Try

        Return RetVal

    End Function

    ''' <summary> Saves the drawing with the current file name given in the active application 
    ''' using the active editor SendCommand action without dialogs </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Boolean True indicates save was executed</returns>
    ''' <remarks>Based on the current save version of the file</remarks>
    Public Function Save(ByVal CurEdt As Editor, ByVal DwgNam As String) As Boolean

        Dim RetStat As Boolean = False

        Try
            'Save the File Name Avoid Temp Drawing Save path in Prompt
            System.Runtime.InteropServices.Marshal.GetActiveObject(ComAppString(ActEdt)).Documents(Path.GetFileName(DwgNam)).Save()
            RetStat = True
        Catch ex As Teigha.Runtime.Exception
            RetStat = False
        End Try

        Return RetStat

    End Function

    ''' <summary> Cycles through the open documents and saves the vanilla files that need saved </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Integer address number of the drawings saved</returns>
    Public Function SaveAll(ByVal CurEdt As Editor) As Integer

        Dim AvlNum As Integer = 0

        ' Late-bound COM: the running application object is found through the ProgID from
        ' ComAppString.
        Dim IcadApp As Object = System.Runtime.InteropServices.Marshal.GetActiveObject(ComAppString(ActEdt))
        Dim IcadDoc As Object
        For Each IcadDoc In IcadApp.Documents
            ' Only drawings with a file name (DWGTITLED 1) and unsaved changes (DBMOD above 0) are
            ' saved, so Save never needs a name for an untitled drawing. The count of saved
            ' drawings is returned.
            If IcadDoc.GetVariable("DwgTitled") = 1 AndAlso IcadDoc.GetVariable("DBMOD") > 0 Then
                IcadDoc.Save()
                AvlNum += 1
            End If
        Next
        IcadApp = Nothing

        Return AvlNum

    End Function

    ''' <summary> Returns the save format of the provided drawing </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of the format version number</returns>
    Public Function SaveFormat(ByVal CurEdt As Editor) As String

        Return "????"

    End Function

    ''' <summary> Returns a list of possible drawing save formats for the application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Returns the list in string format for use</returns>
    ''' <remarks>Years for names only least complicated</remarks>
    Public Function SaveFormats(ByVal CurEdt As Editor) As List(Of String)

        Dim FmtLst As New List(Of String)
        FmtLst.AddRange(New String() {"2000", "2004", "2007", "2010", "2013"})

        Return FmtLst

    End Function

    ''' <summary> Performs a SendCommand [used to be command process] </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="ComStr">A string to be processed in the active application environment</param>
    ''' <param name="ActApp">Flag to Set Active Application Focus</param>
    ''' <param name="WrpDoc">Flag to wrap with undo begin and end marks</param>
    ''' <param name="CmdEch">Flag to Set Command Echo On or Off</param>
    ''' <remarks>Keeps old 5X method for processing commands</remarks>
    Public Sub SendCommand(ByVal CurEdt As Editor, ByVal ComStr As String,
                               ByVal ActApp As Boolean, ByVal WrpDoc As Boolean, ByVal CmdEch As Boolean)

        CurEdt.Document.SendStringToExecute(ComStr, ActApp, WrpDoc, CmdEch)

    End Sub

    ''' <summary> Displays the prompting screen of the application if hidden </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Sub ShowPrompt(ByVal CurEdt As Editor)

        ' ChrW(27) is the Escape character.
        SendCommand(ActEdt, ChrW(27), False, True, False)

    End Sub

    ''' <summary> Displays the Text screen of the application if hidden </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Sub ShowTextScreen(ByVal CurEdt As Editor)

    End Sub

    ''' <summary> This class is used to manage the dynamic selection of the 
    ''' Dragging of entities based on a mouse down on a selected entity </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="OidLst">The Entity Selection Set to be made active on the drawing surface</param>
    Public Sub SetSelection(ByVal CurEdt As Editor, ByVal OidLst As List(Of ObjectId))

        Dim SltSet As SelectionSet = SelectionSet.FromObjectIds(OidLst.ToArray)
        ' Setting the implied selection and then calling SelectImplied shows the entities as
        ' picked, so the next command starts with them selected. DoEvents lets the screen repaint
        ' before returning.
        ActEdt.SetImpliedSelection(SltSet)          'Preselect entities to move
        ActEdt.SelectImplied()                      'Highlight entities selected
        ActEdt.UpdateScreen()
        Call GenSystem.DoEvents

    End Sub

    ''' <summary> Used to set a a status bar based on any string value that is provided in this method </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="StrVal">The string value to be sent</param>
    <Extension()>
    Public Sub SetStatus(ByVal CurEdt As Editor, Optional ByVal StrVal As String = "")

        ' The MODEMACRO text shows in the status bar, and an empty string clears it.
        Application.SetSystemVariable("MODEMACRO", StrVal)

    End Sub

    ''' <summary> Adds an additional support path to the environment of the application in the 
    ''' first INI Section that is saved pending the .UserDir is not overwritten </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="PthStr">The path to be added</param>
    ''' <returns>Boolean True if exists or added, False otherwise</returns>
    Public Function SupportPathAdd(ByVal CurEdt As Editor, ByVal PthStr As String) As Boolean

        Dim RetStat As Boolean = False

        Dim SupPth As String = SupportPath(ActEdt)

        'The new string
        If Not SupPth.ToUpper.Contains(PthStr.ToUpper) Then
            ' A semicolon is added only when the list does not already end in one: "a;b" plus "c"
            ' becomes "a;b;c".
            SupPth &= IIf(Not (SupPth.EndsWith(";")), ";", "")
            SupPth &= PthStr
            Application.SetSystemVariable("SRCHPATH", SupPth)
            RetStat = True
        Else
            ' Already present counts as success, so the function returns True either way.
            RetStat = True
        End If

        Return RetStat

    End Function

    ''' <summary> Returns the full path, excluding filename using the Icad Command Process </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String of path without double quotes</returns>
    ''' <remarks></remarks>
    Public Function SupportPath(ByVal CurEdt As Editor) As String

        Dim RetStr As String = Application.GetSystemVariable("ACADPREFIX")

        ' Every trailing semicolon is removed, so "a;b;;" becomes "a;b" and a later split gives no
        ' empty last entry.
        While RetStr.EndsWith(";")
            RetStr = RetStr.Substring(0, RetStr.Length - 1)
        End While

        Return RetStr

    End Function

    ''' <summary> Returns a list of splited support paths from the Icad Editor </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>List of support paths for the Icad application</returns>
    Public Function SupportPaths(ByVal CurEdt As Editor) As List(Of String)

        ' An empty path list still gives one entry, an empty string, which Directory.Exists
        ' rejects in the search methods.
        Return New List(Of String)(SupportPath(CurEdt).Split(";"))

    End Function

    ''' <summary> Returns the current dimensioning size to be used based on units </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Decimal number of the text size </returns>
    ''' <remarks></remarks>
    Public Function TextSize(ByVal CurEdt As Editor) As Double

        Return Application.GetSystemVariable("TEXTSIZE")

    End Function

    ''' <summary> Returns the proper state used to identify if prefix would not be appropriate </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Boolean True if dated, False if not</returns>
    Public Function Titled(ByVal CurEdt As Editor) As Boolean

        Dim RetStat As Boolean = False

        If Application.GetSystemVariable("DWGTITLED") = 1 Then
            RetStat = True
        End If

        Return RetStat

    End Function

    ''' <summary> Pops the transactions to the application manager </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <remarks></remarks>
    Public Sub TransCommit(ByVal CurEdt As Editor)

        ' Does nothing unless TransPush started the transaction. A transaction borrowed from the
        ' caller is left for its owner to commit.
        If NewTrn Then
            UseTrn.Commit()
        End If

    End Sub

    ''' <summary> Pushes the transaction to the application manager </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <remarks></remarks>
    Public Sub TransPush(ByVal CurEdt As Editor)

        ' Reuses the top transaction when one is open and starts its own only otherwise. NewTrn
        ' records which case applied, so TransCommit and TransPop act only on a transaction
        ' started here.
        Dim ActDwg As Teigha.DatabaseServices.Database = Application.DocumentManager.MdiActiveDocument.Database

        ' The state lives in module fields shared by every caller, so pushes must not nest.
        ' Suppose an outer push starts T and an inner push reuses T while NewTrn stays True. The
        ' inner TransPop then disposes T under the outer caller.
        UseTrn = ActDwg.TransactionManager.TopTransaction
        If UseTrn Is Nothing Then
            UseTrn = ActDwg.TransactionManager.StartTransaction
            NewTrn = True
        End If

    End Sub

    ''' <summary> Pops the transaction out of the manager </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <remarks></remarks>
    Public Sub TransPop(ByVal CurEdt As Editor)

        ' Disposing without Commit aborts the transaction. Changes made between TransPush and
        ' TransPop are kept only if TransCommit ran first.
        If NewTrn Then
            UseTrn.Dispose()
            UseTrn = Nothing
        End If

        NewTrn = False

    End Sub

#End Region

#Region "Transform Utility"

    ''' <summary> Transforms a PapPnt in Paper Space to Model Space </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="PapPnt">The point to transform [Paper]</param>
    ''' <returns>Transformed point [model]</returns>
    Public Function TransPaperToModel(ByVal CurEdt As Editor, ByVal PapPnt As Point3d) As Point3d

        Dim RetPnt As Point3d

        Return RetPnt

    End Function

    ''' <summary> Transforms a worldspace point [WorldCoordinateSystem] 
    ''' to a user specified coordinate system [UserCoordinateSystem] to represent the point </summary>
    ''' <param name="WCSPnt">The point to convert from WCS to UCS</param>
    ''' <returns>UCS representation of the Point3d passed</returns>
    ''' <remarks>Segment.TransformBy(Matrix3d TransMatrix)</remarks>
    Public Function TransformWCStoUCS(ByVal WCSPnt As Point3d) As Point3d

        ' CurrentUserCoordinateSystem maps UCS to WCS, so its inverse takes a world point into the
        ' current UCS.
        Dim TmpMtx As Matrix3d = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.CurrentUserCoordinateSystem.Inverse
        Return WCSPnt.TransformBy(TmpMtx)

    End Function

    ''' <summary> Transforms a user specified coordinate system [UserCoordinateSystem]  
    ''' to a worldspace point [WorldCoordinateSystem] to represent the point </summary>
    ''' <param name="UCSPnt">The point to convert from UCS to WCS</param>
    ''' <returns>WCS representation of the Point3d passed</returns>
    ''' <remarks>Segment.TransformBy(Matrix3d TransMatrix)</remarks>
    Public Function TransformUCStoWCS(ByVal UCSPnt As Point3d) As Point3d

        Dim TmpMtx As Matrix3d = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.CurrentUserCoordinateSystem
        Return UCSPnt.TransformBy(TmpMtx)

    End Function

    ''' <summary> Transforms a CurPnt entity from UCS to WCS </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="CnvPnt">The entity list to convert into WCS</param>
    Public Function ConvertUCS2WCS(ByVal CurEdt As Editor, ByVal CnvPnt As Point3d) As Point3d

        Return CnvPnt.TransformBy(CurEdt.CurrentUserCoordinateSystem)

    End Function

    ''' <summary> Transforms a ent entity from WCS to UCS </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="CnvPnt">The entity list to convert into UCS</param>
    Public Function ConvertWCS2UCS(ByVal CurEdt As Editor, ByVal CnvPnt As Point3d) As Point3d

        Return CnvPnt.TransformBy(CurEdt.CurrentUserCoordinateSystem.Inverse)

    End Function

    ''' <summary> Gathers the insertion units form the application </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Macro units integer value Description</returns>
    ''' <remarks></remarks>
    Public Function InsUnits(ByVal CurEdt As Editor) As Integer

        Return Application.GetSystemVariable("INSUNITS")

    End Function

#End Region

#Region "Utility Methods"

    ''' <summary>Validates drawing name </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <remarks></remarks>
    Public Function ValidName(ByVal CurEdt As Editor, ByVal ChkNam As String) As Boolean

        Dim RetStat As Boolean = True

        ' Any one of these characters makes the name invalid; an empty name passes.
        Dim ChrLst As New List(Of String) From {"\", "<", ">", "/", "?", ChrW(34), ":", ";", "*", "|", ",", "=", "`"}

        For Each CurChr As String In ChrLst
            If ChkNam.Contains(CurChr) Then
                RetStat = False
                Exit For
            End If
        Next

        Return RetStat

    End Function

    ''' <summary> Reads version of Icad used and returns version string that represent the DWG saved version </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>String indicating version number of the Icad </returns>
    Public Function VersionTrue(ByVal CurEdt As Editor) As Version
        Return New Version(StripNonNumber(Application.GetSystemVariable("ICADVER").ToString, True))
    End Function

    ''' <summary> Returns the Version Number of the 
    ''' Application environment as a single </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>singleof the application mayor and minor version</returns>
    ''' <remarks></remarks>
    Public Function VersionNum(ByVal CurEdt As Editor) As Single

        Dim RetVer As Single = 0
        RetVer = CSng(Application.GetSystemVariable("ICADVER"))
        ' Rounding through text with one decimal lets comparisons against literals such as 9.1F
        ' match exactly: 9.14 becomes 9.1.
        Return ToSingle(RetVer.ToString("0.0"))

    End Function

    ''' <summary> Returns the readonly screen size that the window is to be reference 
    ''' based on. Use this to find out the current screen size for an image or
    ''' form that might need to be dynamically sized </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <returns>Rectangle object upper left defined corner</returns>
    ''' <remarks></remarks>
    Public Function WindowsRect(ByVal CurEdt As Editor) As System.Drawing.Rectangle

        Return New System.Drawing.Rectangle(0, 0, 640, 480)

    End Function

    ''' <summary> Manages the State of Image Frame Visibility </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="UseVal">Sets or displays the raster image frames.</param>
    ''' <remarks></remarks>
    Public Sub WipeoutFrames(ByVal CurEdt As Editor, ByVal UseVal As Boolean)

        'Name="FrameStatus">Positive value turns on the display of raster image frames when they are selected. 
        'Raster image frames always frame the raster image when they are selected, even when this value is 0 (turned off). 
        'Raster image frames do not display when printed regardless of this setting.

        If UseVal Then
            Application.SetSystemVariable("WIPEOUTFRAME", 1)
        Else
            Application.SetSystemVariable("WIPEOUTFRAME", 0)
        End If

    End Sub

    ''' <summary> Zoom to the document extents </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Sub ZoomAll(ByVal CurEdt As Editor)

        System.Runtime.InteropServices.Marshal.GetActiveObject(ComAppString(CurEdt)).ZoomAll()

    End Sub

    ''' <summary> Zoom to a specific map centric based on a zoom factor </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="CenPnt">The Center point for the window to be zoomed to</param>
    ''' <param name="SclFac">The scale factor to be used for re-centering the view window</param>
    <Extension()>
    Public Sub ZoomCenter(ByVal CurEdt As Editor, ByVal CenPnt As Point3d, Optional ByVal SclFac As Double = 0)

        If SclFac = 0 Then SclFac = Application.GetSystemVariable("VIEWSIZE")
        Using NewVpr As ViewTableRecord = CurEdt.GetCurrentView()
            NewVpr.CenterPoint = New Point2d(CenPnt.X, CenPnt.Y)
            NewVpr.Width = NewVpr.Width * SclFac / NewVpr.Height
            NewVpr.Height = SclFac
            CurEdt.SetCurrentView(NewVpr)
        End Using

    End Sub

    ''' <summary> Zoom to the Document Extents and assigns the result as a view </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Sub ZoomExtents(ByVal CurEdt As Editor)

        'Set Zoom to fit Extents
        Dim CurDwg As Database = Application.DocumentManager.MdiActiveDocument.Database
        ' UpdateExt(True) recomputes the drawing extents first, since the stored values can lag
        ' behind edits. The view then fits them exactly, with no margin.
        CurDwg.UpdateExt(True)
        Using NewWin As New ViewTableRecord
            NewWin.CenterPoint = New Point2d(
                 (CurDwg.Extmin.X + CurDwg.Extmax.X) * 0.5,
                 (CurDwg.Extmin.Y + CurDwg.Extmax.Y) * 0.5)
            NewWin.Height = CurDwg.Extmax.Y - CurDwg.Extmin.Y
            NewWin.Width = CurDwg.Extmax.X - CurDwg.Extmin.X
            Application.DocumentManager.MdiActiveDocument.Editor.SetCurrentView(NewWin)
        End Using

    End Sub

    ''' <summary> Zoom a drawing that is not open to its extents: the extents saved with it, which
    ''' frame it when it opens, are brought up to date </summary>
    ''' <param name="CurDbs">The Database of the drawing</param>
    Public Sub ZoomExtents(ByVal CurDbs As Database)
        CurDbs.UpdateExt(True)
    End Sub

    ''' <summary> Zoom to a specific view based previous window </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    Public Sub ZoomPrevious(ByVal CurEdt As Editor)

        ' The host's ZOOM Previous runs once the calling command has ended.
        SendCommand(CurEdt, "_.ZOOM _P ", False, True, False)

    End Sub

    ''' <summary> Zoom to a specific centric window </summary>
    ''' <param name="CurEdt">The Active Editor Object</param>
    ''' <param name="CorPt1">The first corner point of the new view window</param>
    ''' <param name="CorPt2">The second corner point of the new view window</param>
    ''' <param name="PadPer">The padding percentage for the window</param>
    <Extension()>
    Public Sub ZoomWindow(ByVal CurEdt As Editor, ByVal CorPt1 As Point3d, ByVal CorPt2 As Point3d, Optional ByVal PadPer As Single = 0)

        Dim MovExt As New Extents3d
        MovExt.AddPoint(CorPt1)
        MovExt.AddPoint(CorPt2) 'Include intial points

        ' PadPer is a fraction: 0.1 gives a scale factor of 1.1, a view 10 percent larger.
        MovExt = ScaledBy(MovExt, 1 + PadPer)

        Dim NewVpr As New ViewTableRecord
        NewVpr.CenterPoint = SupExtPoint3d.To2D(SupExtExtents3d.Center(MovExt))
        NewVpr.Height = SupExtExtents3d.Height(MovExt)
        NewVpr.Width = SupExtExtents3d.Width(MovExt)
        ActEdt.SetCurrentView(NewVpr)

    End Sub

#End Region

#End Region

#Region "Internal Closeout Private Utility Methods"

    ''' <summary> Gathers the pixel to unit conversion based on the default view port environment </summary>
    ''' <param name="NumPix">Unit of measure for conversion to world coordinates</param>
    ''' <returns>Unit of measure [Double] for point3d creation before world transforms</returns>
    Public Function PixelUnits(ByVal NumPix As Integer) As Double

        Dim ScrCor As Point2d = Application.GetSystemVariable("SCREENSIZE")
        ' VIEWSIZE is the view height in drawing units and SCREENSIZE.Y its height in pixels.
        ' VIEWSIZE 200 on an 800-pixel view gives 0.25 units per pixel, so 12 pixels is 3 units.
        ' Markers sized this way match the zoom at the moment they are drawn only.
        Dim EleVal As Double = (Application.GetSystemVariable("VIEWSIZE") / ScrCor.Y * NumPix)

        Return EleVal

    End Function

#End Region

    ''' <summary>
    ''' ProductType here always returns IntelliCAD, so the other members appear only in comparisons.
    ''' </summary>
    Public Enum ProductEnum As Integer
        AutoCAD = 1
        BricsCAD = 2
        IntelliCAD = 3
    End Enum

End Module
