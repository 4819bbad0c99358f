' Stand-in for the CAD host (not the real host API): the drawing database, held in memory.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Partial Public Class ObjectEventArgs
        Inherits EventArgs
        Public ReadOnly Property DBObject As DBObject
        Public Sub New(obj As DBObject)
            DBObject = obj
        End Sub
    End Class

    Public Delegate Sub ObjectEventHandler(sender As Object, e As ObjectEventArgs)

    ''' <summary>The saved state of a drawing besides its objects: table and dictionary ids and header variables.</summary>
    Friend NotInheritable Class DbHeader
        Friend BlockTableId, LayerTableId, LinetypeTableId, TextStyleTableId, RegAppTableId, DimStyleTableId, ViewTableId As ObjectId
        Friend NamedObjectsDictionaryId, GroupDictionaryId, MLStyleDictionaryId, TableStyleDictionaryId, LayoutDictionaryId As ObjectId
        Friend ModelSpaceId, PaperSpaceId, CurrentSpaceId As ObjectId
        Friend Clayer, Celtype, Textstyle, Dimstyle, Tablestyle, CmlstyleID As ObjectId
        Friend Cecolor As Teigha.Colors.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByLayer, 256)
        Friend Textsize As Double = 0.2
        Friend Dimscale As Double = 1.0
        Friend Cmlscale As Double = 1.0
        Friend Cmljust As Integer = 0
        Friend Ltscale As Double = 1.0
        Friend Insbase As Point3d = Point3d.Origin
        Friend Extmin As New Point3d(1.0E+20, 1.0E+20, 1.0E+20)
        Friend Extmax As New Point3d(-1.0E+20, -1.0E+20, -1.0E+20)
        Friend Lunits As Integer = 2
        Friend Luprec As Integer = 4
        Friend Insunits As UnitsValue = UnitsValue.Inches
        Friend Regenmode As Boolean = True
        Friend FingerprintGuid As String = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        Friend SummaryInfo As New DatabaseSummaryInfo()
        Friend Thumbnail As System.Drawing.Bitmap
        Friend NextHandle As Long = 1
    End Class

    ''' <summary>
    ''' A drawing: its objects by handle, the symbol tables, the named objects dictionary and the
    ''' header values. Objects are opened through transactions, which roll back what they changed
    ''' unless committed.
    ''' </summary>
    Partial Public Class Database
        Implements IDisposable

        Private Objs As New Dictionary(Of Long, DBObject)
        Private Hdr As New DbHeader()

        Public ReadOnly Property TransactionManager As TransactionManager

        Public Event ObjectOpenedForModify As ObjectEventHandler
        Public Event ObjectAppended As ObjectEventHandler
        Public Event ObjectErased As ObjectEventHandler

        Public ReadOnly Property BlockTableId As ObjectId
            Get
                Return Hdr.BlockTableId
            End Get
        End Property

        Public ReadOnly Property LayerTableId As ObjectId
            Get
                Return Hdr.LayerTableId
            End Get
        End Property

        Public ReadOnly Property LinetypeTableId As ObjectId
            Get
                Return Hdr.LinetypeTableId
            End Get
        End Property

        Public ReadOnly Property TextStyleTableId As ObjectId
            Get
                Return Hdr.TextStyleTableId
            End Get
        End Property

        Public ReadOnly Property RegAppTableId As ObjectId
            Get
                Return Hdr.RegAppTableId
            End Get
        End Property

        Public ReadOnly Property DimStyleTableId As ObjectId
            Get
                Return Hdr.DimStyleTableId
            End Get
        End Property

        Public ReadOnly Property ViewTableId As ObjectId
            Get
                Return Hdr.ViewTableId
            End Get
        End Property

        Public ReadOnly Property NamedObjectsDictionaryId As ObjectId
            Get
                Return Hdr.NamedObjectsDictionaryId
            End Get
        End Property

        ''' <summary>The ACAD_GROUP dictionary of the named objects dictionary.</summary>
        Public ReadOnly Property GroupDictionaryId As ObjectId
            Get
                Return Hdr.GroupDictionaryId
            End Get
        End Property

        Public ReadOnly Property MLStyleDictionaryId As ObjectId
            Get
                Return Hdr.MLStyleDictionaryId
            End Get
        End Property

        Public ReadOnly Property TableStyleDictionaryId As ObjectId
            Get
                Return Hdr.TableStyleDictionaryId
            End Get
        End Property

        Public ReadOnly Property LayoutDictionaryId As ObjectId
            Get
                Return Hdr.LayoutDictionaryId
            End Get
        End Property

        ''' <summary>Model space's block table record.</summary>
        Public ReadOnly Property ModelSpaceId As ObjectId
            Get
                Return Hdr.ModelSpaceId
            End Get
        End Property

        Public ReadOnly Property PaperSpaceId As ObjectId
            Get
                Return Hdr.PaperSpaceId
            End Get
        End Property

        Public Property CurrentSpaceId As ObjectId
            Get
                Return Hdr.CurrentSpaceId
            End Get
            Set(value As ObjectId)
                Hdr.CurrentSpaceId = value
            End Set
        End Property

        ''' <summary>The current layer.</summary>
        Public Property Clayer As ObjectId
            Get
                Return Hdr.Clayer
            End Get
            Set(value As ObjectId)
                Hdr.Clayer = value
            End Set
        End Property

        ''' <summary>Layer "0".</summary>
        Public ReadOnly Property LayerZero As ObjectId
            Get
                Return SymbolTableLookup(Hdr.LayerTableId, "0")
            End Get
        End Property

        ''' <summary>The current linetype.</summary>
        Public Property Celtype As ObjectId
            Get
                Return Hdr.Celtype
            End Get
            Set(value As ObjectId)
                Hdr.Celtype = value
            End Set
        End Property

        ''' <summary>The current text style.</summary>
        Public Property Textstyle As ObjectId
            Get
                Return Hdr.Textstyle
            End Get
            Set(value As ObjectId)
                Hdr.Textstyle = value
            End Set
        End Property

        ''' <summary>The current dimension style.</summary>
        Public Property Dimstyle As ObjectId
            Get
                Return Hdr.Dimstyle
            End Get
            Set(value As ObjectId)
                Hdr.Dimstyle = value
            End Set
        End Property

        ''' <summary>The current table style.</summary>
        Public Property Tablestyle As ObjectId
            Get
                Return Hdr.Tablestyle
            End Get
            Set(value As ObjectId)
                Hdr.Tablestyle = value
            End Set
        End Property

        ''' <summary>The current multiline style.</summary>
        Public Property CmlstyleID As ObjectId
            Get
                Return Hdr.CmlstyleID
            End Get
            Set(value As ObjectId)
                Hdr.CmlstyleID = value
            End Set
        End Property

        ''' <summary>The current entity colour.</summary>
        Public Property Cecolor As Teigha.Colors.Color
            Get
                Return Hdr.Cecolor
            End Get
            Set(value As Teigha.Colors.Color)
                Hdr.Cecolor = value
            End Set
        End Property

        Public Property Textsize As Double
            Get
                Return Hdr.Textsize
            End Get
            Set(value As Double)
                Hdr.Textsize = value
            End Set
        End Property

        Public Property Dimscale As Double
            Get
                Return Hdr.Dimscale
            End Get
            Set(value As Double)
                Hdr.Dimscale = value
            End Set
        End Property

        Public Property Cmlscale As Double
            Get
                Return Hdr.Cmlscale
            End Get
            Set(value As Double)
                Hdr.Cmlscale = value
            End Set
        End Property

        ''' <summary>The current multiline justification (0 top, 1 zero, 2 bottom).</summary>
        Public Property Cmljust As Integer
            Get
                Return Hdr.Cmljust
            End Get
            Set(value As Integer)
                Hdr.Cmljust = value
            End Set
        End Property

        Public Property Ltscale As Double
            Get
                Return Hdr.Ltscale
            End Get
            Set(value As Double)
                Hdr.Ltscale = value
            End Set
        End Property

        Public Property Insbase As Point3d
            Get
                Return Hdr.Insbase
            End Get
            Set(value As Point3d)
                Hdr.Insbase = value
            End Set
        End Property

        ''' <summary>The lower corner of the drawing's extents, as last stored (see UpdateExt).</summary>
        Public Property Extmin As Point3d
            Get
                Return Hdr.Extmin
            End Get
            Set(value As Point3d)
                Hdr.Extmin = value
            End Set
        End Property

        Public Property Extmax As Point3d
            Get
                Return Hdr.Extmax
            End Get
            Set(value As Point3d)
                Hdr.Extmax = value
            End Set
        End Property

        ''' <summary>Linear units: 1 scientific, 2 decimal, 3 engineering, 4 architectural, 5 fractional.</summary>
        Public Property Lunits As Integer
            Get
                Return Hdr.Lunits
            End Get
            Set(value As Integer)
                Hdr.Lunits = value
            End Set
        End Property

        ''' <summary>Decimal places of linear units.</summary>
        Public Property Luprec As Integer
            Get
                Return Hdr.Luprec
            End Get
            Set(value As Integer)
                Hdr.Luprec = value
            End Set
        End Property

        Public Property Insunits As UnitsValue
            Get
                Return Hdr.Insunits
            End Get
            Set(value As UnitsValue)
                Hdr.Insunits = value
            End Set
        End Property

        Public Property Regenmode As Boolean
            Get
                Return Hdr.Regenmode
            End Get
            Set(value As Boolean)
                Hdr.Regenmode = value
            End Set
        End Property

        ''' <summary>The drawing's identity, in braces; it is kept when the drawing is saved and read back.</summary>
        Public ReadOnly Property FingerprintGuid As String
            Get
                Return Hdr.FingerprintGuid
            End Get
        End Property

        Public Property SummaryInfo As DatabaseSummaryInfo
            Get
                Return Hdr.SummaryInfo
            End Get
            Set(value As DatabaseSummaryInfo)
                Hdr.SummaryInfo = value
            End Set
        End Property

        Public Property ThumbnailBitmap As System.Drawing.Bitmap
            Get
                Return Hdr.Thumbnail
            End Get
            Set(value As System.Drawing.Bitmap)
                Hdr.Thumbnail = value
            End Set
        End Property

        ''' <summary>The file the drawing was read from or last saved to.</summary>
        Public Property Filename As String = ""

        Public Sub New()
            Me.New(True, True)
        End Sub

        ''' <summary>A new drawing: with buildDefaultDrawing its tables hold the standard records, else it is empty for ReadDwgFile.</summary>
        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            ' The noDocument argument is ignored in this stub; in the host it decides whether the
            ' new database is tied to the current document.
            TransactionManager = New TransactionManager(Me)
            If buildDefaultDrawing Then BuildDefault()
        End Sub

        ''' <summary>The standard contents of a new drawing.</summary>
        Private Sub BuildDefault()
            Dim Bt As New BlockTable()
            Hdr.BlockTableId = AddObject(Bt, ObjectId.Null)
            Dim Lay As New LayerTable()
            Hdr.LayerTableId = AddObject(Lay, ObjectId.Null)
            Dim Ltt As New LinetypeTable()
            Hdr.LinetypeTableId = AddObject(Ltt, ObjectId.Null)
            Dim Tst As New TextStyleTable()
            Hdr.TextStyleTableId = AddObject(Tst, ObjectId.Null)
            Dim Vt As New ViewTable()
            Hdr.ViewTableId = AddObject(Vt, ObjectId.Null)
            Dim Rat As New RegAppTable()
            Hdr.RegAppTableId = AddObject(Rat, ObjectId.Null)
            Dim Dst As New DimStyleTable()
            Hdr.DimStyleTableId = AddObject(Dst, ObjectId.Null)

            Hdr.Celtype = Ltt.AddRecord(New LinetypeTableRecord() With {.Name = "ByLayer"})
            Ltt.AddRecord(New LinetypeTableRecord() With {.Name = "ByBlock"})
            Dim ContId As ObjectId = Ltt.AddRecord(New LinetypeTableRecord() With {.Name = "Continuous", .AsciiDescription = "Solid line"})
            Hdr.Clayer = Lay.AddRecord(New LayerTableRecord() With {.Name = "0"})
            DirectCast(Lookup(Hdr.Clayer.H), LayerTableRecord).LinetypeObjectId = ContId
            Hdr.Textstyle = Tst.AddRecord(New TextStyleTableRecord() With {.Name = "Standard", .FileName = "txt"})
            Rat.AddRecord(New RegAppTableRecord() With {.Name = "ACAD"})
            Hdr.Dimstyle = Dst.AddRecord(New DimStyleTableRecord() With {.Name = "Standard"})

            Dim Nod As New DBDictionary()
            Hdr.NamedObjectsDictionaryId = AddObject(Nod, ObjectId.Null)
            Hdr.GroupDictionaryId = Nod.SetAt("ACAD_GROUP", New DBDictionary())
            Dim MlDic As New DBDictionary()
            Hdr.MLStyleDictionaryId = Nod.SetAt("ACAD_MLINESTYLE", MlDic)
            Dim StdMl As New MlineStyle() With {.Name = "Standard"}
            StdMl.Elements.Add(New MlineStyleElement(0.5, Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByLayer, 256), Hdr.Celtype), True)
            StdMl.Elements.Add(New MlineStyleElement(-0.5, Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByLayer, 256), Hdr.Celtype), True)
            Hdr.CmlstyleID = MlDic.SetAt("Standard", StdMl)
            Dim TsDic As New DBDictionary()
            Hdr.TableStyleDictionaryId = Nod.SetAt("ACAD_TABLESTYLE", TsDic)
            Hdr.Tablestyle = TsDic.SetAt("Standard", New TableStyle() With {.Name = "Standard"})
            Dim LoDic As New DBDictionary()
            Hdr.LayoutDictionaryId = Nod.SetAt("ACAD_LAYOUT", LoDic)

            Dim Ms As New BlockTableRecord() With {.Name = BlockTableRecord.ModelSpace}
            Hdr.ModelSpaceId = Bt.AddRecord(Ms)
            Dim Ps As New BlockTableRecord() With {.Name = BlockTableRecord.PaperSpace}
            Hdr.PaperSpaceId = Bt.AddRecord(Ps)
            Hdr.CurrentSpaceId = Hdr.ModelSpaceId
            Dim MsLo As New Layout() With {.LayoutName = "Model", .TabOrder = 0}
            Ms.LayoutId = LoDic.SetAt("Model", MsLo)
            MsLo.BlockTableRecordId = Hdr.ModelSpaceId
            Dim PsLo As New Layout() With {.LayoutName = "Layout1", .TabOrder = 1}
            Ps.LayoutId = LoDic.SetAt("Layout1", PsLo)
            PsLo.BlockTableRecordId = Hdr.PaperSpaceId
        End Sub

        ''' <summary>Puts a new object in the drawing under the next handle.</summary>
        Friend Function AddObject(obj As DBObject, owner As ObjectId) As ObjectId
            If Not obj.ObjectId.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.AlreadyInDb)
            Dim Id As New ObjectId(Me, Hdr.NextHandle)
            Hdr.NextHandle += 1
            Objs(Id.H) = obj
            obj.SetIdentity(Id, owner)
            obj.OpenedAs = OpenMode.ForWrite
            TransactionManager.TopTransaction?.RecordAdded(Id)
            obj.AddedToDatabase()
            RaiseEvent ObjectAppended(Me, New ObjectEventArgs(obj))
            Return Id
        End Function

        Friend Function Lookup(handle As Long) As DBObject
            Dim Obj As DBObject = Nothing
            Objs.TryGetValue(handle, Obj)
            Return Obj
        End Function

        ''' <summary>Puts an object back as it was (undo), or takes it away when it was new.</summary>
        Friend Sub Restore(handle As Long, obj As DBObject)
            If obj Is Nothing Then Objs.Remove(handle) Else Objs(handle) = obj
        End Sub

        ''' <summary>Every object of the drawing, in handle order.</summary>
        Friend Function AllObjects() As IEnumerable(Of DBObject)
            Return Objs.OrderBy(Function(Kv) Kv.Key).Select(Function(Kv) Kv.Value).ToList()
        End Function

        Friend Function OpenObject(id As ObjectId, mode As OpenMode, openErased As Boolean, trn As Transaction) As DBObject
            Dim Obj As DBObject = Lookup(id.H)
            If Obj Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.UnknownHandle)
            If Obj.IsErased AndAlso Not openErased Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.WasErased)
            If mode = OpenMode.ForWrite Then
                trn?.RecordModified(Obj)
                Obj.OpenedAs = OpenMode.ForWrite
                RaiseEvent ObjectOpenedForModify(Me, New ObjectEventArgs(Obj))
            ElseIf Obj.OpenedAs <> OpenMode.ForWrite OrElse Not TransactionManager.HoldsForWrite(id.H) Then
                ' An object a live transaction already opened for write stays write-enabled.
                Obj.OpenedAs = mode
            End If
            Return Obj
        End Function

        Friend Sub RaiseErased(obj As DBObject)
            RaiseEvent ObjectErased(Me, New ObjectEventArgs(obj))
        End Sub

        ''' <summary>The id of a named record of a symbol table, or Null.</summary>
        Friend Function SymbolTableLookup(tableId As ObjectId, name As String) As ObjectId
            Dim Tbl As SymbolTable = TryCast(Lookup(tableId.H), SymbolTable)
            If Tbl Is Nothing OrElse tableId.IsNull Then Return ObjectId.Null
            Return Tbl.Find(name)
        End Function

        Friend Function RegAppNameExists(name As String) As Boolean
            Return Not SymbolTableLookup(Hdr.RegAppTableId, name).IsNull
        End Function

        ''' <summary>The id of the object with this handle, or Null.</summary>
        Public Function GetObjectId(createIfNotFound As Boolean, objHandle As Handle, identifier As Integer) As ObjectId
            ' In this stub createIfNotFound and identifier are ignored, so a handle with no object
            ' always gives Null; in the host, createIfNotFound set to True makes an id for such a
            ' handle instead.
            If Lookup(objHandle.Value) Is Nothing Then Return ObjectId.Null
            Return New ObjectId(Me, objHandle.Value)
        End Function

        ''' <summary>Looks a handle up; False when no object of the drawing has it.</summary>
        Public Function TryGetObjectId(objHandle As Handle, ByRef id As ObjectId) As Boolean
            id = GetObjectId(False, objHandle, 0)
            Return Not id.IsNull
        End Function

        ''' <summary>Puts an object that has no owner (a field, say) in the drawing.</summary>
        Public Function AddDBObject(obj As DBObject) As ObjectId
            Return AddObject(obj, ObjectId.Null)
        End Function

        ''' <summary>
        ''' Dispose does nothing in this stub, unlike the host's Database, whose Dispose releases
        ''' the drawing it holds.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
