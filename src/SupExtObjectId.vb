' Converts ObjectId values to and from handle strings, numbers and one-item or list containers,
' and chains Line and Arc entities into a polyline. Handle lookups go through the active
' document's database, either through the document manager or through SupExtDatabase.ActDbs.
' ToPolyline opens each id for read with GetObject.
Imports Teigha.DatabaseServices


Public Module SupExtObjectId

  <Extension()>
  Public Function AsString(ByVal PrcOid As ObjectId) As String
    ' Strips the parentheses that wrap the value in the ObjectId text form.
    Return PrcOid.ToString.Replace("(", "").Replace(")", "")
  End Function

  Public Function ObjHnd2Dec(ByVal HndStr As String) As Int64
    ' Parses a hexadecimal handle, so "1A" gives 26; ObjHnd2Str turns the number back into
    ' uppercase hexadecimal.
    Return Long.Parse(HndStr, System.Globalization.NumberStyles.HexNumber)
  End Function

  Public Function ObjHnd2Str(ByVal HndDec As Int64) As String
    Return HndDec.ToString("X")
  End Function

  Public Function HandleString(ByVal PrcOid As ObjectId) As String
    Return PrcOid.Handle.Value.ToString("X")
  End Function

  Public Function ToArray(ByVal PrcOid As ObjectId) As ObjectId()
    Return New ObjectId() {PrcOid}
  End Function

  <Extension()>
  Public Function ToCollection(ByVal PrcOid As ObjectId) As ObjectIdCollection
    Return New ObjectIdCollection(New ObjectId() {PrcOid})
  End Function

  <Extension()>
  Public Function ToList(ByVal PrcOid As ObjectId) As List(Of ObjectId)
    Return New List(Of ObjectId)(New ObjectId() {PrcOid})
  End Function
  
  Public Function ToInteger(ByVal PrcOid As ObjectId) As Integer
    Return System.Convert.ToInt32(PrcOid)
  End Function
  
  Public Function ObjHnd2ID(ByVal HndVal As Long) As Long
    ' Resolves the handle in the active document's database without creating an id, then reads the
    ' id's numeric text as a Long.
    Return CLng(IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.GetObjectId(False, New Teigha.DatabaseServices.Handle(HndVal), 0).ToString.Replace("(", "").Replace(")", ""))
  End Function

  ''' <summary>
  ''' Accepts a Handle, an Int32 taken as the raw id pointer, or a hexadecimal handle string. Any
  ''' other type leaves the result at ObjectId.Null.
  ''' </summary>
  Public Function ObjMix2Oid(ByVal ChkObj As Object) As ObjectId
    Dim ObjOid As ObjectId = ObjectId.Null
    If TypeOf ChkObj Is Teigha.DatabaseServices.Handle Then
      Dim ObjHan As Teigha.DatabaseServices.Handle = DirectCast(ChkObj, Teigha.DatabaseServices.Handle)
      ObjOid = SupExtDatabase.ActDbs.GetObjectId(False, ObjHan, 0)
    ElseIf TypeOf ChkObj Is Int32 Then
      ObjOid = New Teigha.DatabaseServices.ObjectId(New IntPtr(CInt(ChkObj)))
    ElseIf TypeOf ChkObj Is String Then
      If DotNetSupp.GenStrings.IsValid(ChkObj.ToString) Then
        If SupExtEditor.BitDepth(SupExtEditor.ActEdt) = 32 Then
          ' Apostrophes are removed first. The handle is then parsed as an Integer or a Long
          ' according to the editor's bit depth, and for any other depth the result stays Null.
          Dim IntVal As Integer = Integer.Parse(ChkObj.ToString.Replace("'", ""), System.Globalization.NumberStyles.HexNumber)
          SupExtDatabase.ActDbs.TryGetObjectId(New Teigha.DatabaseServices.Handle(IntVal), ObjOid)
        ElseIf SupExtEditor.BitDepth(SupExtEditor.ActEdt) = 64 Then
          Dim LngVal As Long = Long.Parse(ChkObj.ToString.Replace("'", ""), System.Globalization.NumberStyles.HexNumber)
          SupExtDatabase.ActDbs.TryGetObjectId(New Teigha.DatabaseServices.Handle(LngVal), ObjOid)
        End If
      End If
    End If
    Return ObjOid
  End Function
    
  Public Structure ObjectIdPair
    Public Item1 As ObjectId
    Public Item2 As ObjectId

    Public Sub New(ByVal ValOne As ObjectId, ByVal ValTwo As ObjectId)
      Item1 = ValOne
      Item2 = ValTwo
    End Sub
    
  End Structure

  <Extension()>
  Public Sub CheckAdd(ByVal ChkLst As List(Of ObjectId), ByVal AddOid As ObjectId)
    ' Adds only ids not already present, so the list holds no repeats; each call searches the list
    ' linearly.
    If Not ChkLst.Contains(AddOid) Then
      ChkLst.Add(AddOid)
    End If
  End Sub

  ''' <summary>
  ''' Works on a sorted copy, keeping the first id of each run of equal ids. When duplicates exist,
  ''' the caller's list is replaced by this sorted result; with no duplicates, or with fewer than
  ''' two items, the list is left as passed.
  ''' </summary>
  Public Sub PurgeDups(ByRef ChkLst As List(Of ObjectId))
    If ChkLst.Count > 1 Then 'need to find dupes
      Dim SrtLst As New List(Of Teigha.DatabaseServices.ObjectId)(ChkLst)
      SrtLst.Sort()
      Dim DupLst As New List(Of Teigha.DatabaseServices.ObjectId)(New Teigha.DatabaseServices.ObjectId() {SrtLst(0)})
      Dim LstOid As Teigha.DatabaseServices.ObjectId = DupLst(0)
      For Each NxtOid As Teigha.DatabaseServices.ObjectId In SrtLst
        If Not NxtOid.Equals(LstOid) Then
          DupLst.Add(NxtOid)
          LstOid = NxtOid
        End If
      Next
      If DupLst.Count < SrtLst.Count Then ChkLst = DupLst
    End If
  End Sub
  
  ''' <summary>
  ''' Chains Line and Arc entities end to end. Other entity types are ignored, segments that never
  ''' touch the chain are left out, and the list must hold at least one Line or Arc.
  ''' </summary>
  Public Function ToPolyline(ByVal ChkLst As List(Of ObjectId)) As Polyline
    Dim SegLst As New List(Of Segment)
    For Each SegOid As ObjectId In ChkLst
      Dim SegObj As Entity = DirectCast(SegOid.GetObject(OpenMode.ForRead), Entity)
      If TypeOf SegObj Is Arc Then
        Dim ArcObj As Arc = DirectCast(SegObj, Arc)
        SegLst.Add(New Segment(ArcObj.StartPoint, ArcObj.EndPoint, SupExtArc.Bulge(ArcObj)))
      ElseIf TypeOf SegObj Is Line Then
        Dim LinObj As Line = DirectCast(SegObj, Line)
        SegLst.Add(New Segment(LinObj.StartPoint, LinObj.EndPoint, 0))
      End If
    Next
    Dim CrvLst As New List(Of Segment)
    CrvLst.Add(SegLst(0))
    SegLst.RemoveAt(0)
    Dim NotVal As Boolean = False
    ' Each pass pulls in one segment that meets either end of the chain, reversing it when it
    ' touches by the same kind of end. Example: after (0,0)-(1,0), the line (1,1)-(1,0) meets by
    ' its end point and is appended as (1,0)-(1,1).
    Do Until NotVal
      Dim HitVal As Integer = -1
      Dim FstPth As Segment = CrvLst(0)
      Dim LstPth As Segment = CrvLst(CrvLst.Count - 1)
      For SegInx As Integer = 0 To SegLst.Count - 1
        Dim WrkPth As Segment = SegLst(SegInx)
        If SupExtPoint3d.FuzzEquals(WrkPth.EndPnt, FstPth.BegPnt, True) Then
          CrvLst.Insert(0, WrkPth)
          HitVal = SegInx
          Exit For
        ElseIf SupExtPoint3d.FuzzEquals(WrkPth.BegPnt, LstPth.EndPnt, True) Then
          CrvLst.Add(WrkPth)
          HitVal = SegInx
          Exit For
        ElseIf SupExtPoint3d.FuzzEquals(WrkPth.BegPnt, FstPth.BegPnt, True) Then
          CrvLst.Insert(0, WrkPth.Reversed())
          HitVal = SegInx
          Exit For
        ElseIf SupExtPoint3d.FuzzEquals(WrkPth.EndPnt, LstPth.EndPnt, True) Then
          CrvLst.Add(WrkPth.Reversed())
          HitVal = SegInx
          Exit For
        End If
      Next
      If HitVal > -1 Then 'pulled in one 
        SegLst.RemoveAt(HitVal)
        If SegLst.Count = 0 Then NotVal = True
      Else 'no match exit loop
        NotVal = True
      End If
    Loop
    If CrvLst.Count > 1 Then 'load up end to end segments
      Dim RetObj As New Teigha.DatabaseServices.Polyline(CrvLst.Count)
      RetObj.SetDatabaseDefaults()
      For SegInx As Integer = 0 To CrvLst.Count - 1
        Dim SegPth As Segment = CrvLst(SegInx)
        ' Each vertex takes its segment's start point and bulge, with Z dropped; only the last
        ' segment also adds its end point, with zero bulge.
        RetObj.AddVertexAt(SegInx, SupExtPoint3d.To2D(SegPth.BegPnt), SegPth.BulFac, 0, 0)
        If SegInx = CrvLst.Count - 1 Then
          RetObj.AddVertexAt(SegInx + 1, SupExtPoint3d.To2D(SegPth.EndPnt), 0, 0, 0)
        End If
      Next
      ' Closure uses exact equality rather than the fuzzy matching used for chaining; a closed
      ' chain drops the repeated end vertex.
      If CrvLst(CrvLst.Count - 1).EndPnt.Equals(CrvLst(0).BegPnt) Then
        RetObj.RemoveVertexAt(RetObj.NumberOfVertices - 1)
        RetObj.Closed = True
      End If
      Return RetObj
    Else
      ' A chain of fewer than two segments gives Nothing.
      Return Nothing
    End If
  End Function

  <Extension()>
  Public Function ToCollection(ByVal ChkLst As List(Of ObjectId)) As ObjectIdCollection
    ' An empty list gives a new, empty collection.
    If ChkLst.Count > 0 Then
      Return New ObjectIdCollection(ChkLst.ToArray)
    Else
      Return New ObjectIdCollection
    End If
  End Function

  Public Function ToArray(ByVal ChkCol As ObjectIdCollection) As ObjectId()
    Return ToList(ChkCol).ToArray
  End Function

  Public Function ToList(ByVal ChkCol As ObjectIdCollection) As List(Of ObjectId)
    Dim RetLst As New List(Of ObjectId)
    For Each ChkOid As ObjectId In ChkCol
      RetLst.Add(ChkOid)
    Next
    Return RetLst
  End Function
  
End Module
