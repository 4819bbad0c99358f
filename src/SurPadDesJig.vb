' Lets the user drag a pad footprint in plan and raise or lower it with the + and - keywords,
' rebuilding the side-slope vectors and daylight boundary on each move. Sampler moves the shared
' PadBuilder by the cursor's change since the last sample. It then runs BuildVectors,
' ProjectVectors and BuildBoundary in that order inside one transaction, and WorldDraw reads the
' results back to draw them. The elevation range and, when CalVol is set, the volumes appear in
' the cursor tooltip through a point-monitor handler that DragMe attaches only for the length of
' the drag.
Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports System.Linq
Imports DotNetSupp

Public Class SurPadDesJig
    Inherits DrawJig

    ''' <summary>
    ''' Colour index used for all jig graphics.
    ''' </summary>
    Public DrwCol As Integer = 8
    Public JigPnt As Point3d
    Public CalVol As Boolean = False
    Public SurNam As String = ""

    Private BldCls As PadBuilder
    ''' <summary>
    ''' Set while a rebuild runs; a sample arriving meanwhile moves nothing.
    ''' </summary>
    Private PrcAct As Boolean = False
    ''' <summary>
    ''' Text shown in the tooltip and, with line breaks turned into spaces, on the status bar.
    ''' </summary>
    Private MsgStr As String = ""
    Private LstPnt As Point3d = Nothing

    ''' <summary>
    ''' BlkPnt is the reference for the first move; UseCls is shared, so the caller sees the moved
    ''' pad and its vectors afterwards.
    ''' </summary>
    Public Function DragMe(ByRef BlkPnt As Point3d, ByRef UseCls As PadBuilder) As PromptResult

        LstPnt = BlkPnt
        BldCls = UseCls

        AddHandler SupExtEditor.ActEdt.PointMonitor, AddressOf CallBack

        ' A keyword ends one drag after raising or lowering the drop, so the drag starts again.
        Dim DrgRes As PromptResult
        Do
            DrgRes = SupExtEditor.ActEdt.Drag(Me)
        Loop While DrgRes.Status = PromptStatus.Keyword

        RemoveHandler SupExtEditor.ActEdt.PointMonitor, AddressOf CallBack

        Return DrgRes

    End Function

    Private Sub CallBack(ByVal sender As Object, ByVal e As PointMonitorEventArgs)

        If GenStrings.IsValid(MsgStr) Then e.AppendToolTipText(MsgStr)

    End Sub

    Protected Overrides Function Sampler(ByVal JigPmt As JigPrompts) As SamplerStatus

        Dim JigPO As JigPromptPointOptions = New JigPromptPointOptions()

        JigPO.Keywords.Add("+")
        JigPO.Keywords.Add("-")
        JigPO.UserInputControls = UserInputControls.NullResponseAccepted Or UserInputControls.Accept3dCoordinates

        JigPO.Message = "DS> Drop Point:"

        Dim PntRes As PromptPointResult = JigPmt.AcquirePoint(JigPO)

        ' The pad moves by the change since the previous sample, not to the cursor position, so
        ' LstPnt has to follow every point sample.
        Dim DrpVec As Vector3d = LstPnt.GetVectorTo(PntRes.Value)

        If PntRes.Status = PromptStatus.Keyword Then
            Select Case PntRes.StringResult
                ' Each keyword moves the pad one unit up or down instead of following the cursor.
                Case "+" : DrpVec = New Vector3d(0, 0, 1)
                Case "-" : DrpVec = New Vector3d(0, 0, -1)
            End Select
        End If

        ' A zero move skips the rebuild, so a cursor held still does no work.
        If (Not DrpVec.IsZeroLength) AndAlso (Not PrcAct) Then

            PrcAct = True

            MsgStr = "Calculating ..."

            BldCls.MovePadBase((DrpVec))

            Dim PadPts As List(Of Point3d) = BldCls.GetPadBase()
            ' Extents are taken after the move, so the reported range belongs to the new pad
            ' position.
            Dim PadExt As Extents3d = SupExtPoint3d.Extents(PadPts)

            Using AtcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction() 'open transaction

                BldCls.BuildVectors()
                BldCls.ProjectVectors()
                BldCls.BuildBoundary()

                AtcTrn.Commit()

            End Using

            MsgStr = ""
            MsgStr += "MinElv: " & PadExt.MinPoint.Z.ToString("0.0") & vbNewLine
            MsgStr += "MaxElv: " & PadExt.MaxPoint.Z.ToString("0.0")

            ' Volumes need a closed footprint; when CalcVolumes returns an empty dictionary, only
            ' the elevation lines are shown.
            If CalVol And SupExtPoint3d.IsClosed(PadPts) Then
                Dim ResDic As Dictionary(Of String, String) = BldCls.CalcVolumes()
                For Each ResVal As KeyValuePair(Of String, String) In ResDic
                    MsgStr &= IIf(GenStrings.IsValid(MsgStr), vbNewLine, "")
                    MsgStr &= ResVal.Key & ": " & ResVal.Value
                Next
            End If

            SupExtEditor.SetStatus(SupExtEditor.ActEdt, MsgStr.Replace(vbNewLine, "   "))

            PrcAct = False

        End If

        ' A keyword carries no cursor point, so the pad is redrawn and LstPnt stays.
        If PntRes.Status = PromptStatus.Keyword Then Return SamplerStatus.OK

        LstPnt = PntRes.Value

        ' An unchanged point returns NoChange, so nothing is redrawn; a new point is stored, and
        ' any status other than OK cancels the drag.
        If PntRes.Value = JigPnt Then
            Return SamplerStatus.NoChange
        Else
            JigPnt = PntRes.Value
            If PntRes.Status = PromptStatus.OK Then Return SamplerStatus.OK
            Return SamplerStatus.Cancel
        End If

    End Function

    Protected Overrides Function WorldDraw(ByVal WldDrw As Teigha.GraphicsInterface.WorldDraw) As Boolean
        Dim PadPts As List(Of Point3d) = BldCls.GetPadBase()
        Dim PadVts As List(Of Segment) = BldCls.GetVectors()
        Dim BndPts As List(Of Point3d) = BldCls.GetBoundary()

        With WldDrw

            .SubEntityTraits.Color = DrwCol

            ' The footprint and boundary lists repeat their first point, so drawing consecutive
            ' pairs closes each ring.
            For I = 0 To PadPts.Count - 1
                If I > 0 Then .Geometry.WorldLine(PadPts(I - 1), PadPts(I + 0))
            Next

            For I = 0 To PadVts.Count - 1
                .Geometry.WorldLine(PadVts(I).BegPnt, PadVts(I).EndPnt)
            Next

            For I = 0 To BndPts.Count - 1
                If I > 0 Then .Geometry.WorldLine(BndPts(I - 1), BndPts(I + 0))
            Next

        End With

        Return True

    End Function

End Class
