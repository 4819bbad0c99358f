' Stand-in for the CAD host (not the real host API): CadHost.exe, the host's start.
' It loads a plug-in DLL, calls Initialize of each IExtensionApplication in it, then reads lines
' from standard input: host commands, the plug-in's commands and LISP calls, and prompt answers.
Imports System.Reflection
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Namespace CadHost

    ''' <summary>
    ''' The command line's input and output. Queued lines are taken first (tests queue the answers a
    ''' command will ask for); then, when the host runs interactively, standard input.
    ''' </summary>
    Public Module HostIO
        Public ReadOnly Input As New Queue(Of String)
        ''' <summary>True when CadHost.exe reads standard input after the queue.</summary>
        Public Property UseConsole As Boolean

        Public Sub Write(text As String)
            Console.Write(text)
        End Sub

        ''' <summary>The next input line, or Nothing at the end of input.</summary>
        Public Function ReadLine() As String
            If Input.Count > 0 Then Return Input.Dequeue()
            If Not UseConsole Then Return Nothing
            Return Console.ReadLine()
        End Function

        ''' <summary>Echoes a prompt and reads its answer: Nothing stands for Cancel.</summary>
        Public Function Prompt(message As String) As String
            Console.Write(vbLf & message.TrimStart(ChrW(10), ChrW(13)))
            Dim Inp As String = ReadLine()
            If Inp Is Nothing Then Console.WriteLine() : Return Nothing
            Inp = Inp.Trim()
            If Not UseConsole OrElse Console.IsInputRedirected Then Console.WriteLine(Inp)
            If Inp.Equals("*Cancel*", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Return Inp
        End Function

        ''' <summary>Reads x,y or x,y,z.</summary>
        Public Function TryParsePoint(text As String, ByRef pnt As Point3d) As Boolean
            Dim Parts As String() = text.Split(","c)
            If Parts.Length < 2 OrElse Parts.Length > 3 Then Return False
            Dim Vals(2) As Double
            For I As Integer = 0 To Parts.Length - 1
                If Not Double.TryParse(Parts(I).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Vals(I)) Then Return False
            Next
            pnt = New Point3d(Vals(0), Vals(1), Vals(2))
            Return True
        End Function

        Public Function Fmt(value As Double) As String
            Return value.ToString("0.####", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Answers queued by Document.SendStringToExecute: they run once the command has ended.</summary>
        Public ReadOnly Pending As New Queue(Of String)

        ''' <summary>Puts lines ahead of the queued input.</summary>
        Public Sub PushFront(lines As IEnumerable(Of String))
            Dim Rest As String() = Input.ToArray()
            Input.Clear()
            For Each L As String In lines : Input.Enqueue(L) : Next
            For Each L As String In Rest : Input.Enqueue(L) : Next
        End Sub

        ''' <summary>
        ''' Splits text as the command line takes typed keys: a space, return or line feed ends an
        ''' answer, except inside a LISP expression or a quoted string.
        ''' </summary>
        Public Function SplitTyped(text As String) As List(Of String)
            Dim Res As New List(Of String)
            Dim Sb As New Text.StringBuilder()
            Dim Depth As Integer = 0
            Dim InStr As Boolean = False
            For Each C As Char In text
                If InStr Then
                    Sb.Append(C)
                    If C = """"c Then InStr = False
                ElseIf C = """"c Then
                    Sb.Append(C) : InStr = True
                ElseIf C = "("c Then
                    Sb.Append(C) : Depth += 1
                ElseIf C = ")"c Then
                    Sb.Append(C) : If Depth > 0 Then Depth -= 1
                ElseIf Depth = 0 AndAlso (C = " "c OrElse C = vbCr(0) OrElse C = vbLf(0)) Then
                    Res.Add(Sb.ToString()) : Sb.Clear()
                Else
                    Sb.Append(C)
                End If
            Next
            If Sb.Length > 0 Then Res.Add(Sb.ToString())
            Return Res
        End Function

        ''' <summary>Moves the answers SendStringToExecute queued ahead of the input: the command line reads them next.</summary>
        Public Sub RunPending()
            If Pending.Count = 0 Then Return
            Dim Lst As String() = Pending.ToArray()
            Pending.Clear()
            PushFront(Lst)
        End Sub
    End Module

    ''' <summary>The commands the host itself offers, for making input and reading results.</summary>
    Public Module HostCommands

        Private ReadOnly Property Doc As Document
            Get
                Return Application.DocumentManager.MdiActiveDocument
            End Get
        End Property

        Private ReadOnly Names As String() = {"LINE", "ARC", "ERASE", "PLINE", "3DPOLY", "CIRCLE", "POINT", "TEXT", "BLOCK", "INSERT", "LIST", "NEW", "SETVAR", "FILLET", "BOUNDARY", "ZOOM"}

        ''' <summary>Runs a host command between the document's command events; False when the name is not one.</summary>
        Public Function Run(name As String) As Boolean
            Dim Nam As String = name.ToUpperInvariant()
            If Not Names.Contains(Nam) Then Return False
            If Nam = "NEW" Then NewDrawing() : Return True
            Dim CurDoc As Document = Doc
            CurDoc.OnCommandWillStart(Nam)
            Try
                Select Case Nam
                    Case "LINE" : DrawLine()
                    Case "ARC" : DrawArc()
                    Case "ERASE" : EraseObjects()
                    Case "PLINE" : DrawPline(False)
                    Case "3DPOLY" : DrawPline(True)
                    Case "CIRCLE" : DrawCircle()
                    Case "POINT" : DrawPoint()
                    Case "TEXT" : DrawText()
                    Case "BLOCK" : MakeBlock()
                    Case "INSERT" : InsertBlock()
                    Case "LIST" : ListAll()
                    Case "SETVAR" : SetVar()
                    Case "FILLET" : Fillet()
                    Case "BOUNDARY" : TraceBoundaries()
                    Case "ZOOM" : Zoom()
                End Select
            Finally
                CurDoc.OnCommandEnded(Nam)
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Runs a command with its answers, as a plug-in's command call does: the leading _ . - of
        ''' the name are dropped; answers not taken are dropped too.
        ''' </summary>
        Public Sub Execute(name As String, answers As String())
            Dim Nam As String = name.TrimStart("_"c, "."c, "-"c, "'"c)
            Dim Bef As Integer = HostIO.Input.Count
            HostIO.PushFront(If(answers, New String() {}))
            Try
                If Not Run(Nam) AndAlso (PlugIn.Current Is Nothing OrElse Not PlugIn.Current.RunCommand(Nam)) Then
                    Throw New Teigha.Runtime.Exception(ErrorStatus.InvalidInput, "Unknown command """ & Nam.ToUpperInvariant() & """.")
                End If
            Finally
                While HostIO.Input.Count > Bef : HostIO.Input.Dequeue() : End While
            End Try
        End Sub

        ''' <summary>Evaluates a LISP expression: (redraw), or a LISP function of the plug-in.</summary>
        Public Function EvalLisp(line As String) As Object
            Dim Atoms As List(Of Object) = LispReader.Parse(line)
            If Atoms.Count = 0 OrElse Not TypeOf Atoms(0) Is String Then Throw New Teigha.Runtime.Exception(ErrorStatus.InvalidInput, "Bad LISP expression " & line)
            Dim Fun As String = CStr(Atoms(0))
            If Fun.Equals("redraw", StringComparison.OrdinalIgnoreCase) Then
                IntelliCAD.ApplicationServices.Core.Application.UpdateScreen()
                Return Nothing
            End If
            If PlugIn.Current IsNot Nothing Then
                Dim Ret As Object = Nothing
                If PlugIn.Current.CallLisp(Atoms, Ret) Then Return Ret
            End If
            Throw New Teigha.Runtime.Exception(ErrorStatus.InvalidInput, "no function definition: " & Fun.ToUpperInvariant())
        End Function

        ''' <summary>SETVAR: a system variable's name, then its new value (empty keeps it).</summary>
        Private Sub SetVar()
            Dim Ed As Editor = Doc.Editor
            Dim NamRes As PromptResult = Ed.GetString(New PromptStringOptions(vbLf & "Enter variable name: "))
            If NamRes.Status <> PromptStatus.OK OrElse NamRes.StringResult = "" Then Return
            Dim Cur As Object
            Try
                Cur = Application.GetSystemVariable(NamRes.StringResult)
            Catch Ex As Teigha.Runtime.Exception
                Console.WriteLine(vbLf & "Unknown variable name.") : Return
            End Try
            Dim ValRes As PromptResult = Ed.GetString(New PromptStringOptions(vbLf & "Enter new value for " & NamRes.StringResult.ToUpperInvariant() & " <" & Convert.ToString(Cur, Globalization.CultureInfo.InvariantCulture) & ">: ") With {.AllowSpaces = True})
            If ValRes.Status <> PromptStatus.OK OrElse ValRes.StringResult = "" Then Return
            Dim Txt As String = ValRes.StringResult
            Dim NewVal As Object = Txt
            Dim Pnt As Point3d
            If TypeOf Cur Is Point3d Then
                If Not HostIO.TryParsePoint(Txt, Pnt) Then Console.WriteLine(vbLf & "Requires a point.") : Return
                NewVal = Pnt
            ElseIf TypeOf Cur Is Point2d Then
                If Not HostIO.TryParsePoint(Txt, Pnt) Then Console.WriteLine(vbLf & "Requires a point.") : Return
                NewVal = New Point2d(Pnt.X, Pnt.Y)
            ElseIf Not TypeOf Cur Is String Then
                Dim D As Double
                If Not Double.TryParse(Txt, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, D) Then Console.WriteLine(vbLf & "Requires a number.") : Return
                NewVal = D
            End If
            Application.SetSystemVariable(NamRes.StringResult, NewVal)
        End Sub

        ''' <summary>Replaces the drawing with a new empty one.</summary>
        Public Sub NewDrawing()
            Application.DocumentManager.NewDrawing()
        End Sub

        ''' <summary>Appends an entity to model space in its own transaction.</summary>
        Public Function AddToModelSpace(ent As Entity) As ObjectId
            Dim Db As Database = Doc.Database
            Using Trn As Transaction = Db.TransactionManager.StartTransaction()
                Dim Ms As BlockTableRecord = Trn.GetObject(Db.ModelSpaceId, OpenMode.ForWrite)
                Dim Id As ObjectId = Ms.AppendEntity(ent)
                Trn.AddNewlyCreatedDBObject(ent, True)
                Trn.Commit()
                Return Id
            End Using
        End Function

        ''' <summary>
        ''' Where the last line or arc drawn by LINE or ARC ended and its direction there, kept when
        ''' it is erased: an empty first answer to LINE or ARC continues from it.
        ''' </summary>
        Private LastEnd As Point3d, LastDir As Vector3d, LastIsArc As Boolean, HasLast As Boolean

        Private Sub KeepLast(endPnt As Point3d, dir As Vector3d, isArc As Boolean)
            LastEnd = endPnt : LastDir = dir.GetNormal() : LastIsArc = isArc : HasLast = True
        End Sub

        ''' <summary>
        ''' LINE: first point, then next points until an empty answer. An empty first answer starts at
        ''' the end of the last line or arc; after an arc it asks the length of the line, tangent to it.
        ''' </summary>
        Private Sub DrawLine()
            Dim Ed As Editor = Doc.Editor
            Dim P1 As PromptPointResult = Ed.GetPoint(New PromptPointOptions("Specify first point: ") With {.AllowNone = True})
            Dim Beg As Point3d
            If P1.Status = PromptStatus.None AndAlso HasLast Then
                Beg = LastEnd
                If LastIsArc Then
                    Dim Len As PromptDoubleResult = Ed.GetDistance(New PromptDistanceOptions(vbLf & "Specify length of line: ") With {.AllowNegative = False, .AllowZero = False})
                    If Len.Status <> PromptStatus.OK Then Return
                    Dim EndPnt As Point3d = Beg + LastDir * Len.Value
                    AddToModelSpace(New Line(Beg, EndPnt))
                    KeepLast(EndPnt, LastDir, False)
                    Beg = EndPnt
                End If
            ElseIf P1.Status = PromptStatus.OK Then
                Beg = Wcs(P1.Value)
            Else
                Return
            End If
            Do
                Dim P2 As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify next point: ") With {.UseBasePoint = True, .BasePoint = Beg})
                If P2.Status <> PromptStatus.OK Then Return
                Dim EndPnt As Point3d = Wcs(P2.Value)
                AddToModelSpace(New Line(Beg, EndPnt))
                KeepLast(EndPnt, Beg.GetVectorTo(EndPnt), False)
                Beg = EndPnt
            Loop
        End Sub

        ''' <summary>
        ''' ARC: start, second and end point. An empty first answer starts at the end of the last line
        ''' or arc, tangent to it, and asks only the end point.
        ''' </summary>
        Private Sub DrawArc()
            Dim Ed As Editor = Doc.Editor
            Dim P1 As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify start point of arc: ") With {.AllowNone = True})
            Dim Beg, Mid, Fin As Point3d
            If P1.Status = PromptStatus.None AndAlso HasLast Then
                Dim P3 As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify end point of arc: ") With {.UseBasePoint = True, .BasePoint = LastEnd})
                If P3.Status <> PromptStatus.OK Then Return
                Beg = LastEnd : Fin = Wcs(P3.Value)
                ' The centre lies on the normal to the direction at the start, as far from the end as
                ' from the start.
                Dim Chd As Vector3d = Beg.GetVectorTo(Fin)
                Dim Nrm As Vector3d = Vector3d.ZAxis.CrossProduct(LastDir)
                Dim Den As Double = 2 * Nrm.DotProduct(Chd)
                If Math.Abs(Den) < 0.000000001 Then Console.WriteLine(vbLf & "Invalid end point.") : Return
                Dim Cen As Point3d = Beg + Nrm * (Chd.DotProduct(Chd) / Den)
                ' The middle of the arc: half its sweep round from the start, counterclockwise when the
                ' centre lies left of the direction.
                Dim Rad As Double = Cen.DistanceTo(Beg)
                Dim A0 As Double = Math.Atan2(Beg.Y - Cen.Y, Beg.X - Cen.X), A1 As Double = Math.Atan2(Fin.Y - Cen.Y, Fin.X - Cen.X)
                Dim Swp As Double = If(Den > 0, A1 - A0, A0 - A1)
                While Swp <= 0 : Swp += 2 * Math.PI : End While
                Dim Am As Double = If(Den > 0, A0 + Swp / 2, A0 - Swp / 2)
                Mid = New Point3d(Cen.X + Rad * Math.Cos(Am), Cen.Y + Rad * Math.Sin(Am), Beg.Z)
            ElseIf P1.Status = PromptStatus.OK Then
                Dim P2 As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify second point of arc: ") With {.UseBasePoint = True, .BasePoint = P1.Value})
                If P2.Status <> PromptStatus.OK Then Return
                Dim P3 As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify end point of arc: ") With {.UseBasePoint = True, .BasePoint = P2.Value})
                If P3.Status <> PromptStatus.OK Then Return
                Beg = Wcs(P1.Value) : Mid = Wcs(P2.Value) : Fin = Wcs(P3.Value)
            Else
                Return
            End If
            Using Crv As New CircularArc3d(Beg, Mid, Fin)
                ' Stored counterclockwise: an arc running clockwise from start to end is kept from end to start.
                Dim Cen As Point3d = Crv.Center
                Dim Ccw As Boolean = Crv.Normal.Z > 0
                Dim A0 As Double = Math.Atan2(Beg.Y - Cen.Y, Beg.X - Cen.X), A1 As Double = Math.Atan2(Fin.Y - Cen.Y, Fin.X - Cen.X)
                AddToModelSpace(If(Ccw, New Arc(Cen, Crv.Radius, A0, A1), New Arc(Cen, Crv.Radius, A1, A0)))
                Dim Rad As Vector3d = Cen.GetVectorTo(Fin)
                KeepLast(Fin, If(Ccw, Vector3d.ZAxis.CrossProduct(Rad), Rad.CrossProduct(Vector3d.ZAxis)), True)
            End Using
        End Sub

        ''' <summary>ERASE: a selection (L or Last is the last entity drawn), erased.</summary>
        Private Sub EraseObjects()
            Dim Sel As PromptSelectionResult = Doc.Editor.GetSelection()
            If Sel.Status <> PromptStatus.OK Then Return
            Using Trn As Transaction = Doc.Database.TransactionManager.StartTransaction()
                For Each Id As ObjectId In Sel.Value.GetObjectIds()
                    Trn.GetObject(Id, OpenMode.ForWrite).Erase()
                Next
                Trn.Commit()
            End Using
        End Sub

        ''' <summary>A typed point (user coordinates) in world coordinates.</summary>
        Private Function Wcs(p As Point3d) As Point3d
            Return p.TransformBy(Doc.Editor.CurrentUserCoordinateSystem)
        End Function

        ''' <summary>
        ''' PLINE (a polyline at the first point's elevation) or 3DPOLY: points until an empty
        ''' answer; C closes it, U takes back the last point.
        ''' </summary>
        Private Sub DrawPline(in3d As Boolean)
            Dim Ed As Editor = Doc.Editor
            Dim P1 As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify start point: "))
            If P1.Status <> PromptStatus.OK Then Return
            Dim Pts As New List(Of Point3d) From {Wcs(P1.Value)}
            Dim Cls As Boolean = False
            Do
                Dim Opt As New PromptPointOptions(vbLf & "Specify next point: ")
                If Pts.Count >= 3 Then Opt.Keywords.Add("Close")
                If Pts.Count >= 2 Then Opt.Keywords.Add("Undo")
                Opt.UseBasePoint = True : Opt.BasePoint = Pts(Pts.Count - 1)
                Dim Res As PromptPointResult = Ed.GetPoint(Opt)
                If Res.Status = PromptStatus.Keyword AndAlso Res.StringResult = "Close" Then Cls = True : Exit Do
                If Res.Status = PromptStatus.Keyword AndAlso Res.StringResult = "Undo" Then Pts.RemoveAt(Pts.Count - 1) : Continue Do
                If Res.Status = PromptStatus.Cancel Then Return
                If Res.Status <> PromptStatus.OK Then Exit Do
                Pts.Add(Wcs(Res.Value))
            Loop
            If Pts.Count < 2 Then Return
            If in3d Then
                AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection(Pts.ToArray()), Cls))
            Else
                Dim Pln As New Polyline()
                For I As Integer = 0 To Pts.Count - 1
                    Pln.AddVertexAt(I, New Point2d(Pts(I).X, Pts(I).Y), 0, 0, 0)
                Next
                Pln.Elevation = Pts(0).Z
                Pln.Closed = Cls
                AddToModelSpace(Pln)
            End If
        End Sub

        ''' <summary>CIRCLE: the centre, then the radius (a number or a point on the circle).</summary>
        Private Sub DrawCircle()
            Dim Ed As Editor = Doc.Editor
            Dim Cen As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify center point for circle: "))
            If Cen.Status <> PromptStatus.OK Then Return
            Dim Opt As New PromptDistanceOptions(vbLf & "Specify radius of circle: ") With {.AllowZero = False, .AllowNegative = False, .UseBasePoint = True, .BasePoint = Cen.Value}
            Dim Rad As PromptDoubleResult = Ed.GetDistance(Opt)
            If Rad.Status <> PromptStatus.OK Then Return
            AddToModelSpace(New Circle(Wcs(Cen.Value), Vector3d.ZAxis.TransformBy(Ed.CurrentUserCoordinateSystem), Rad.Value))
        End Sub

        ''' <summary>POINT: one point.</summary>
        Private Sub DrawPoint()
            Dim Pnt As PromptPointResult = Doc.Editor.GetPoint(New PromptPointOptions(vbLf & "Specify a point: "))
            If Pnt.Status <> PromptStatus.OK Then Return
            AddToModelSpace(New DBPoint(Wcs(Pnt.Value)))
        End Sub

        ''' <summary>TEXT: start point, height (TEXTSIZE by default, which it then becomes), rotation in degrees, the text.</summary>
        Private Sub DrawText()
            Dim Ed As Editor = Doc.Editor
            Dim Db As Database = Doc.Database
            Dim Pos As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify start point of text: "))
            If Pos.Status <> PromptStatus.OK Then Return
            Dim HgtOpt As New PromptDistanceOptions(vbLf & "Specify height: ") With {.AllowZero = False, .AllowNegative = False, .UseBasePoint = True, .BasePoint = Pos.Value}
            HgtOpt.DefaultValue = Db.Textsize
            Dim Hgt As PromptDoubleResult = Ed.GetDistance(HgtOpt)
            If Hgt.Status <> PromptStatus.OK Then Return
            Dim Rot As PromptDoubleResult = Ed.GetAngle(New PromptAngleOptions(vbLf & "Specify rotation angle of text <0>: ") With {.UseBasePoint = True, .BasePoint = Pos.Value})
            If Rot.Status = PromptStatus.Cancel Then Return
            Dim Txt As PromptResult = Ed.GetString(New PromptStringOptions(vbLf & "Enter text: ") With {.AllowSpaces = True})
            If Txt.Status <> PromptStatus.OK OrElse Txt.StringResult = "" Then Return
            Db.Textsize = Hgt.Value
            AddToModelSpace(New DBText() With {.Position = Wcs(Pos.Value), .Height = Hgt.Value, .Rotation = If(Rot.Status = PromptStatus.OK, Rot.Value, 0), .TextString = Txt.StringResult, .TextStyleId = Db.Textstyle})
        End Sub

        ''' <summary>
        ''' BLOCK: a new block's name, its base point, the tags of its attributes (an empty tag ends
        ''' them; each is defined below the base point, its prompt the tag), then the entities it is
        ''' made of (ALL or handles; they move from model space into the block).
        ''' </summary>
        Private Sub MakeBlock()
            Dim Ed As Editor = Doc.Editor
            Dim Db As Database = Doc.Database
            Dim Nam As PromptResult = Ed.GetString(New PromptStringOptions(vbLf & "Enter block name: "))
            If Nam.Status <> PromptStatus.OK OrElse Nam.StringResult = "" Then Return
            Using Trn As Transaction = Db.TransactionManager.StartTransaction()
                Dim Bt As BlockTable = Trn.GetObject(Db.BlockTableId, OpenMode.ForRead)
                If Bt.Has(Nam.StringResult) Then Console.WriteLine(vbLf & "Block " & Nam.StringResult & " already exists.") : Return
                Dim Bas As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify insertion base point: "))
                If Bas.Status <> PromptStatus.OK Then Return
                Dim BasPnt As Point3d = Wcs(Bas.Value)
                Dim Tags As New List(Of String)
                Do
                    Dim Tag As PromptResult = Ed.GetString(New PromptStringOptions(vbLf & "Enter attribute tag (empty to end): "))
                    If Tag.Status = PromptStatus.Cancel Then Return
                    If Tag.StringResult = "" Then Exit Do
                    Tags.Add(Tag.StringResult.ToUpperInvariant())
                Loop
                Dim Sel As PromptSelectionResult = Ed.GetSelection()
                If Sel.Status = PromptStatus.Cancel Then Return
                Dim Btr As New BlockTableRecord() With {.Name = Nam.StringResult, .Origin = BasPnt}
                Bt.UpgradeOpen()
                Bt.Add(Btr)
                Trn.AddNewlyCreatedDBObject(Btr, True)
                For I As Integer = 0 To Tags.Count - 1
                    Dim Def As New AttributeDefinition(New Point3d(BasPnt.X, BasPnt.Y - (I + 1) * 1.5 * Db.Textsize, BasPnt.Z), "", Tags(I), Tags(I), Db.Textstyle) With {.Height = Db.Textsize}
                    Btr.AppendEntity(Def)
                    Trn.AddNewlyCreatedDBObject(Def, True)
                Next
                If Sel.Status = PromptStatus.OK Then
                    For Each Id As ObjectId In Sel.Value.GetObjectIds()
                        Dim Ent As Entity = Trn.GetObject(Id, OpenMode.ForWrite)
                        Dim Copy As Entity = DirectCast(Ent.Clone(), Entity)
                        Btr.AppendEntity(Copy)
                        Trn.AddNewlyCreatedDBObject(Copy, True)
                        Ent.Erase()
                    Next
                End If
                Trn.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' INSERT: the block's name (or a drawing file, inserted as the block named after it), insertion
        ''' point, scale, rotation in degrees, then each attribute's value.
        ''' </summary>
        Private Sub InsertBlock()
            Dim Ed As Editor = Doc.Editor
            Dim Db As Database = Doc.Database
            Dim Nam As PromptResult = Ed.GetString(New PromptStringOptions(vbLf & "Enter block name: "))
            If Nam.Status <> PromptStatus.OK OrElse Nam.StringResult = "" Then Return
            Dim BlkNam As String = Nam.StringResult
            Using Trn As Transaction = Db.TransactionManager.StartTransaction()
                Dim Bt As BlockTable = Trn.GetObject(Db.BlockTableId, OpenMode.ForRead)
                If IO.File.Exists(BlkNam) Then
                    Using SrcDb As New Database(False, True)
                        SrcDb.ReadDwgFile(BlkNam, IO.FileShare.Read, True, "")
                        BlkNam = IO.Path.GetFileNameWithoutExtension(BlkNam)
                        Db.Insert(BlkNam, SrcDb, True)
                    End Using
                End If
                If Not Bt.Has(BlkNam) Then Console.WriteLine(vbLf & "Block " & BlkNam & " not found.") : Return
                Dim Btr As BlockTableRecord = Trn.GetObject(Bt(BlkNam), OpenMode.ForRead)
                Dim Pos As PromptPointResult = Ed.GetPoint(New PromptPointOptions(vbLf & "Specify insertion point: "))
                If Pos.Status <> PromptStatus.OK Then Return
                Dim SclOpt As New PromptDoubleOptions(vbLf & "Specify scale factor: ") With {.AllowZero = False}
                SclOpt.DefaultValue = 1
                Dim Scl As PromptDoubleResult = Ed.GetDouble(SclOpt)
                If Scl.Status <> PromptStatus.OK Then Return
                Dim Rot As PromptDoubleResult = Ed.GetAngle(New PromptAngleOptions(vbLf & "Specify rotation angle <0>: ") With {.UseBasePoint = True, .BasePoint = Pos.Value})
                If Rot.Status = PromptStatus.Cancel Then Return
                Dim Ref As New BlockReference(Wcs(Pos.Value), Btr.ObjectId) With {.ScaleFactors = New Scale3d(Scl.Value), .Rotation = If(Rot.Status = PromptStatus.OK, Rot.Value, 0)}
                Dim Ms As BlockTableRecord = Trn.GetObject(Db.ModelSpaceId, OpenMode.ForWrite)
                Ms.AppendEntity(Ref)
                Trn.AddNewlyCreatedDBObject(Ref, True)
                For Each Id As ObjectId In Btr
                    Dim Def As AttributeDefinition = TryCast(Trn.GetObject(Id, OpenMode.ForRead), AttributeDefinition)
                    If Def Is Nothing Then Continue For
                    Dim Att As New AttributeReference()
                    Att.SetAttributeFromBlock(Def, Ref.BlockTransform)
                    If Not Def.Constant Then
                        Dim Opt As New PromptStringOptions(vbLf & "Enter " & If(Def.Prompt = "", Def.Tag, Def.Prompt) & ": ") With {.AllowSpaces = True}
                        If Def.TextString <> "" Then Opt.DefaultValue = Def.TextString
                        Dim Val As PromptResult = Ed.GetString(Opt)
                        If Val.Status <> PromptStatus.OK Then Return
                        Att.TextString = Val.StringResult
                    End If
                    Ref.AttributeCollection.AppendAttribute(Att)
                    Trn.AddNewlyCreatedDBObject(Att, True)
                Next
                Trn.Commit()
            End Using
        End Sub

        ''' <summary>Prints each model-space entity: handle, type, layer, geometry, xdata applications.</summary>
        Private Sub ListAll()
            Dim Db As Database = Doc.Database
            Dim Cnt As Integer = 0
            Using Trn As Transaction = Db.TransactionManager.StartTransaction()
                Dim Ms As BlockTableRecord = Trn.GetObject(Db.ModelSpaceId, OpenMode.ForRead)
                For Each Id As ObjectId In Ms
                    Dim Ent As Entity = Trn.GetObject(Id, OpenMode.ForRead)
                    Dim Txt As String = Id.Handle.ToString() & " " & Ent.GetType().Name & " layer " & Ent.Layer & " " & Ent.Describe()
                    Dim Xd As ResultBuffer = Ent.XData
                    If Xd IsNot Nothing Then
                        Dim Apps = Xd.AsArray().Where(Function(Tv) Tv.TypeCode = DxfCode.ExtendedDataRegAppName).Select(Function(Tv) CStr(Tv.Value))
                        Txt &= " xdata " & String.Join(",", Apps)
                    End If
                    Console.WriteLine(Txt.TrimEnd())
                    Cnt += 1
                Next
                Trn.Commit()
            End Using
            Console.WriteLine(Cnt.ToString() & " entities.")
        End Sub
    End Module

    ''' <summary>The plug-in's commands and LISP functions, found by their attributes.</summary>
    Public Class PlugIn
        Public ReadOnly Commands As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly LispFunctions As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Instances As New Dictionary(Of Type, Object)

        ''' <summary>The plug-in CadHost.exe loaded, for commands run from code.</summary>
        Public Shared Property Current As PlugIn

        ''' <summary>Loads the DLL, registers its commands and calls each Initialize.</summary>
        Public Sub New(path As String)
            Current = Me
            Dim Asm As Assembly = Assembly.LoadFrom(path)
            Dim Types As Type()
            Try
                Types = Asm.GetTypes()
            Catch Ex As ReflectionTypeLoadException
                Types = Ex.Types.Where(Function(T) T IsNot Nothing).ToArray()
            End Try
            For Each T As Type In Types
                For Each M As MethodInfo In T.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
                    For Each A As CommandMethodAttribute In M.GetCustomAttributes(GetType(CommandMethodAttribute), False)
                        Commands(A.GlobalName) = M
                    Next
                    For Each A As LispFunctionAttribute In M.GetCustomAttributes(GetType(LispFunctionAttribute), False)
                        LispFunctions(A.GlobalName) = M
                    Next
                Next
            Next
            For Each T As Type In Types
                If GetType(IExtensionApplication).IsAssignableFrom(T) AndAlso Not T.IsAbstract AndAlso Not T.IsInterface Then
                    DirectCast(Activator.CreateInstance(T), IExtensionApplication).Initialize()
                End If
            Next
        End Sub

        Private Function Target(m As MethodInfo) As Object
            If m.IsStatic Then Return Nothing
            Dim Obj As Object = Nothing
            If Not Instances.TryGetValue(m.DeclaringType, Obj) Then
                Obj = Activator.CreateInstance(m.DeclaringType)
                Instances(m.DeclaringType) = Obj
            End If
            Return Obj
        End Function

        ''' <summary>Runs a command between the document's CommandWillStart and CommandEnded events.</summary>
        Public Function RunCommand(name As String) As Boolean
            Dim M As MethodInfo = Nothing
            If Not Commands.TryGetValue(name, M) Then Return False
            Dim Doc As Document = Application.DocumentManager.MdiActiveDocument
            Dim Gname As String = CType(M.GetCustomAttributes(GetType(CommandMethodAttribute), False).First(Function(A) CType(A, CommandMethodAttribute).GlobalName.Equals(name, StringComparison.OrdinalIgnoreCase)), CommandMethodAttribute).GlobalName
            Doc.OnCommandWillStart(Gname.ToUpperInvariant())
            Try
                M.Invoke(Target(M), Nothing)
            Catch Ex As TargetInvocationException
                Console.WriteLine(vbLf & "Error in " & Gname & ": " & Ex.InnerException.Message)
            End Try
            Doc.OnCommandEnded(Gname.ToUpperInvariant())
            Return True
        End Function

        ''' <summary>Calls a LISP function with the atoms of the line, and prints what it returns.</summary>
        Public Function RunLisp(line As String) As Boolean
            Dim Atoms As List(Of Object) = LispReader.Parse(line)
            If Atoms.Count = 0 OrElse Not TypeOf Atoms(0) Is String Then Return False
            Dim Ret As Object = Nothing
            Try
                If Not CallLisp(Atoms, Ret) Then Return False
            Catch Ex As TargetInvocationException
                Console.WriteLine("; error: " & Ex.InnerException.Message)
                Return True
            End Try
            Console.WriteLine(LispReader.Show(Ret))
            Return True
        End Function

        ''' <summary>Calls the LISP function the first atom names with the other atoms; False when it is none.</summary>
        Public Function CallLisp(atoms As List(Of Object), ByRef result As Object) As Boolean
            Dim M As MethodInfo = Nothing
            If Not LispFunctions.TryGetValue(CStr(atoms(0)), M) Then Return False
            Dim Args As New ResultBuffer()
            For Each A As Object In atoms.Skip(1) : LispReader.AddAtom(Args, A) : Next
            result = M.Invoke(Target(M), New Object() {Args})
            Return True
        End Function
    End Class

    ''' <summary>Reads LISP atoms (strings, numbers, symbols, lists) and shows results.</summary>
    Public Module LispReader
        Public Function Parse(line As String) As List(Of Object)
            Dim Pos As Integer = 0
            Dim Res As Object = ReadItem(line, Pos)
            Return If(TypeOf Res Is List(Of Object), DirectCast(Res, List(Of Object)), New List(Of Object))
        End Function

        Private Function ReadItem(s As String, ByRef pos As Integer) As Object
            While pos < s.Length AndAlso Char.IsWhiteSpace(s(pos)) : pos += 1 : End While
            If pos >= s.Length Then Return Nothing
            If s(pos) = "("c Then
                pos += 1
                Dim Lst As New List(Of Object)
                Do
                    While pos < s.Length AndAlso Char.IsWhiteSpace(s(pos)) : pos += 1 : End While
                    If pos >= s.Length Then Exit Do
                    If s(pos) = ")"c Then pos += 1 : Exit Do
                    Lst.Add(ReadItem(s, pos))
                Loop
                Return Lst
            ElseIf s(pos) = """"c Then
                Dim Sb As New Text.StringBuilder()
                pos += 1
                While pos < s.Length AndAlso s(pos) <> """"c
                    If s(pos) = "\"c AndAlso pos + 1 < s.Length Then pos += 1
                    Sb.Append(s(pos)) : pos += 1
                End While
                pos += 1
                Return New LispString(Sb.ToString())
            Else
                Dim St As Integer = pos
                While pos < s.Length AndAlso Not Char.IsWhiteSpace(s(pos)) AndAlso s(pos) <> "("c AndAlso s(pos) <> ")"c : pos += 1 : End While
                Dim Tok As String = s.Substring(St, pos - St)
                Dim I As Integer, D As Double
                If Integer.TryParse(Tok, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, I) Then Return I
                If Double.TryParse(Tok, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, D) Then Return D
                Return Tok
            End If
        End Function

        Public Class LispString
            Public ReadOnly Text As String
            Public Sub New(t As String)
                Text = t
            End Sub
        End Class

        Friend Sub AddAtom(rb As ResultBuffer, atom As Object)
            If TypeOf atom Is LispString Then
                rb.Add(New TypedValue(LispDataType.Text, DirectCast(atom, LispString).Text))
            ElseIf TypeOf atom Is Integer Then
                rb.Add(New TypedValue(LispDataType.Int32, atom))
            ElseIf TypeOf atom Is Double Then
                rb.Add(New TypedValue(LispDataType.[Double], atom))
            ElseIf TypeOf atom Is List(Of Object) Then
                Dim Lst As List(Of Object) = DirectCast(atom, List(Of Object))
                If Lst.Count >= 2 AndAlso Lst.Count <= 3 AndAlso Lst.All(Function(A) TypeOf A Is Integer OrElse TypeOf A Is Double) Then
                    Dim V = Lst.Select(Function(A) CDbl(A)).ToList()
                    rb.Add(New TypedValue(LispDataType.Point3d, New Point3d(V(0), V(1), If(V.Count > 2, V(2), 0))))
                Else
                    rb.Add(New TypedValue(LispDataType.ListBegin))
                    For Each A In Lst : AddAtom(rb, A) : Next
                    rb.Add(New TypedValue(LispDataType.ListEnd))
                End If
            ElseIf CStr(atom).Equals("nil", StringComparison.OrdinalIgnoreCase) Then
                rb.Add(New TypedValue(LispDataType.Nil))
            ElseIf CStr(atom).Equals("T", StringComparison.OrdinalIgnoreCase) Then
                rb.Add(New TypedValue(LispDataType.T_atom))
            Else
                rb.Add(New TypedValue(LispDataType.Text, CStr(atom)))
            End If
        End Sub

        Friend Function Show(value As Object) As String
            If value Is Nothing Then Return "nil"
            If TypeOf value Is Boolean Then Return If(CBool(value), "T", "nil")
            If TypeOf value Is String Then Return """" & CStr(value) & """"
            If TypeOf value Is Double Then Return Fmt(CDbl(value))
            If TypeOf value Is ResultBuffer Then
                ' A T atom carries no value; a buffer of one value returns that value itself.
                Dim Vals As String() = DirectCast(value, ResultBuffer).AsArray().Select(Function(Tv) If(Tv.TypeCode = LispDataType.T_atom, "T", Show(Tv.Value))).ToArray()
                Return If(Vals.Length = 1, Vals(0), "(" & String.Join(" ", Vals) & ")")
            End If
            If TypeOf value Is Point3d Then
                Dim P As Point3d = DirectCast(value, Point3d)
                Return "(" & Fmt(P.X) & " " & Fmt(P.Y) & " " & Fmt(P.Z) & ")"
            End If
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Module

    ''' <summary>
    ''' The host's main window, shown for the whole session with the caption the add-in brings forward
    ''' (AppActivate). The command line stays the console.
    ''' </summary>
    Public Class MainWindow
        Inherits Windows.Forms.Form

        Private Shared Win As MainWindow

        ''' <summary>Shows the main window, once a session.</summary>
        Public Shared Sub Open()
            If Win IsNot Nothing Then Return
            Win = New MainWindow With {.Text = "IntelliCAD"}
            Win.Show()
        End Sub
    End Class

    Public Module Program
        ''' <summary>
        ''' Runs the session in an application domain of its own. The real host is a native program, so
        ''' a plug-in finds no managed entry assembly (My.Application.Info then describes the plug-in
        ''' itself); a domain entered by DoCallBack has none either.
        ''' </summary>
        Public Function Main(args As String()) As Integer
            If args.Length < 1 Then
                Console.WriteLine("Usage: CadHost.exe path/to/PlugIn.dll")
                Return 2
            End If
            Dim SesDom As AppDomain = AppDomain.CreateDomain("CadHost", Nothing, AppDomain.CurrentDomain.SetupInformation)
            SesDom.SetData("PlugIn", IO.Path.GetFullPath(args(0)))
            SesDom.DoCallBack(AddressOf Session)
            Return 0
        End Function

        ''' <summary>Loads the plug-in and reads the command lines until QUIT or the end of input.</summary>
        Private Sub Session()
            HostIO.UseConsole = True
            MainWindow.Open()
            Dim Plg As New PlugIn(CStr(AppDomain.CurrentDomain.GetData("PlugIn")))
            Do
                HostIO.RunPending()
                Console.Write(vbLf & "Command: ")
                Dim Inp As String = HostIO.ReadLine()
                If Inp Is Nothing Then Console.WriteLine() : Exit Do
                Inp = Inp.Trim()
                If Console.IsInputRedirected Then Console.WriteLine(Inp)
                If Inp = "" Then Continue Do
                If Inp.StartsWith("(") Then
                    If Not Plg.RunLisp(Inp) Then Console.WriteLine("; error: no function definition: " & Inp.Trim("("c, ")"c).Split(" "c)(0).ToUpperInvariant())
                    Continue Do
                End If
                Dim Nam As String = Inp.Split(" "c)(0).TrimStart("_"c, "."c, "-"c, "'"c)
                If Nam.Equals("QUIT", StringComparison.OrdinalIgnoreCase) OrElse Nam.Equals("EXIT", StringComparison.OrdinalIgnoreCase) Then Exit Do
                If HostCommands.Run(Nam) Then Continue Do
                If Plg.RunCommand(Nam) Then Continue Do
                Console.WriteLine("Unknown command """ & Nam.ToUpperInvariant() & """.")
            Loop
        End Sub
    End Module

End Namespace
