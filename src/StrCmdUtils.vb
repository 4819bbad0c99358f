Public Module StrCmdUtils

  ''' <summary>
  ''' Asks how to rename the selected structures. At least two structures are required; with fewer
  ''' it only echoes a message.
  ''' </summary>
  Public Sub Rename()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim aids As List(Of Teigha.DatabaseServices.ObjectId) = ComPipes.StructuresSelect(SupExtEditor.ActEdt)
    If (aids.Count > 1) Then
      SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Total of [" & aids.Count.ToString & "] structures selected.")

      Dim sOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Rename Method: ")
      sOpt.Keywords.Add("Picked")
      sOpt.Keywords.Add("Station")
      ' The default method is the one stored under UseMth in the registry, or Station if nothing
      ' is stored.
      sOpt.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PipStrRen", "UseMth", "Station"))

      Dim sPOR As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(sOpt)
      If (sPOR.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then

        Using aTrans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

          aTrans.Commit()

        End Using
      End If
    Else
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insufficient number of structures selected !!!", True)
    End If

  End Sub

End Module
