' Lets the user pick an object, edits text-along-curve settings in a dialog and stores them as
' extended data on a block reference, and lays text out one character at a time along a curve.
' ObjectText reads settings already held under "DSMW_UPDATE" on a picked block reference, or else
' seeds the dialog from the database's current text style and size. On OK it reuses that block or
' inserts a new anonymous block at the pick point, then writes the XData and calls the update
' routine. Text turns a TextParameters value, which carries the same settings, into rotated
' single-character DBText objects.
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports GizmoSupp.SupExtEditor
Imports GizmoSupp.SupExtDatabase
Imports GizmoSupp.SupExtPoint3d
Imports GizmoSupp.SupExtVector3d
Imports GizmoSupp.SupExtCurve
Imports GizmoSupp.SupExtObjectId
Imports DotNetSupp.GenBoolean
Imports DotNetSupp.GenMath

Public Module DrwTxtAlong
    ''____________________________________________________________________
    ''    Sub:      ObjectText
    ''
    ''    Purpose:  Draws text along Curve or Line
    ''____________________________________________________________________
    Public Sub ObjectText()
        Dim Edt As Editor
        Dim Pin As Point3d
        Dim EntRes As IntelliCAD.EditorInput.PromptEntityResult
        Dim EntOpt As IntelliCAD.EditorInput.PromptEntityOptions
        Dim Ent As Entity
        Dim Br As BlockReference
        Dim Btr As BlockTableRecord
        Dim Txs As TextStyleTableRecord
        Dim Enm As KeyValuePair(Of String, ObjectId)
        Dim Dct As Dictionary(Of String, ObjectId)

        ''Initialize
        Edt = ActEdt()
        Edt.SetCommandHelp("")

        ''Get entity
        EntOpt = New PromptEntityOptions(vbCrLf & "DS> Select Existing Text or Linear Object at Start Point:")
        EntRes = Edt.GetEntity(EntOpt)
        ' Any status other than 5100 ends the command before a transaction is opened.
        If EntRes.Status <> 5100 Then Exit Sub

        ''Get parameters
        Using Dlg As DrwTxtAlongForm = New DrwTxtAlongForm
            ' One transaction covers reading the picked entity, the style lookup and any new
            ' block, and it is committed even when the dialog is cancelled.
            Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction
                ''Get modelspace
                Btr = ModelSpace(ActDbs, OpenMode.ForWrite)

                ''Add styles to combobox
                Dct = StyleDictionary(ActDbs, False)
                ' Dct maps style names to ids; the combo text is later looked up in it to get the
                ' handle to store, so the chosen text must be one of these keys.
                For Each Enm In Dct
                    Dlg.TxtSty.Items.Add(Enm.Key)
                Next

                ''Read existing XData
                Br = Nothing
                Ent = EntRes.ObjectId.GetObject(OpenMode.ForWrite)
                If TypeOf Ent Is BlockReference AndAlso Ent.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then
                    ' Element 0 is the application name; the indexes below follow the order the
                    ' values are written further down, so both lists must change together.
                    Dim DatAra As Array = Ent.GetXDataForApplication("DSMW_UPDATE").AsArray
                    Dim TxtStr As String = CStr(CType(DatAra(1), TypedValue).Value)
                    Dlg.TxtStr.Text = CStr(CType(DatAra(2), TypedValue).Value)
                    ' The line position is stored one-based while the combo index is zero-based,
                    ' hence minus one here and plus one when writing.
                    Dlg.LinPos.SelectedIndex = CInt(CType(DatAra(3), TypedValue).Value - 1)
                    Dlg.SpcFac.Value = CDec(CType(DatAra(4), TypedValue).Value)
                    Dlg.TxtHgt.Value = CDec(CType(DatAra(5), TypedValue).Value)
                    Dim TxtSty As ObjectId = ObjMix2Oid(CType(DatAra(6), TypedValue).Value.ToString)
                    Txs = TxtSty.GetObject(OpenMode.ForRead)
                    Dlg.TxtSty.Text = Txs.Name
                    Dlg.TxtRev.Checked = CBool(CType(DatAra(7), TypedValue).Value)
                    Dlg.VerOfs.Value = CDec(CType(DatAra(8), TypedValue).Value)
                Else
                    ''Initialize
                    Txs = ActDbs.Textstyle.GetObject(OpenMode.ForRead)
                    Dlg.TxtStr.Text = ""
                    Dlg.LinPos.SelectedIndex = 0
                    Dlg.TxtSty.Text = Txs.Name
                    Dlg.TxtHgt.Value = CDec(ActDbs.Textsize)
                    Dlg.TxtRev.Checked = False
                    ' Defaults scale with text height; at a height of 2.5 the spacing factor
                    ' becomes 0.0625 and the vertical offset 0.625.
                    Dlg.SpcFac.Value = CDec(CDbl(Dlg.TxtHgt.Value) * 0.025)
                    Dlg.VerOfs.Value = CDec(CDbl(Dlg.TxtHgt.Value) * 0.25)
                    If Diagnostics.Debugger.IsAttached Then Dlg.TxtStr.Text = "1600 Pennsylvania Avenue"
                End If

                ''Show dialog
                Dlg.ShowDialog()
                If Dlg.DialogResult = DialogResult.OK Then

                    ''Edit or open BlockReference
                    If TypeOf Ent Is BlockReference AndAlso Ent.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then
                        ' The same XData test as when reading decides whether the tagged block is
                        ' updated in place or a new block is created, so reopening a tagged block
                        ' does not add a second one.
                        Br = CType(Ent, BlockReference)
                    Else
                        Pin = EntRes.PickedPoint
                        Br = New BlockReference(Pin, BlockAddAnon(ActDbs).ObjectId)
                        Br.SetDatabaseDefaults()
                        Btr.AppendEntity(Br)
                        Trn.AddNewlyCreatedDBObject(Br, True)
                    End If

                    ''Extended data
                    RegAppAdd(ActDbs, "DSMW_UPDATE")
                    ' Group codes follow DXF extended data: 1001 application name, 1000 strings,
                    ' 1070 16-bit integers, 1040 reals and 1005 a handle; the style is kept by
                    ' handle and turned back into an id with ObjMix2Oid when read.
                    Dim ResBuf As ResultBuffer = New ResultBuffer
                    ResBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))
                    ResBuf.Add(New TypedValue(1000, "TAO"))
                    ResBuf.Add(New TypedValue(1000, Dlg.TxtStr.Text))
                    ResBuf.Add(New TypedValue(1070, Dlg.LinPos.SelectedIndex + 1))
                    ResBuf.Add(New TypedValue(1040, Dlg.SpcFac.Value))
                    ResBuf.Add(New TypedValue(1040, Dlg.TxtHgt.Value))
                    ResBuf.Add(New TypedValue(1005, Dct(Dlg.TxtSty.Text).Handle))
                    ResBuf.Add(New TypedValue(1070, GenStrings.ToInteger(Dlg.TxtRev.Checked)))
                    ResBuf.Add(New TypedValue(1040, Dlg.VerOfs.Value))
                    ' Assigning XData replaces this application's data on the block with the
                    ' buffer just built.
                    Br.XData = ResBuf

                    ''Update
                    AppCommand.ObjectUpdate(Br.ObjectId)
                End If
                Trn.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Places one DBText per non-space character of DrwStr, starting at the curve distance of
    ''' InsPnt; spaces produce no object but still advance, and the objects are returned without
    ''' being appended to a database here.
    ''' </summary>
    Public Function Text(ByVal CrvObj As Curve,
                         ByVal InsPnt As Point3d,
                         ByVal TxtPrm As TextParameters) As List(Of DBText)

        Dim AlgSty As List(Of DBText)
        Dim MaxWdt As Double
        Dim ChrDct As Dictionary(Of String, Single)
        Dim ChrWdt As Double
        Dim ChrLoc As Point3d
        Dim ChrBeg As Double
        Dim ChrDrc As Double
        Dim ChrStr As String
        Dim ChrTxt As DBText
        Dim ChrInv As Boolean

        ''Initialize
        AlgSty = New List(Of DBText)
        MaxWdt = 0.0
        ChrDct = New Dictionary(Of String, Single)

        ''Get maximum stringwidth
        For Idx As Integer = 0 To TxtPrm.DrwStr.Length - 1
            ' The first pass measures each distinct non-space character with a temporary DBText at
            ' the origin, taking its extents' maximum X as its width; the widest becomes MaxWdt.
            ChrWdt = 0.0
            ChrStr = TxtPrm.DrwStr.Substring(Idx, 1)
            If ChrStr.Equals(" ") Then Continue For
            Using ChrTmp As DBText = New DBText
                ChrTmp.TextStyleId = TxtPrm.TxtSty
                ChrTmp.TextString = ChrStr
                ChrTmp.Height = TxtPrm.TxtHgt
                ChrWdt = Math.Abs(ChrTmp.GeometricExtents.MaxPoint.X)
                MaxWdt = Math.Max(MaxWdt, ChrWdt)
                If Not ChrDct.ContainsKey(ChrStr) Then ChrDct.Add(ChrStr, ChrWdt)
            End Using
        Next

        ''Initialize
        ChrWdt = 0.0
        ChrDrc = 0.0
        ChrLoc = InsPnt
        ' ChrBeg is a distance along the curve, from which each character's location and direction
        ' are recomputed.
        ChrBeg = CrvObj.GetDistAtPoint(InsPnt)

        ''Draw chars
        For Idx As Integer = 0 To TxtPrm.DrwStr.Length - 1
            ChrInv = False
            ' Forward text stops once the distance passes 99 percent of the 2D length and reversed
            ' text once it falls under 1 percent; on a curve 100 long that is 99 and 1, and the
            ' remaining characters are dropped.
            If TxtPrm.TxtRev = 0 Then
                ChrInv = (ChrBeg > SupExtCurve.Length2D(CrvObj) * 0.99)
            ElseIf TxtPrm.TxtRev = 1 Then
                ChrInv = (ChrBeg < SupExtCurve.Length2D(CrvObj) * 0.01)
            End If
            If ChrInv Then Exit For
            ChrLoc = CrvObj.GetPointAtDist(ChrBeg)
            ChrDrc = DirectionAtPoint(CrvObj, ChrLoc, 0.01)
            ' Reversed text walks toward the curve start, so the direction is turned 180 degrees
            ' to face the direction of travel.
            If TxtPrm.TxtRev = 1 Then ChrDrc = AzimuthNormal(ChrDrc + 180.0)

            ''Where to write
            ChrStr = TxtPrm.DrwStr.Substring(Idx, 1)
            If ChrStr.Equals(" ") Then
                ChrWdt = MaxWdt
            Else
                ChrTxt = New DBText
                ChrTxt.SetDatabaseDefaults()
                ' Position 1 anchors the left baseline, offset by VerOfs at direction plus 270
                ' degrees; position 2 anchors the top with the alignment point offset at plus 90,
                ' on the opposite side. Other values set neither point.
                If TxtPrm.LinPos = 1 Then
                    ChrTxt.HorizontalMode = TextHorizontalMode.TextLeft
                    ChrTxt.VerticalMode = TextVerticalMode.TextBase
                    ChrTxt.Position = PointPolar(ChrLoc, ChrDrc + 270.0, TxtPrm.VerOfs)
                ElseIf TxtPrm.LinPos = 2 Then
                    ChrTxt.HorizontalMode = TextHorizontalMode.TextLeft
                    ChrTxt.VerticalMode = TextVerticalMode.TextTop
                    ChrTxt.AlignmentPoint = PointPolar(ChrLoc, ChrDrc + 90.0, TxtPrm.VerOfs)
                End If
                ' Directions here are azimuths, so they are converted to the math angle used for
                ' rotation.
                ChrTxt.Rotation = Azimuth2Math(ChrDrc)
                ChrTxt.TextString = ChrStr
                ChrTxt.TextStyleId = TxtPrm.TxtSty
                ChrTxt.Height = TxtPrm.TxtHgt
                AlgSty.Add(ChrTxt)

                ''Get char width
                ChrWdt = ChrDct.Item(ChrStr)
            End If

            ''Update
            If TxtPrm.TxtRev = 0 Then
                ' Each step is the character's width plus a gap of MaxWdt times SpcFac; with
                ' MaxWdt 2.0, width 1.5 and SpcFac 0.0625 the distance moves 1.625, and a space
                ' moves 2.125.
                ChrBeg = ChrBeg + ChrWdt + MaxWdt * CDbl(TxtPrm.SpcFac)
            ElseIf TxtPrm.TxtRev = 1 Then
                ChrBeg = ChrBeg - (ChrWdt + MaxWdt * CDbl(TxtPrm.SpcFac))
            End If
        Next

        ''Return
        Return AlgSty
    End Function
    ''' <summary>
    ''' LinPos 1 or 2 picks the side of the curve, TxtRev 0 runs forward and 1 backward, SpcFac
    ''' scales the gap by the widest character and VerOfs is the distance from the curve.
    ''' </summary>
    Public Structure TextParameters
        Public DrwStr As String
        Public LinPos As Short
        Public SpcFac As Single
        Public TxtHgt As Single
        Public TxtSty As ObjectId
        Public TxtRev As Short
        Public VerOfs As Single
    End Structure
End Module
