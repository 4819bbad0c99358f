' Stand-in for the CAD host (not the real host API): saving and reading drawings, deep cloning, inserting blocks,
' purging and extents. Drawings are saved in the stand-in's own format (not DWG or DXF): the header and every
' object with all its state, so a drawing read back is the drawing saved.
Imports System.IO
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Partial Public Class Database

        Private Const FileMagic As String = "CADHOST-DRAWING"

        ''' <summary>Writes the whole drawing to a file.</summary>
        Private Sub WriteDrawing(fileName As String, version As DwgVersion)
            Using Fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                Dim Bw As New BinaryWriter(Fs, Text.Encoding.UTF8)
                Bw.Write(FileMagic) : Bw.Write(CInt(version))
                Bw.Flush()
                Dim Wr As New DbGraphWriter(Fs)
                Wr.WriteRoot(Hdr)
                Dim Lst As List(Of KeyValuePair(Of Long, DBObject)) = Objs.OrderBy(Function(Kv) Kv.Key).ToList()
                Bw.Write(Lst.Count) : Bw.Flush()
                For Each Kv In Lst
                    Bw.Write(Kv.Key) : Bw.Flush()
                    Wr.WriteRoot(Kv.Value)
                Next
                Bw.Flush()
            End Using
        End Sub

        ''' <summary>Replaces the drawing by the one in a file the stand-in saved.</summary>
        Private Sub ReadDrawing(fileName As String)
            Dim Pth As String = HostApplicationServices.Current.FindFile(fileName, Nothing, FindFileHint.Default)
            Using Fs As New FileStream(Pth, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim Br As New BinaryReader(Fs, Text.Encoding.UTF8)
                Dim Magic As String
                Try
                    Magic = Br.ReadString()
                Catch ex As System.Exception
                    Magic = ""
                End Try
                If Magic <> FileMagic Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.BadDwgFile, "Not a drawing the stand-in saved: " & Pth)
                Br.ReadInt32()
                Dim Rd As New DbGraphReader(Fs, Me, Function(H) H)
                Dim NewHdr As DbHeader = DirectCast(Rd.ReadRoot(), DbHeader)
                Dim Cnt As Integer = Br.ReadInt32()
                Dim NewObjs As New Dictionary(Of Long, DBObject)
                For I As Integer = 1 To Cnt
                    Dim H As Long = Br.ReadInt64()
                    NewObjs(H) = DirectCast(Rd.ReadRoot(), DBObject)
                Next
                Objs = NewObjs : Hdr = NewHdr
                For Each FixAct In Rd.Fixups : FixAct() : Next
                For Each Obj In Objs.Values : Obj.OpenedAs = OpenMode.ForRead : Next
            End Using
            Me.Filename = Pth
        End Sub

        ''' <summary>Reads a drawing the stand-in saved (SaveAs) into this database, replacing what it held.</summary>
        Public Sub ReadDwgFile(fileName As String, mode As FileOpenMode, allowCPConversion As Boolean, password As String)
            ReadDrawing(fileName)
        End Sub

        Public Sub ReadDwgFile(fileName As String, fileSharing As FileShare, allowCPConversion As Boolean, password As String)
            ReadDrawing(fileName)
        End Sub

        ''' <summary>The whole file is read by ReadDwgFile, so there is nothing left to close.</summary>
        Public Sub CloseInput(closeFile As Boolean)
        End Sub

        ''' <summary>Saves the drawing (the stand-in's format) and makes the file its name.</summary>
        Public Sub SaveAs(fileName As String, version As DwgVersion)
            WriteDrawing(fileName, version)
            Me.Filename = Path.GetFullPath(fileName)
        End Sub

        ''' <summary>Writes the drawing for exchange (in the stand-in's format, as SaveAs; precision is not used).</summary>
        Public Sub DxfOut(fileName As String, precision As Integer, dwgVer As DwgVersion)
            WriteDrawing(fileName, dwgVer)
        End Sub

        ''' <summary>Reads a drawing written by DxfOut or SaveAs; problems go to the log file, which is always made.</summary>
        Public Sub DxfIn(fileName As String, logFilename As String)
            Try
                ReadDrawing(fileName)
                If Not String.IsNullOrEmpty(logFilename) AndAlso Not File.Exists(logFilename) Then File.WriteAllText(logFilename, "")
            Catch ex As Teigha.Runtime.Exception
                If Not String.IsNullOrEmpty(logFilename) Then File.AppendAllText(logFilename, ex.Message & Environment.NewLine)
                Throw
            End Try
        End Sub

        ''' <summary>Puts an object read or cloned under a handle chosen beforehand.</summary>
        Friend Sub PutObject(handle As Long, obj As DBObject)
            Objs(handle) = obj
            If handle >= Hdr.NextHandle Then Hdr.NextHandle = handle + 1
            obj.OpenedAs = OpenMode.ForWrite
            TransactionManager.TopTransaction?.RecordAdded(New ObjectId(Me, handle))
            RaiseEvent ObjectAppended(Me, New ObjectEventArgs(obj))
        End Sub

        Friend Function NewHandle() As Long
            Dim H As Long = Hdr.NextHandle
            Hdr.NextHandle += 1
            Return H
        End Function

        ''' <summary>The handles of the objects each object owns (its entities, records, entries, vertices, extension dictionary).</summary>
        Private Function OwnedIndex() As Dictionary(Of Long, List(Of Long))
            Dim Idx As New Dictionary(Of Long, List(Of Long))
            For Each Kv In Objs.OrderBy(Function(P) P.Key)
                Dim Own As ObjectId = Kv.Value.OwnerId
                If Own.IsNull Then Continue For
                Dim Lst As List(Of Long) = Nothing
                If Not Idx.TryGetValue(Own.H, Lst) Then Lst = New List(Of Long) : Idx(Own.H) = Lst
                Lst.Add(Kv.Key)
            Next
            Return Idx
        End Function

        ''' <summary>
        ''' Copies objects, with everything they own, into a database (this one or another) under a new
        ''' owner. References among the copies go to the copies; from another database, a reference to
        ''' a named record or style goes to the one of that name in the target, copied there when it is
        ''' missing. Returns the copies' ids in the order of the originals.
        ''' </summary>
        Friend Function CloneInto(srcIds As IEnumerable(Of ObjectId), dest As Database, destOwner As ObjectId, mapping As IdMapping) As List(Of ObjectId)
            Dim Owned As Dictionary(Of Long, List(Of Long)) = OwnedIndex()
            Dim Map As New Dictionary(Of Long, Long)
            Dim Order As New List(Of Long)
            Dim Primaries As List(Of Long) = srcIds.Where(Function(I) Not I.IsNull).Select(Function(I) I.H).ToList()
            Dim Queue As New Queue(Of Long)(Primaries)
            While Queue.Count > 0
                Dim H As Long = Queue.Dequeue()
                If Map.ContainsKey(H) OrElse Lookup(H) Is Nothing Then Continue While
                Map(H) = dest.NewHandle()
                Order.Add(H)
                Dim Kids As List(Of Long) = Nothing
                If Owned.TryGetValue(H, Kids) Then
                    For Each K In Kids : Queue.Enqueue(K) : Next
                End If
            End While
            ' The owners the originals leave are not followed: the copies get the new owner.
            Dim OldOwners As New HashSet(Of Long)(Primaries.Select(Function(H) Lookup(H)).Where(Function(O) O IsNot Nothing AndAlso Not O.OwnerId.IsNull).Select(Function(O) O.OwnerId.H))
            Dim Translate As Func(Of Long, Long) =
                Function(H)
                    Dim CopyH As Long
                    If Map.TryGetValue(H, CopyH) Then Return CopyH
                    If OldOwners.Contains(H) Then Return 0
                    If dest Is Me Then Return H
                    Return ForeignReference(H, dest, Map)
                End Function
            Dim Copies As New List(Of DBObject)
            Dim Fixups As New List(Of Action)
            For Each H In Order
                Using Ms As New MemoryStream()
                    Dim Wr As New DbGraphWriter(Ms)
                    Wr.WriteRoot(Lookup(H))
                    Ms.Position = 0
                    Dim Rd As New DbGraphReader(Ms, dest, Translate)
                    Dim Copy As DBObject = DirectCast(Rd.ReadRoot(), DBObject)
                    Fixups.AddRange(Rd.Fixups)
                    If Primaries.Contains(H) Then Copy.SetIdentity(New ObjectId(dest, Map(H)), destOwner)
                    Copy.ClearReactors()
                    ' An entity names its layer and linetype: the records of those names go along too.
                    Dim Ent As Entity = TryCast(Copy, Entity)
                    If Ent IsNot Nothing AndAlso dest IsNot Me Then
                        Dim LayId As ObjectId = SymbolTableLookup(LayerTableId, Ent.Layer)
                        If Not LayId.IsNull Then ForeignReference(LayId.H, dest, Map)
                        Dim LtpId As ObjectId = SymbolTableLookup(LinetypeTableId, Ent.Linetype)
                        If Not LtpId.IsNull Then ForeignReference(LtpId.H, dest, Map)
                    End If
                    Copies.Add(Copy)
                End Using
            Next
            For I As Integer = 0 To Order.Count - 1
                dest.PutObject(Map(Order(I)), Copies(I))
            Next
            For Each FixAct In Fixups : FixAct() : Next
            Dim Res As New List(Of ObjectId)
            For Each H In Order
                Dim IsPrim As Boolean = Primaries.Contains(H)
                mapping?.Add(New IdPair(New ObjectId(Me, H), New ObjectId(dest, Map(H)), True, IsPrim, True))
            Next
            For Each H In Primaries
                If Map.ContainsKey(H) Then Res.Add(New ObjectId(dest, Map(H)))
            Next
            Return Res
        End Function

        ''' <summary>
        ''' Where a reference from a copy into another database leads: the target's record (or style)
        ''' of the same name, copied over when the target lacks it; Null for anything else.
        ''' </summary>
        Private Function ForeignReference(h As Long, dest As Database, map As Dictionary(Of Long, Long)) As Long
            Dim Obj As DBObject = Lookup(h)
            If Obj Is Nothing Then Return 0
            Dim Rec As SymbolTableRecord = TryCast(Obj, SymbolTableRecord)
            If Rec IsNot Nothing Then
                Dim DestTbl As ObjectId = dest.TableIdLike(Lookup(Rec.OwnerId.H))
                If DestTbl.IsNull Then Return 0
                Dim Found As ObjectId = dest.SymbolTableLookup(DestTbl, Rec.Name)
                If Not Found.IsNull Then Return Found.H
                Dim Tbl As SymbolTable = DirectCast(dest.Lookup(DestTbl.H), SymbolTable)
                dest.TransactionManager.TopTransaction?.RecordModified(Tbl)
                Dim NewId As ObjectId = CloneInto({Rec.ObjectId}, dest, DestTbl, Nothing)(0)
                Tbl.TakeRecord(NewId)
                Return NewId.H
            End If
            ' A style or other object filed in a dictionary of the named objects dictionary.
            Dim Dic As DBDictionary = TryCast(Lookup(Obj.OwnerId.H), DBDictionary)
            Dim Nod As DBDictionary = TryCast(Lookup(Hdr.NamedObjectsDictionaryId.H), DBDictionary)
            If Dic Is Nothing OrElse Nod Is Nothing OrElse Dic.OwnerId <> Nod.ObjectId Then Return 0
            Dim DicKey As String = Nod.TryNameAt(Dic.ObjectId), ObjKey As String = Dic.TryNameAt(Obj.ObjectId)
            If DicKey Is Nothing OrElse ObjKey Is Nothing Then Return 0
            Dim DestNod As DBDictionary = TryCast(dest.Lookup(dest.NamedObjectsDictionaryId.H), DBDictionary)
            If DestNod Is Nothing OrElse Not DestNod.Contains(DicKey) Then Return 0
            Dim DestDic As DBDictionary = DirectCast(dest.Lookup(DestNod.GetAt(DicKey).H), DBDictionary)
            If DestDic.Contains(ObjKey) Then Return DestDic.GetAt(ObjKey).H
            dest.TransactionManager.TopTransaction?.RecordModified(DestDic)
            Dim CopyId As ObjectId = CloneInto({Obj.ObjectId}, dest, DestDic.ObjectId, Nothing)(0)
            DestDic.PutEntry(ObjKey, CopyId)
            Return CopyId.H
        End Function

        ''' <summary>The id of this database's table of the same kind as a table of another database.</summary>
        Friend Function TableIdLike(table As DBObject) As ObjectId
            If TypeOf table Is BlockTable Then Return BlockTableId
            If TypeOf table Is LayerTable Then Return LayerTableId
            If TypeOf table Is LinetypeTable Then Return LinetypeTableId
            If TypeOf table Is TextStyleTable Then Return TextStyleTableId
            If TypeOf table Is RegAppTable Then Return RegAppTableId
            If TypeOf table Is DimStyleTable Then Return DimStyleTableId
            If TypeOf table Is ViewTable Then Return ViewTableId
            Return ObjectId.Null
        End Function

        ''' <summary>Copies objects (entities, say) with what they own into the owner block of this drawing; the mapping gets each original and copy.</summary>
        Public Sub DeepCloneObjects(identifiers As ObjectIdCollection, ownerId As ObjectId, mapping As IdMapping, deferXlation As Boolean)
            If mapping Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            Dim Owner As DBObject = Lookup(ownerId.H)
            If Owner Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NullObjectId)
            mapping.OriginalDatabase = Me : mapping.DestinationDatabase = Me
            TransactionManager.TopTransaction?.RecordModified(Owner)
            Dim Ids As List(Of ObjectId) = identifiers.Cast(Of ObjectId)().ToList()
            Dim Copies As List(Of ObjectId) = CloneInto(Ids, Me, ownerId, mapping)
            PlaceInOwner(Owner, Ids, Copies)
        End Sub

        ''' <summary>Copies objects of this drawing into another one's owner block (or table, or dictionary).</summary>
        Public Sub WblockCloneObjects(identifiers As ObjectIdCollection, ownerId As ObjectId, mapping As IdMapping, cloning As DuplicateRecordCloning, deferTranslation As Boolean)
            Dim Dest As Database = ownerId.Database
            Dim Owner As DBObject = Dest.Lookup(ownerId.H)
            If Owner Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NullObjectId)
            If mapping IsNot Nothing Then mapping.OriginalDatabase = Me : mapping.DestinationDatabase = Dest
            Dest.TransactionManager.TopTransaction?.RecordModified(Owner)
            Dim Ids As List(Of ObjectId) = identifiers.Cast(Of ObjectId)().ToList()
            Dim Copies As List(Of ObjectId) = CloneInto(Ids, Dest, ownerId, mapping)
            PlaceInOwner(Owner, Ids, Copies)
        End Sub

        ''' <summary>Files copies in their new owner: a block's entity list, a table's records or a dictionary under the original keys.</summary>
        Private Sub PlaceInOwner(owner As DBObject, originals As List(Of ObjectId), copies As List(Of ObjectId))
            For I As Integer = 0 To copies.Count - 1
                If TypeOf owner Is BlockTableRecord Then
                    DirectCast(owner, BlockTableRecord).TakeEntity(copies(I))
                ElseIf TypeOf owner Is SymbolTable Then
                    DirectCast(owner, SymbolTable).TakeRecord(copies(I))
                ElseIf TypeOf owner Is DBDictionary Then
                    Dim Src As DBObject = Lookup(originals(I).H)
                    Dim SrcDic As DBDictionary = If(Src Is Nothing, Nothing, TryCast(Lookup(Src.OwnerId.H), DBDictionary))
                    Dim Key As String = If(SrcDic?.TryNameAt(originals(I)), "*A")
                    DirectCast(owner, DBDictionary).PutEntry(Key, copies(I))
                End If
            Next
        End Sub

        ''' <summary>A new drawing holding a copy of a block's entities in its model space (base point the block's origin).</summary>
        Public Function Wblock(blockId As ObjectId) As Database
            Dim Blk As BlockTableRecord = TryCast(Lookup(blockId.H), BlockTableRecord)
            If Blk Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            Dim NewDb As New Database(True, True)
            Dim Ms As BlockTableRecord = DirectCast(NewDb.Lookup(NewDb.ModelSpaceId.H), BlockTableRecord)
            Dim Ents As List(Of ObjectId) = Blk.AllEntityIds.Where(Function(Id) Not Id.IsErased).ToList()
            Dim Copies As List(Of ObjectId) = CloneInto(Ents, NewDb, NewDb.ModelSpaceId, Nothing)
            For Each Id In Copies : Ms.TakeEntity(Id) : Next
            NewDb.Insbase = Blk.Origin
            Return NewDb
        End Function

        ''' <summary>A new drawing holding a copy of this whole drawing.</summary>
        Public Function Wblock() As Database
            Return Wblock(ModelSpaceId)
        End Function

        ''' <summary>
        ''' Makes (or redefines) a block of this drawing from another drawing's model space, with the
        ''' records its entities use; the block's origin is the other drawing's base point.
        ''' </summary>
        Public Function Insert(blockName As String, dataBase As Database, preserveSourceDatabase As Boolean) As ObjectId
            Return InsertBlock(blockName, dataBase, False, "")
        End Function

        Private Function InsertBlock(blockName As String, src As Database, asXref As Boolean, xrefPath As String) As ObjectId
            If src Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            SymbolUtilityServices.ValidateSymbolName(blockName, False)
            Dim Trn As Transaction = TransactionManager.TopTransaction
            Dim Bt As BlockTable = DirectCast(Lookup(BlockTableId.H), BlockTable)
            Dim BlkId As ObjectId = Bt.Find(blockName)
            Dim Blk As BlockTableRecord
            If BlkId.IsNull Then
                Trn?.RecordModified(Bt)
                Blk = New BlockTableRecord() With {.Name = blockName}
                BlkId = Bt.AddRecord(Blk)
            Else
                Blk = DirectCast(Lookup(BlkId.H), BlockTableRecord)
                Trn?.RecordModified(Blk)
                For Each Old In Blk.AllEntityIds
                    Dim OldObj As DBObject = Lookup(Old.H)
                    If OldObj IsNot Nothing AndAlso Not OldObj.IsErased Then
                        Trn?.RecordModified(OldObj)
                        OldObj.OpenedAs = OpenMode.ForWrite
                        OldObj.Erase()
                    End If
                Next
            End If
            Blk.Origin = src.Insbase
            ' A block drawing keeps a dynamic block's parameters with its model space.
            Blk.DynDefs = DirectCast(src.Lookup(src.ModelSpaceId.H), BlockTableRecord).DynDefs.Select(Function(P) P.Copy()).ToList()
            Blk.IsFromExternalReference = asXref
            If asXref Then Blk.PathName = xrefPath
            Dim SrcMs As BlockTableRecord = DirectCast(src.Lookup(src.ModelSpaceId.H), BlockTableRecord)
            Dim Ents As List(Of ObjectId) = SrcMs.AllEntityIds.Where(Function(Id) Not Id.IsErased).ToList()
            Dim Copies As List(Of ObjectId) = src.CloneInto(Ents, Me, BlkId, Nothing)
            For Each Id In Copies : Blk.TakeEntity(Id) : Next
            Return BlkId
        End Function

        ''' <summary>Attaches a drawing the stand-in saved as an external reference block of the given name.</summary>
        Public Function AttachXref(fileName As String, blockName As String) As ObjectId
            Dim XrfDb As New Database(False, True)
            XrfDb.ReadDwgFile(fileName, FileOpenMode.OpenForReadAndReadShare, True, "")
            Return InsertBlock(blockName, XrfDb, True, fileName)
        End Function

        ''' <summary>Recomputes Extmin and Extmax from the live entities of model space.</summary>
        Public Sub UpdateExt(bestFit As Boolean)
            Dim Ms As BlockTableRecord = TryCast(Lookup(ModelSpaceId.H), BlockTableRecord)
            Dim Ext As Extents3d? = Nothing
            If Ms IsNot Nothing Then
                For Each Id In Ms.AllEntityIds
                    Dim Ent As Entity = TryCast(Lookup(Id.H), Entity)
                    If Ent Is Nothing OrElse Ent.IsErased Then Continue For
                    Dim EntExt As Extents3d
                    Try
                        EntExt = Ent.GeometricExtents
                    Catch ex As Teigha.Runtime.Exception
                        Continue For
                    End Try
                    If Ext.HasValue Then
                        Dim Cur As Extents3d = Ext.Value
                        Cur.AddExtents(EntExt)
                        Ext = Cur
                    Else
                        Ext = EntExt
                    End If
                Next
            End If
            If Ext.HasValue Then
                Hdr.Extmin = Ext.Value.MinPoint : Hdr.Extmax = Ext.Value.MaxPoint
            Else
                Hdr.Extmin = New Point3d(1.0E+20, 1.0E+20, 1.0E+20) : Hdr.Extmax = New Point3d(-1.0E+20, -1.0E+20, -1.0E+20)
            End If
        End Sub

        ''' <summary>
        ''' Leaves in the collection only the ids nothing uses: it drops the ids another live object
        ''' points at (a layer an entity is on, a block a reference inserts, an application with xdata,
        ''' a current setting ...) and the standard records that are never purged.
        ''' </summary>
        Public Sub Purge(ids As ObjectIdCollection)
            Dim Used As HashSet(Of Long) = UsedHandles()
            For I As Integer = ids.Count - 1 To 0 Step -1
                If Used.Contains(ids(I).H) OrElse IsStandardRecord(ids(I)) Then ids.RemoveAt(I)
            Next
        End Sub

        ''' <summary>True for the records a drawing always keeps (layer 0, the standard linetypes, model and paper space, Standard styles, ACAD).</summary>
        Private Function IsStandardRecord(id As ObjectId) As Boolean
            Dim Rec As SymbolTableRecord = TryCast(Lookup(id.H), SymbolTableRecord)
            If Rec Is Nothing Then Return False
            Dim Nam As String = Rec.Name.ToUpperInvariant()
            If TypeOf Rec Is LayerTableRecord Then Return Nam = "0" OrElse Nam = "DEFPOINTS"
            If TypeOf Rec Is LinetypeTableRecord Then Return Nam = "BYLAYER" OrElse Nam = "BYBLOCK" OrElse Nam = "CONTINUOUS"
            If TypeOf Rec Is BlockTableRecord Then Return DirectCast(Rec, BlockTableRecord).IsLayout
            If TypeOf Rec Is TextStyleTableRecord OrElse TypeOf Rec Is DimStyleTableRecord Then Return Nam = "STANDARD"
            If TypeOf Rec Is RegAppTableRecord Then Return Nam = "ACAD"
            Return False
        End Function

        ''' <summary>The handles live objects (and the header) point at, ownership aside.</summary>
        Private Function UsedHandles() As HashSet(Of Long)
            Dim Used As New HashSet(Of Long)
            For Each Id In {Hdr.Clayer, Hdr.Celtype, Hdr.Textstyle, Hdr.Dimstyle, Hdr.Tablestyle, Hdr.CmlstyleID, Hdr.CurrentSpaceId}
                If Not Id.IsNull Then Used.Add(Id.H)
            Next
            Dim Lay As LayerTable = TryCast(Lookup(Hdr.LayerTableId.H), LayerTable)
            Dim Ltt As LinetypeTable = TryCast(Lookup(Hdr.LinetypeTableId.H), LinetypeTable)
            Dim Rat As RegAppTable = TryCast(Lookup(Hdr.RegAppTableId.H), RegAppTable)
            Dim Wr As New DbGraphWriter(Stream.Null)
            For Each Kv In Objs
                Dim Obj As DBObject = Kv.Value
                If Obj.ObjectId.IsEffectivelyErased Then Continue For
                Dim Self As Long = Kv.Key, Own As Long = If(Obj.OwnerId.IsNull, 0L, Obj.OwnerId.H)
                Wr.OnId = Sub(Ref As ObjectId)
                              If Ref.H = Self OrElse Ref.H = Own Then Return
                              Dim Tgt As DBObject = Lookup(Ref.H)
                              If Tgt IsNot Nothing AndAlso Tgt.OwnerId.H = Self AndAlso Not Tgt.OwnerId.IsNull Then Return
                              Used.Add(Ref.H)
                          End Sub
                Wr.WriteRoot(Obj)
                Dim Ent As Entity = TryCast(Obj, Entity)
                If Ent IsNot Nothing Then
                    If Lay IsNot Nothing Then AddFound(Used, Lay.Find(Ent.Layer))
                    If Ltt IsNot Nothing Then AddFound(Used, Ltt.Find(Ent.Linetype))
                End If
                If Rat IsNot Nothing Then
                    For Each App In Obj.XDataAppNames() : AddFound(Used, Rat.Find(App)) : Next
                End If
                Dim Xd As ResultBuffer = Obj.XData
                If Xd IsNot Nothing Then
                    For Each Tv As TypedValue In Xd
                        If Tv.TypeCode = DxfCode.ExtendedDataLayerName AndAlso Lay IsNot Nothing Then AddFound(Used, Lay.Find(CStr(Tv.Value)))
                        If Tv.TypeCode = DxfCode.ExtendedDataHandle AndAlso Tv.Value IsNot Nothing Then
                            Dim Hv As Long
                            If TypeOf Tv.Value Is Handle Then
                                Used.Add(DirectCast(Tv.Value, Handle).Value)
                            ElseIf Long.TryParse(CStr(Tv.Value), Globalization.NumberStyles.HexNumber, Nothing, Hv) Then
                                Used.Add(Hv)
                            End If
                        End If
                    Next
                End If
            Next
            Return Used
        End Function

        Private Shared Sub AddFound(used As HashSet(Of Long), id As ObjectId)
            If Not id.IsNull Then used.Add(id.H)
        End Sub

        ''' <summary>
        ''' Loads linetypes from a .lin file (found beside the drawing, in the current folder or beside
        ''' the host): one by name, or every one not yet in the drawing with "*".
        ''' </summary>
        Public Sub LoadLineTypeFile(ltypeName As String, filename As String)
            Dim Pth As String = HostApplicationServices.Current.FindFile(filename, Me, FindFileHint.Default)
            Dim Lines As String() = File.ReadAllLines(Pth)
            Dim Ltt As LinetypeTable = DirectCast(Lookup(LinetypeTableId.H), LinetypeTable)
            TransactionManager.TopTransaction?.RecordModified(Ltt)
            Dim All As Boolean = ltypeName = "*"
            Dim Found As Boolean = False
            For I As Integer = 0 To Lines.Length - 1
                Dim Ln As String = Lines(I).Trim()
                If Not Ln.StartsWith("*") Then Continue For
                Dim Comma As Integer = Ln.IndexOf(","c)
                Dim Nam As String = If(Comma < 0, Ln.Substring(1), Ln.Substring(1, Comma - 1)).Trim()
                Dim Desc As String = If(Comma < 0, "", Ln.Substring(Comma + 1).Trim())
                If Not All AndAlso Not String.Equals(Nam, ltypeName, StringComparison.OrdinalIgnoreCase) Then Continue For
                Found = True
                If Ltt.Has(Nam) Then
                    If All Then Continue For
                    Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.DuplicateRecordName)
                End If
                Dim Pat As String = ""
                For J As Integer = I + 1 To Lines.Length - 1
                    Dim Nxt As String = Lines(J).Trim()
                    If Nxt.StartsWith(";") OrElse Nxt = "" Then Continue For
                    If Nxt.StartsWith("*") Then Exit For
                    Pat &= Nxt
                    If Not Pat.EndsWith(",") Then Exit For
                Next
                Ltt.AddRecord(ParseLinetype(Nam, Desc, Pat))
                If Not All Then Exit For
            Next
            If Not Found AndAlso Not All Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.UndefinedLineType, "eUndefinedLineType")
        End Sub

        ''' <summary>A linetype record from a .lin pattern line ("A,.5,-.25,["GAS",STANDARD,S=.1,X=-.1,Y=-.05],-.25").</summary>
        Private Function ParseLinetype(name As String, desc As String, pattern As String) As LinetypeTableRecord
            Dim Rec As New LinetypeTableRecord() With {.Name = name, .AsciiDescription = desc}
            Dim Parts As New List(Of String)
            Dim Depth As Integer = 0, Cur As New Text.StringBuilder()
            For Each C As Char In pattern
                If C = "["c Then Depth += 1
                If C = "]"c Then Depth -= 1
                If C = ","c AndAlso Depth = 0 Then Parts.Add(Cur.ToString().Trim()) : Cur.Clear() Else Cur.Append(C)
            Next
            If Cur.Length > 0 Then Parts.Add(Cur.ToString().Trim())
            If Parts.Count > 0 AndAlso Parts(0).Length = 1 AndAlso Char.IsLetter(Parts(0)(0)) Then Parts.RemoveAt(0)
            Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim Total As Double = 0
            For Each Part In Parts
                If Part.StartsWith("[") Then
                    If Rec.NumDashes = 0 Then Continue For
                    Dim Idx As Integer = Rec.NumDashes - 1
                    Dim Items As String() = Part.Trim("["c, "]"c).Split(","c)
                    Dim First As String = Items(0).Trim()
                    If First.StartsWith("""") Then
                        Rec.SetTextAt(Idx, First.Trim(""""c))
                        Dim StyNam As String = If(Items.Length > 1, Items(1).Trim(), "Standard")
                        Dim Sty As ObjectId = SymbolTableLookup(TextStyleTableId, StyNam)
                        If Sty.IsNull Then Sty = SymbolTableLookup(TextStyleTableId, "Standard")
                        Rec.SetShapeStyleAt(Idx, Sty)
                    Else
                        Rec.SetShapeNumberAt(Idx, 0)
                    End If
                    Dim OffX As Double = 0, OffY As Double = 0
                    For K As Integer = 2 To Items.Length - 1
                        Dim Kv As String() = Items(K).Split("="c)
                        If Kv.Length <> 2 Then Continue For
                        Dim V As Double
                        If Not Double.TryParse(Kv(1).Trim(), Globalization.NumberStyles.Float, Inv, V) Then Continue For
                        Select Case Kv(0).Trim().ToUpperInvariant()
                            Case "S" : Rec.SetShapeScaleAt(Idx, V)
                            Case "R", "U" : Rec.SetShapeRotationAt(Idx, V * Math.PI / 180.0) : Rec.SetShapeIsUcsOrientedAt(Idx, Kv(0).Trim().ToUpperInvariant() = "U")
                            Case "X" : OffX = V
                            Case "Y" : OffY = V
                        End Select
                    Next
                    Rec.SetShapeOffsetAt(Idx, New Vector2d(OffX, OffY))
                Else
                    Dim D As Double
                    If Double.TryParse(Part, Globalization.NumberStyles.Float, Inv, D) Then
                        Rec.NumDashes += 1
                        Rec.SetDashLengthAt(Rec.NumDashes - 1, D)
                        Total += Math.Abs(D)
                    End If
                End If
            Next
            Rec.PatternLength = Total
            Return Rec
        End Function

    End Class

    Public Enum DuplicateRecordCloning
        NotApplicable = 0
        Ignore = 1
        Replace = 2
        XrefMangleName = 3
        MangleName = 4
        MustBeEqual = 5
    End Enum

End Namespace
