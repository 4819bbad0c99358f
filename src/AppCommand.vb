' Holds the add-in's commands: one echoes the class and DXF names of a picked entity, one runs
' vertex editing, and UpdSelLnk finds every entity tagged with DSMW_UPDATE xdata and passes it to
' ObjectUpdate. ObjectUpdate locks the document and runs the per-object overload for each id
' inside one transaction. It then uses the shared DelLst and SwpDic to swap identities and erase
' objects, and finally regenerates the screen. AppSupport.AppUpdAct stays True for the whole
' batch.
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.Windows
Partial Public Class AppCommand

    ''' <summary>
    ''' Shared ids that are erased at the end of a batch; cleared at the start of each ObjectUpdate
    ''' run.
    ''' </summary>
    Private Shared DelLst As New List(Of ObjectId)
    Private Shared SurLst As New List(Of ObjectId)
    ''' <summary>
    ''' Maps an existing id (key) to an entity (value) that should take over that id; cleared at the
    ''' start of each batch.
    ''' </summary>
    Private Shared SwpDic As New Dictionary(Of ObjectId, ObjectId)
    Public Shared PrjTre As PaletteSet = Nothing
    Private Shared FltEdt As PaletteSet = Nothing
    Private Shared LnkIns As PaletteSet = Nothing
    Private Shared ThuRev As PaletteSet = Nothing
    Public Shared CurTrk As PaletteSet = Nothing
    Public Shared GpsTrk As PaletteSet = Nothing
    Public Shared SelVue As PaletteSet = Nothing
    Public Shared CurLidEdt As PaletteSet = Nothing
    Private Shared DmsDec As PaletteSet = Nothing
    Private Shared LibSym As PaletteSet = Nothing

    <CommandMethod("PickTest")> _
    Public Shared Sub PickTest()

        Dim Ent As PromptEntityResult = SupExtEditor.ActEdt.GetEntity("PickIt: ")

        If Ent.Status = PromptStatus.OK Then
            ' Chr(34) wraps each name in double quotes, giving output shaped like
            ' "ClassName","DXFNAME".
            SupExtEditor.EchoString(SupExtEditor.ActEdt, Chr(34) & Ent.ObjectId.ObjectClass.Name & Chr(34) & "," & Chr(34) & Ent.ObjectId.ObjectClass.DxfName & Chr(34), True)
        End If

    End Sub


    <CommandMethod("TestGM")> _
    Public Shared Sub TestGM()

        FigCmdUtils.VertexEdit()

    End Sub


    <CommandMethod("UpdSelLnk")> _
     Public Shared Sub UpdSelLnk()

        Dim SelFlt As New List(Of TypedValue)

        ' Group code 1001 filters on the registered xdata application name, so only entities
        ' carrying DSMW_UPDATE xdata match.
        SelFlt.Add(New TypedValue(1001, "DSMW_UPDATE"))

        Dim ValFlt As New SelectionFilter(SelFlt.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(SelFlt.ToArray))
        Dim SelSet As SelectionSet = SelRes.Value

        ' When nothing matches, Value is Nothing, so the else branch reports it.
        If SelSet IsNot Nothing Then
            Dim UpdLst As List(Of ObjectId) = New List(Of ObjectId)(SelSet.GetObjectIds)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating (" & UpdLst.Count & ") Objects ... ", False)
            ' Lets the command line repaint before a possibly long update.
            DotNetSupp.GenSystem.DoEvents()
            ObjectUpdate(UpdLst)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating (" & UpdLst.Count & ") Objects ... Done.", True)
            DotNetSupp.GenSystem.DoEvents()
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Updateable Objects Found !!!", True)
            DotNetSupp.GenSystem.DoEvents()
        End If

    End Sub

    Public Shared Sub ObjectUpdate(ByVal OidCol As List(Of ObjectId))

        AppSupport.AppUpdAct = True

        DelLst.Clear()
        SwpDic.Clear()

        Using SupExtEditor.ActDoc.LockDocument
            Using OptTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each Oid As ObjectId In OidCol
                    If Not Oid.IsErased Then
                        ObjectUpdate(Oid)
                    End If
                Next
                For Each KvlSwp As KeyValuePair(Of ObjectId, ObjectId) In SwpDic
                    Dim ValOid As ObjectId = KvlSwp.Key
                    Dim NewOid As ObjectId = KvlSwp.Value
                    ' SwapIdWith with both flags True also swaps xdata and extension dictionaries.
                    ' The value entity ends up owning the key's id, and NewOid now points at the
                    ' replaced object, which DelLst erases below.
                    Dim NewEnt As Entity = OptTra.GetObject(NewOid, OpenMode.ForWrite)
                    DelLst.Add(NewEnt.ObjectId)
                    NewEnt.SwapIdWith(ValOid, True, True)
                Next
                For Each DelOid As ObjectId In DelLst
                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, DelOid)
                Next
                ' Swaps and erasures persist only if this commit runs.
                OptTra.Commit()
            End Using
        End Using

        ' Re-gen and Update Screen
        IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
        IntelliCAD.ApplicationServices.Core.Application.UpdateScreen()

        ' Clear Update Actions List
        AppSupport.AppUpdLst.Clear()

        AppSupport.AppUpdAct = False

    End Sub


End Class
