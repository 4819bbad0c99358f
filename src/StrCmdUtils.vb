''' <summary>
''' Renames the selected structure blocks as a prefix followed by a running number. The order is
''' either the order they were picked in or their station along a chosen alignment. The method
''' choice is remembered under MapWorks in the registry, and each new name is stored on the block
''' itself.
''' </summary>
Public Module StrCmdUtils

  Public Sub Rename()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim aids As List(Of Teigha.DatabaseServices.ObjectId) = ComPipes.StructuresSelect(SupExtEditor.ActEdt)
    ' At least two structures are needed; with fewer only a message is echoed.
    If (aids.Count > 1) Then
      SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Total of [" & aids.Count.ToString & "] structures selected.")

      Dim sOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Rename Method: ")
      sOpt.Keywords.Add("Picked")
      sOpt.Keywords.Add("Station")
      sOpt.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PipStrRen", "UseMth", "Station"))

      Dim sPOR As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(sOpt)
      If (sPOR.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PipStrRen", "UseMth", sPOR.StringResult)

        Using aTrans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

          ' Picked keeps the order the structures were picked in; Station orders them by their
          ' station along an alignment.
          Dim oids As New List(Of Teigha.DatabaseServices.ObjectId)(aids)
          Dim aOk As Boolean = True
          If sPOR.StringResult = "Station" Then
            Dim aInf As Alignments.AlignInfo = Alignments.SelectAlignment()
            ' If no valid alignment is picked, renaming is skipped, but the transaction still
            ' commits with no changes.
            aOk = aInf.HorOid.IsValid
            If aOk Then
              ' OrderBy is stable, so structures at equal stations keep their picked order. Each
              ' block's insertion point is passed as Y then X, and only the station is used; the
              ' offset is ignored.
              oids = oids.OrderBy(Function(oid)
                                    Dim sLoc As Teigha.Geometry.Point3d = CType(oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference).Position
                                    Dim sSta As Double = 0.0, sOfs As Double = 0.0
                                    Alignments.StationOffset(aInf.HorOid, sLoc.Y, sLoc.X, sSta, sOfs)
                                    Return sSta
                                  End Function).ToList()
            End If
          End If

          If aOk Then
            Dim pOpt As New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Name Prefix: ")
            pOpt.DefaultValue = "S"
            Dim pRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetString(pOpt)
            If (pRes.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
              Dim nOpt As New IntelliCAD.EditorInput.PromptIntegerOptions(vbCrLf & "DS> Start Number: ")
              nOpt.DefaultValue = 1
              ' Pressing Enter accepts 1.
              nOpt.UseDefaultValue = True
              Dim nRes As IntelliCAD.EditorInput.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(nOpt)
              If (nRes.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
                ' The name is both the NAME attribute, which the pipes read their end structures'
                ' names from (PipeGetInfo), and the NAME of the structure's data.
                Dim sNum As Integer = nRes.Value
                For Each oid As Teigha.DatabaseServices.ObjectId In oids
                  Dim sRef As Teigha.DatabaseServices.BlockReference = oid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                  ' With prefix S and start 1, three structures become S1, S2 and S3.
                  Dim sNam As String = pRes.StringResult & sNum.ToString
                  SupExtBlockRef.SetAttributes(sRef, New Dictionary(Of String, String) From {{"NAME", sNam}})
                  Dim xda As Dictionary(Of String, String) = SupExtEntity.GetExtended(sRef, "DSMW_XDATA")
                  xda("NAME") = sNam
                  SupExtEntity.SetExtended(sRef, xda, "DSMW_XDATA")
                  sNum += 1
                Next
                ' The count reports every structure in the ordered list.
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & oids.Count.ToString & "] Structures Renamed.", True)
              End If
            End If
          End If

          aTrans.Commit()

        End Using
      End If
    Else
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insufficient number of structures selected !!!", True)
    End If

  End Sub

End Module
