Imports System.Globalization
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Imports SupExt = DotNetSupp.GenRegistry

''' <summary>
''' The pipe network command tools.
''' </summary>
Public Module NetCmdUtils

  ''' <summary>
  ''' Imports the drainage network of an EPA SWMM input file (*.inp) as a pipe network named after
  ''' the file (ComPipes.NetworkCreate): a round structure of the diameter given at each junction,
  ''' outfall and storage node that has coordinates (invert from the node elevation, rim from its
  ''' maximum depth, or for a node without one the crown of the highest pipe reaching it), and a pipe
  ''' for each conduit between two such nodes, its ends at the node inverts plus the conduit offsets
  ''' (or at the offsets themselves when LINK_OFFSETS is ELEVATION) and its size the first cross
  ''' section dimension.
  ''' </summary>
  Public Sub Import()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "PipNetImp"
    Dim FilNam As String = ""
    Using OpnDlg As New OpenFileDialog
      OpnDlg.Title = "Select SWMM Input File"
      OpnDlg.Filter = "SWMM Input Files (*.inp)|*.inp"
      OpnDlg.FileName = CStr(SupExt.RegGetValue("MapWorks", RegKey, "LstFil", ""))
      If OpnDlg.ShowDialog <> DialogResult.OK Then Exit Sub
      FilNam = OpnDlg.FileName
    End Using

    Dim DiaOpt As New PromptDistanceOptions(vbLf & "DS> Structure Diameter:")
    DiaOpt.AllowNegative = False
    DiaOpt.AllowZero = False
    DiaOpt.DefaultValue = CDbl(SupExt.RegGetValue("MapWorks", RegKey, "StrDia", 4.0))
    Dim DiaRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(DiaOpt)
    If DiaRes.Status <> PromptStatus.OK Then Exit Sub
    SupExt.RegPutValue("MapWorks", RegKey, "LstFil", FilNam)
    SupExt.RegPutValue("MapWorks", RegKey, "StrDia", DiaRes.Value)

    ' The file's sections, each a list of its data lines split into fields.
    Dim SecDic As New Dictionary(Of String, List(Of String()))(StringComparer.OrdinalIgnoreCase)
    Dim SecNam As String = ""
    For Each FilLin As String In IO.File.ReadAllLines(FilNam, System.Text.Encoding.Default)
      Dim LinTxt As String = FilLin
      If LinTxt.Contains(";") Then LinTxt = LinTxt.Substring(0, LinTxt.IndexOf(";"c))
      LinTxt = LinTxt.Trim
      If LinTxt.Length = 0 Then Continue For
      If LinTxt.StartsWith("[") AndAlso LinTxt.EndsWith("]") Then
        SecNam = LinTxt.Substring(1, LinTxt.Length - 2).Trim
        If Not SecDic.ContainsKey(SecNam) Then SecDic.Add(SecNam, New List(Of String()))
      ElseIf SecNam.Length > 0 Then
        SecDic(SecNam).Add(LinTxt.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries))
      End If
    Next

    Dim OfsElv As Boolean = False
    For Each OptFld As String() In SecLines(SecDic, "OPTIONS")
      If OptFld.Length > 1 AndAlso OptFld(0).ToUpper = "LINK_OFFSETS" Then OfsElv = (OptFld(1).ToUpper = "ELEVATION")
    Next
    Dim CrdDic As New Dictionary(Of String, Point2d)(StringComparer.OrdinalIgnoreCase)
    For Each CrdFld As String() In SecLines(SecDic, "COORDINATES")
      If CrdFld.Length > 2 Then CrdDic(CrdFld(0)) = New Point2d(NumVal(CrdFld(1)), NumVal(CrdFld(2)))
    Next

    ' Node name, invert elevation, maximum depth (0 where the section has none).
    Dim NodLst As New List(Of Tuple(Of String, Double, Double))
    For Each NodFld As String() In SecLines(SecDic, "JUNCTIONS")
      If NodFld.Length > 1 Then NodLst.Add(Tuple.Create(NodFld(0), NumVal(NodFld(1)), If(NodFld.Length > 2, NumVal(NodFld(2)), 0.0)))
    Next
    For Each NodFld As String() In SecLines(SecDic, "OUTFALLS")
      If NodFld.Length > 1 Then NodLst.Add(Tuple.Create(NodFld(0), NumVal(NodFld(1)), 0.0))
    Next
    For Each NodFld As String() In SecLines(SecDic, "STORAGE")
      If NodFld.Length > 1 Then NodLst.Add(Tuple.Create(NodFld(0), NumVal(NodFld(1)), If(NodFld.Length > 2, NumVal(NodFld(2)), 0.0)))
    Next

    Dim StrDic As New Dictionary(Of String, NetStructure)
    For Each NodDat As Tuple(Of String, Double, Double) In NodLst
      If StrDic.ContainsKey(NodDat.Item1) Then Continue For
      If Not CrdDic.ContainsKey(NodDat.Item1) Then
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Node [" & NodDat.Item1 & "] Has No Coordinates, Skipped.", True)
        Continue For
      End If
      Dim StrDat As New NetStructure(NodDat.Item1)
      StrDat.RimLoc = CrdDic(NodDat.Item1)
      StrDat.SmpElv = NodDat.Item2
      StrDat.InvInn = NodDat.Item2
      StrDat.InvOut = NodDat.Item2
      StrDat.RimElv = NodDat.Item2 + NodDat.Item3
      StrDat.StrDia = DiaRes.Value
      StrDat.TypNam = "Cylinder"
      StrDic.Add(StrDat.StrNam, StrDat)
    Next

    ' Cross sections: link name, shape, first dimension.
    Dim XscDic As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
    For Each XscFld As String() In SecLines(SecDic, "XSECTIONS")
      If XscFld.Length > 2 Then XscDic(XscFld(0)) = XscFld
    Next
    Dim PipDic As New Dictionary(Of String, NetPipe)
    For Each ConFld As String() In SecLines(SecDic, "CONDUITS")
      If ConFld.Length < 3 OrElse PipDic.ContainsKey(ConFld(0)) Then Continue For
      If Not StrDic.ContainsKey(ConFld(1)) OrElse Not StrDic.ContainsKey(ConFld(2)) Then
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Conduit [" & ConFld(0) & "] Joins No Imported Nodes, Skipped.", True)
        Continue For
      End If
      Dim BegStr As NetStructure = StrDic(ConFld(1))
      Dim EndStr As NetStructure = StrDic(ConFld(2))
      Dim PipDat As New NetPipe(ConFld(0))
      PipDat.BegStr = BegStr.StrNam
      PipDat.EndStr = EndStr.StrNam
      PipDat.BegPnt = BegStr.RimLoc
      PipDat.EndPnt = EndStr.RimLoc
      ' Offsets are fields 5 and 6; "*" or a missing one means none.
      Dim BegOfs As String = If(ConFld.Length > 5, ConFld(5), "*")
      Dim EndOfs As String = If(ConFld.Length > 6, ConFld(6), "*")
      PipDat.BegElv = If(OfsElv AndAlso IsNumeric(BegOfs), NumVal(BegOfs), BegStr.InvOut + If(IsNumeric(BegOfs), NumVal(BegOfs), 0.0))
      PipDat.EndElv = If(OfsElv AndAlso IsNumeric(EndOfs), NumVal(EndOfs), EndStr.InvInn + If(IsNumeric(EndOfs), NumVal(EndOfs), 0.0))
      PipDat.TypNam = "Cylinder"
      If XscDic.ContainsKey(PipDat.PipNam) Then
        Dim XscFld As String() = XscDic(PipDat.PipNam)
        PipDat.PipSiz = NumVal(XscFld(2))
        PipDat.PipDes = XscFld(1)
        If XscFld(1).ToUpper <> "CIRCULAR" Then PipDat.TypNam = XscFld(1)
      End If
      PipDic.Add(PipDat.PipNam, PipDat)
    Next

    ' A node without a depth (an outfall) gets its rim at the crown of the highest pipe reaching
    ' it, so its structure has a height to draw.
    For Each StrNam As String In New List(Of String)(StrDic.Keys)
      Dim StrDat As NetStructure = StrDic(StrNam)
      If StrDat.RimElv > StrDat.SmpElv Then Continue For
      For Each PipDat As NetPipe In PipDic.Values
        If PipDat.BegStr = StrNam Then StrDat.RimElv = Math.Max(StrDat.RimElv, PipDat.BegElv + PipDat.PipSiz)
        If PipDat.EndStr = StrNam Then StrDat.RimElv = Math.Max(StrDat.RimElv, PipDat.EndElv + PipDat.PipSiz)
      Next
      StrDic(StrNam) = StrDat
    Next

    If StrDic.Count = 0 Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Network Nodes Found !!!", True)
      Exit Sub
    End If
    Dim NetNam As String = IO.Path.GetFileNameWithoutExtension(FilNam)
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      ComPipes.NetworkCreate(NetNam, StrDic, PipDic, ObjectId.Null, ObjectId.Null)
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Network [" & NetNam & "] Imported: (" & StrDic.Count.ToString & ") Structures, (" &
                            PipDic.Count.ToString & ") Pipes.", True)

  End Sub

  ''' <summary> The data lines of one section, none when the file lacks it. </summary>
  Private Function SecLines(ByVal SecDic As Dictionary(Of String, List(Of String())), ByVal SecNam As String) As List(Of String())
    If SecDic.ContainsKey(SecNam) Then Return SecDic(SecNam)
    Return New List(Of String())
  End Function

  ''' <summary> A number of the file, which SWMM writes in the invariant culture. </summary>
  Private Function NumVal(ByVal NumStr As String) As Double
    Dim RetVal As Double = 0.0
    Double.TryParse(NumStr, NumberStyles.Float, CultureInfo.InvariantCulture, RetVal)
    Return RetVal
  End Function

End Module
