Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtHatch
	''' <summary>
	''' Individua i Limiti e te Riproduce come Entità all'interno dello Spazio di Disegno
	''' </summary>
	''' <param name="HatObj">Tratteggio da cui Leggere i Limiti</param>
	''' <returns>Elenco delle Polilinee appena Inserite</returns>
	<Runtime.CompilerServices.Extension()>
	Public Function CreateBoundaries(HatObj As Hatch) As List(Of ObjectId)
		Dim AppOidLst As New List(Of ObjectId)
		' Needs a transaction already started on the hatch's database; without one TopTransaction
		' is Nothing and the next line fails.
		Dim ActTra As Transaction = HatObj.Database.TransactionManager.TopTransaction
		' The owner block is opened for write so the new boundaries land in the same space as the
		' hatch.
		Dim ActSpc As BlockTableRecord = ActTra.GetObject(HatObj.BlockId, OpenMode.ForWrite)

		For IndLop As Integer = 0 To HatObj.NumberOfLoops - 1
			Dim ActLop As HatchLoop = HatObj.GetLoopAt(IndLop)
			Dim LopTyp As HatchLoopTypes = HatObj.LoopTypeAt(IndLop)

			' Loop types are bit flags, so the Polyline bit is tested with And rather than by
			' equality.
			If (HatObj.LoopTypeAt(IndLop) And HatchLoopTypes.Polyline) = HatchLoopTypes.Polyline Then
				Dim PolDat As BulgeVertexCollection = ActLop.Polyline
				Dim VtxNum As Integer = PolDat.Count

				Using Polyli As Polyline = New Polyline(VtxNum)

					For IndVtx As Integer = 0 To PolDat.Count - 1
						Dim VtxObj As BulgeVertex = PolDat.Item(IndVtx)

						' Each vertex keeps the loop's own bulge; start and end widths are both
						' set to 1.
						Polyli.AddVertexAt(IndVtx, VtxObj.Vertex, VtxObj.Bulge, 1, 1)
					Next
					Polyli.Closed = True

					ActSpc.AppendEntity(Polyli)
					ActTra.AddNewlyCreatedDBObject(Polyli, True)
					AppOidLst.Add(Polyli.ObjectId)
				End Using

			Else
				Dim CstBlg As Double = 0
				Dim CurCol As Geometry.Curve2dCollection = ActLop.Curves

				If CurCol IsNot Nothing Then
					' Edges are chained in order: the first edge gives its start point and every
					' edge gives its end point. Only LineSegment2d and CircularArc2d edges are
					' read, so other curve kinds add no vertices.
					Using Polyli As New Polyline

						Call Polyli.SetPropertiesFrom(HatObj)

						For Each ELeCur As Geometry.Curve2d In CurCol
							If TypeOf (ELeCur) Is LineSegment2d Then
								Dim ActSeg As LineSegment2d = ELeCur

								If Polyli.NumberOfVertices = 0 Then
									Polyli.AddVertexAt(Polyli.NumberOfVertices, ActSeg.StartPoint, 0, 0, 0)
								End If

								Polyli.AddVertexAt(Polyli.NumberOfVertices, ActSeg.EndPoint, 0, 0, 0)
							ElseIf TypeOf (ELeCur) Is CircularArc2d Then
								Dim ActSeg As CircularArc2d = ELeCur

								If Polyli.NumberOfVertices = 0 Then
									Polyli.AddVertexAt(Polyli.NumberOfVertices, ActSeg.StartPoint, BulgeFromAngles(ActSeg.StartAngle, ActSeg.EndAngle, ActSeg.IsClockWise), 0, 0)
								End If
								CstBlg = BulgeFromAngles(ActSeg.StartAngle, ActSeg.EndAngle, ActSeg.IsClockWise)
								' An arc's bulge belongs to the vertex where the arc starts, which
								' is the last vertex added before its end point.
								Polyli.SetBulgeAt(Polyli.NumberOfVertices - 1, CstBlg)
								Polyli.AddVertexAt(Polyli.NumberOfVertices, ActSeg.EndPoint, 0, 0, 0)

							End If
						Next

						' A chain whose last point repeats the first drops the duplicate and is
						' marked closed. For example, edges A-B, B-C, C-A give vertices A, B, C, A
						' and end as a closed A, B, C. An open chain stays open.
						If Polyli.NumberOfVertices > 0 AndAlso Polyli.GetPoint2dAt(Polyli.NumberOfVertices - 1) = Polyli.GetPoint2dAt(0) Then
							Polyli.RemoveVertexAt(Polyli.NumberOfVertices - 1)
							Polyli.Closed = True
						End If

						ActSpc.AppendEntity(Polyli)
						ActTra.AddNewlyCreatedDBObject(Polyli, True)
						AppOidLst.Add(Polyli.ObjectId)
					End Using
				End If

			End If
		Next

		Return AppOidLst
	End Function

	''' <summary>
	''' Converte il Tratteggio in Polilinee
	''' </summary>
	''' <param name="HatObj">Tratteggio da analizzare</param>
	''' <returns>Lista delle coppie di Polilinee con codice di </returns>
	<Extension()>
	Public Function ToPolylines(HatObj As Hatch) As List(Of KeyValuePair(Of String, Polyline))
        Dim LimLst As New List(Of KeyValuePair(Of String, Polyline))

        For IndLop As Integer = 0 To HatObj.NumberOfLoops - 1
			Dim ActTyp As HatchLoopTypes = HatObj.LoopTypeAt(IndLop)
			Dim ActLop As HatchLoop = HatObj.GetLoopAt(IndLop)

			If (HatObj.LoopTypeAt(IndLop) And HatchLoopTypes.Polyline) = HatchLoopTypes.Polyline Then
				Dim PolDat As BulgeVertexCollection = ActLop.Polyline
				Dim VtxNum As Integer = PolDat.Count
				' Unlike in CreateBoundaries, these polylines are never added to a database, so
				' the caller owns them.
				Dim PolLim As Polyline = New Polyline(VtxNum)

				For IndVtx As Integer = 0 To PolDat.Count - 1
					Dim VtxObj As BulgeVertex = PolDat.Item(IndVtx)

					PolLim.AddVertexAt(IndVtx, VtxObj.Vertex, VtxObj.Bulge, 1, 1)
				Next
				PolLim.Closed = True

				' HatchLoopTypes.ToString lists every set flag, so any loop carrying the External
				' flag is tagged O and all others I.
				Dim StrTyp As String = IIf(ActLop.LoopType.ToString.Contains("External"), "O", "I")

				LimLst.Add(New KeyValuePair(Of String, Polyline)(StrTyp, PolLim))
			Else
				Dim CstBlg As Double = 0
				Dim CurCol As Geometry.Curve2dCollection = ActLop.Curves

				If CurCol IsNot Nothing Then
					Dim LimLin As New Polyline
					Dim StrTyp As String

					Call LimLin.SetPropertiesFrom(HatObj)

					For Each ELeCur As Geometry.Curve2d In CurCol
						If TypeOf (ELeCur) Is LineSegment2d Then
							Dim ActSeg As LineSegment2d = ELeCur

							If LimLin.NumberOfVertices = 0 Then
								LimLin.AddVertexAt(LimLin.NumberOfVertices, ActSeg.StartPoint, 0, 0, 0)
							End If

							LimLin.AddVertexAt(LimLin.NumberOfVertices, ActSeg.EndPoint, 0, 0, 0)
						ElseIf TypeOf (ELeCur) Is CircularArc2d Then
							Dim ActSeg As CircularArc2d = ELeCur

							If LimLin.NumberOfVertices = 0 Then
								LimLin.AddVertexAt(LimLin.NumberOfVertices, ActSeg.StartPoint, BulgeFromAngles(ActSeg.StartAngle, ActSeg.EndAngle, ActSeg.IsClockWise), 0, 0)
							End If
							CstBlg = BulgeFromAngles(ActSeg.StartAngle, ActSeg.EndAngle, ActSeg.IsClockWise)
							LimLin.SetBulgeAt(LimLin.NumberOfVertices - 1, CstBlg)
							LimLin.AddVertexAt(LimLin.NumberOfVertices, ActSeg.EndPoint, 0, 0, 0)

						End If
					Next

					If LimLin.NumberOfVertices > 0 AndAlso LimLin.GetPoint2dAt(LimLin.NumberOfVertices - 1) = LimLin.GetPoint2dAt(0) Then
						LimLin.RemoveVertexAt(LimLin.NumberOfVertices - 1)
						LimLin.Closed = True
					End If

					StrTyp = IIf(ActLop.LoopType.ToString.Contains("External"), "O", "I")
                    LimLst.Add(New KeyValuePair(Of String, Polyline)(StrTyp, LimLin))
                End If
			End If
		Next

        LimLst.Sort(AddressOf StringPolyline)

        Return LimLst
	End Function

	''' <summary>
	''' Converte il Tratteggio in Polilinee
	''' </summary>
	''' <param name="HatObj">Tratteggio da analizzare</param>
	''' <returns>Lista delle coppie di Polilinee con codice di </returns>
	<Extension()>
	Public Function ToSegments(HatObj As Hatch) As List(Of Segment)
		Dim HatSegLst As New List(Of Segment)

		' A hatch whose pattern name contains SOLID, in any letter case, yields an empty list.
		If Not HatObj.PatternName.ToUpper.Contains("SOLID") Then
			Dim ExpDbs As New DBObjectCollection

			HatObj.Explode(ExpDbs)

			If ExpDbs.Count > 0 Then
				For Each EleDbs As DBObject In ExpDbs
					' Only Line pieces of the exploded pattern become segments; other pieces are
					' left in the collection.
					If TypeOf EleDbs Is Line Then
						Using GenEnt As Line = EleDbs
							HatSegLst.Add(New Segment(GenEnt.StartPoint, GenEnt.EndPoint))
						End Using
					End If
				Next
			End If
		End If
		Return HatSegLst
	End Function

	''' <summary>
	''' The bulge is the tangent of a quarter of the arc's sweep. When the start angle exceeds the
	''' end, 8*Atan(1), which is 2π, is taken off the start so the sweep stays positive. For
	''' example, start 3π/2 and end π/2 give a start of −π/2, a sweep of π and a bulge of tan(π/4) =
	''' 1, a half circle. Clockwise arcs get the negated value.
	''' </summary>
	Private Function BulgeFromAngles(StartAngle As Double, EndAngle As Double, ClkWis As Boolean) As Double
		Dim RitVal As Double = 0
		Dim StrAng As Double

		If StartAngle > EndAngle Then
			StrAng = StartAngle - 8 * Math.Atan(1)
		Else
			StrAng = StartAngle
		End If

		RitVal = Math.Tan((EndAngle - StrAng) / 4)
		If ClkWis Then RitVal = -RitVal

		Return RitVal
	End Function

    ''' <summary>
    ''' Compares by key only, using VB string comparison, for use by List.Sort in ToPolylines.
    ''' </summary>
    Public Function StringPolyline(PntOne As KeyValuePair(Of String, Polyline), PntTwo As KeyValuePair(Of String, Polyline)) As Integer
        If PntOne.Key = PntTwo.Key Then
            Return 0
        ElseIf PntOne.Key < PntTwo.Key Then
            Return -1
        ElseIf PntOne.Key > PntTwo.Key Then
            Return 1
        Else
            Return 1
        End If
    End Function

End Module
