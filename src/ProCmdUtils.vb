' Exports picked profile objects, AECC_PROFILE entities or lightweight polylines, as station and
' elevation data to a CSV, DXF or DWG file, driven by a command-line prompt loop. Four settings
' (output type, drawing version, extents frame switch and folder) are read from the registry under
' MapWorks. They are shown on each pass and written back as soon as the user changes one. Proceed
' gathers each object's 2D vertices with its layer and displayed colour, then writes them out,
' through a new database for DXF and DWG. The loop ends after Proceed or on any prompt status
' other than OK or Keyword.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports DotNetSupp.GenRegistry
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Module ProCmdUtils

    ''' <summary>
    ''' Repeats the option prompt so settings can be changed any number of times before proceeding;
    ''' between passes the state lives only in the four local strings and the registry.
    ''' </summary>
    Public Sub ExportFile()

        SetCommandHelp(ActEdt, "")

        ' Registry key shared by every read and write below, so all four settings persist together
        ' between runs.
        Dim strKey As String = "ProExtOpt"

        ' Without a stored folder the current drawing's path is used; these defaults also decide
        ' what the first echo shows.
        Dim strFolder As String = RegGetValue("MapWorks", strKey, "FilPth", DwgPath(ActEdt))
        ' The mixed-case spellings must match the Select Case labels below exactly, because that
        ' comparison is case-sensitive under the default binary compare.
        Dim strFileTyp As String = RegGetValue("MapWorks", strKey, "FilTyp", "dXf")
        Dim strVersion As String = RegGetValue("MapWorks", strKey, "DwgVer", "2010")
        Dim strExtents As String = RegGetValue("MapWorks", strKey, "AddExt", "No")

        Dim blnExitLoop As Boolean = False
        While Not blnExitLoop

            EchoString(ActEdt, "DS> Type: [" & strFileTyp & "], Version: [" & strVersion & "], Extents: [" & strExtents & "]", True)
            EchoString(ActEdt, "DS> Folder [" & strFolder & "]", True)

            'get next option
            Dim pKeyOpts As New PromptKeywordOptions(vbCrLf & "DS> Option:")
            pKeyOpts.Keywords.Add("Extents")
            pKeyOpts.Keywords.Add("Folder")
            pKeyOpts.Keywords.Add("Type")
            pKeyOpts.Keywords.Add("Version")
            pKeyOpts.Keywords.Add("Proceed")
            ' With Proceed as the default, accepting the prompt without typing an option goes
            ' straight to selection.
            pKeyOpts.Keywords.Default = "Proceed"
            Dim pKeyRes As PromptResult = ActEdt.GetKeywords(pKeyOpts)
            ' Both OK and Keyword count as a choice; cancel or any other status falls to the Else
            ' branch and ends the command without exporting.
            If pKeyRes.Status = PromptStatus.OK Or pKeyRes.Status = PromptStatus.Keyword Then

                Select Case pKeyRes.StringResult
                    Case Is = "Extents" 'extents
                        Dim pKeyOpt2 As New PromptKeywordOptions(vbCrLf & "DS> Extents:")
                        pKeyOpt2.Keywords.Add("Yes")
                        pKeyOpt2.Keywords.Add("No")
                        ' The current value is offered as default, so accepting it just writes the
                        ' same value back.
                        pKeyOpt2.Keywords.Default = strExtents
                        Dim pKeyRes2 As PromptResult = ActEdt.GetKeywords(pKeyOpt2)
                        If pKeyRes2.Status = PromptStatus.OK Or pKeyRes2.Status = PromptStatus.Keyword Then
                            strExtents = pKeyRes2.StringResult
                            RegPutValue("MapWorks", strKey, "AddExt", strExtents)
                        End If

                    Case Is = "Folder" 'folder
                        Using dlgFolder As New FolderBrowserDialog
                            dlgFolder.Description = "Select Output Folder"
                            dlgFolder.ShowNewFolderButton = False
                            dlgFolder.SelectedPath = strFolder
                            ' Only a confirmed dialog changes the folder; cancelling keeps the old
                            ' value and skips the registry write.
                            If dlgFolder.ShowDialog = DialogResult.OK Then
                                strFolder = dlgFolder.SelectedPath
                                RegPutValue("MapWorks", strKey, "FilPth", strFolder)
                            End If
                        End Using

                    Case Is = "Type" 'file type
                        Dim pKeyOpt2 As New PromptKeywordOptions(vbCrLf & "DS> Format:")
                        pKeyOpt2.Keywords.Add("Csv")
                        pKeyOpt2.Keywords.Add("dXf")
                        pKeyOpt2.Keywords.Add("dWg")
                        ' The default is re-read from the registry rather than taken from
                        ' strFileTyp; both agree because each change is stored straight away
                        ' below.
                        pKeyOpt2.Keywords.Default = RegGetValue("MapWorks", strKey, "FilTyp", "dXf")
                        Dim pKeyRes2 As PromptResult = ActEdt.GetKeywords(pKeyOpt2)
                        If pKeyRes2.Status = PromptStatus.OK Or pKeyRes2.Status = PromptStatus.Keyword Then
                            strFileTyp = pKeyRes2.StringResult
                            RegPutValue("MapWorks", strKey, "FilTyp", strFileTyp)
                        End If

                    Case Is = "Version" 'version
                        Dim pKeyOpt2 As New PromptKeywordOptions(vbCrLf & "DS> Version:")
                        pKeyOpt2.Keywords.Add("2000")
                        pKeyOpt2.Keywords.Add("2004")
                        pKeyOpt2.Keywords.Add("2007")
                        pKeyOpt2.Keywords.Add("2010")
                        pKeyOpt2.Keywords.Add("2013")
                        pKeyOpt2.Keywords.Add("2018")
                        ' The default is looked up under VerOpt with the current strVersion as
                        ' fallback, while a new choice is stored under DwgVer.
                        pKeyOpt2.Keywords.Default = RegGetValue("MapWorks", strKey, "VerOpt", strVersion)
                        Dim pKeyRes2 As PromptResult = ActEdt.GetKeywords(pKeyOpt2)
                        If pKeyRes2.Status = PromptStatus.OK Or pKeyRes2.Status = PromptStatus.Keyword Then
                            strVersion = pKeyRes2.StringResult
                            RegPutValue("MapWorks", strKey, "DwgVer", strVersion)
                        End If

                    Case Is = "Proceed" 'process
                        ActEdt.WriteMessage(vbLf & "DS> Select Profile Objects to Export ...")

                        Dim pFilList As New List(Of TypedValue)
                        ' DxfCode.Start with a comma-separated list limits selection to entities
                        ' whose type name is AECC_PROFILE or LWPOLYLINE.
                        pFilList.Add(New TypedValue(DxfCode.Start, "AECC_PROFILE,LWPOLYLINE"))
                        Dim pSelFil As New SelectionFilter(pFilList.ToArray)

                        Dim pSelRes As PromptSelectionResult = ActEdt.GetSelection(pSelFil)
                        ' A cancelled selection skips the file dialog, but the loop still ends
                        ' below.
                        If pSelRes.Status = PromptStatus.OK Then
                            Using dlgFile As New SaveFileDialog
                                ' The extension is the stored type in lower case, e.g. dXf gives
                                ' the filter Output File (*.dxf)|*.dxf.
                                dlgFile.Filter = "Output File (*." & strFileTyp.ToLower & ")|*." & strFileTyp.ToLower & ""
                                dlgFile.Title = "Designate Output File"
                                dlgFile.InitialDirectory = DwgPath(ActEdt)
                                If dlgFile.ShowDialog = DialogResult.OK Then

                                    ' Parallel lists: entry i of each holds the layer name,
                                    ' displayed colour and vertices of the i-th kept profile, and
                                    ' the drawing writer walks them by one shared index.
                                    Dim aryPrfNam As New List(Of String)
                                    Dim aryPrfCol As New List(Of Integer)
                                    Dim aryPrfPts As New List(Of List(Of Point2d))

                                    Using pTrans As Transaction = ActDbs.TransactionManager.StartTransaction

                                        ' Grows with every selected entity, including ones later
                                        ' rejected for too few points, and feeds the optional
                                        ' frame.
                                        Dim pExtDat As New Extents3d
                                        For Each ObjId As ObjectId In pSelRes.Value.GetObjectIds

                                            Dim aryPts As New List(Of Point2d)
                                            ' The profile's vertices, X as station and Y as
                                            ' elevation, its layer as name and its colour shown.
                                            Dim pEntPrf As Entity = ObjId.GetObject(OpenMode.ForRead)
                                            For Each pPntPrf As Point3d In SupExtEntity.Points(pEntPrf, 0)
                                                aryPts.Add(New Point2d(pPntPrf.X, pPntPrf.Y))
                                            Next pPntPrf
                                            pExtDat.AddExtents(pEntPrf.GeometricExtents)

                                            ' At least three vertices are needed; an object with
                                            ' two or fewer is reported and skipped, though its
                                            ' extents were already added.
                                            If aryPts.Count > 2 Then
                                                aryPrfNam.Add(pEntPrf.Layer)
                                                aryPrfCol.Add(SupExtEntity.ColorShown(pEntPrf))
                                                aryPrfPts.Add(aryPts)
                                                ' Runs once per kept object, each time rewriting the
                                                ' whole file from all profiles gathered so far, so
                                                ' the file left after the last object holds every
                                                ' kept profile.
                                                Select Case strFileTyp

                                                    Case Is = "Csv" 'csv
                                                        ' Append is False, so each pass overwrites the file;
                                                        ' text uses the system's default ANSI encoding.
                                                        Using stmFile As New System.IO.StreamWriter(dlgFile.FileName, False, System.Text.Encoding.Default)
                                                            stmFile.WriteLine("Station,Elevation")
                                                            ' All profiles follow the single header one after
                                                            ' another with no separating row.
                                                            For Each aryPrfRow As List(Of Point2d) In aryPrfPts
                                                                For Each pPtsItm As Point2d In aryPrfRow
                                                                    stmFile.WriteLine("{0},{1}", pPtsItm.X, pPtsItm.Y)
                                                                Next pPtsItm
                                                            Next aryPrfRow
                                                            stmFile.Close()
                                                        End Using

                                                    Case Is = "dXf", "dWg" 'dxf / dwg
                                                        ' A new database with default tables receives the
                                                        ' copies, so nothing is added to the open drawing.
                                                        Dim pDbsPrf As New Database(True, False)
                                                        Using pTrnPrf As Transaction = pDbsPrf.TransactionManager.StartTransaction
                                                            Dim pBtrPrf As BlockTableRecord = ModelSpace(pDbsPrf, OpenMode.ForWrite)
                                                            Dim intPlyPrf As Integer = 0
                                                            For Each aryPrfRow As List(Of Point2d) In aryPrfPts
                                                                Dim pNewPrf As New Polyline
                                                                ' Each polyline takes its source layer name with
                                                                ' special characters stripped, and the source
                                                                ' object's displayed colour.
                                                                pNewPrf.LayerId = LayerAdd(pDbsPrf, DotNetSupp.GenStrings.StripSpecial(aryPrfNam(intPlyPrf), ""), aryPrfCol(intPlyPrf))
                                                                For intPtsIdx As Integer = 0 To aryPrfRow.Count - 1
                                                                    ' Zero bulge and widths give straight, thin segments
                                                                    ' joining the vertices in their original order.
                                                                    pNewPrf.AddVertexAt(intPtsIdx, aryPrfRow.Item(intPtsIdx), 0, 0, 0)
                                                                Next intPtsIdx
                                                                pBtrPrf.AppendEntity(pNewPrf)
                                                                pTrnPrf.AddNewlyCreatedDBObject(pNewPrf, True)
                                                                intPlyPrf += 1
                                                            Next aryPrfRow
                                                            ' The frame is drawn only for DXF or DWG output, and
                                                            ' only when the check on the gathered extents
                                                            ' passes.
                                                            If strExtents = "Yes" Then
                                                                If SupExtExtents3d.IsValid(pExtDat) Then
                                                                    ' Four lines at Z zero close a rectangle around the
                                                                    ' extents; for min (100,50) and max (600,80) the
                                                                    ' corners run (100,50), (100,80), (600,80), (600,50)
                                                                    ' and back.
                                                                    Dim pLin1 As New Teigha.DatabaseServices.Line(New Point3d(pExtDat.MinPoint.X, pExtDat.MinPoint.Y, 0), New Point3d(pExtDat.MinPoint.X, pExtDat.MaxPoint.Y, 0))
                                                                    pBtrPrf.AppendEntity(pLin1)
                                                                    pTrnPrf.AddNewlyCreatedDBObject(pLin1, True)
                                                                    Dim pLin2 As New Teigha.DatabaseServices.Line(New Point3d(pExtDat.MinPoint.X, pExtDat.MaxPoint.Y, 0), New Point3d(pExtDat.MaxPoint.X, pExtDat.MaxPoint.Y, 0))
                                                                    pBtrPrf.AppendEntity(pLin2)
                                                                    pTrnPrf.AddNewlyCreatedDBObject(pLin2, True)
                                                                    Dim pLin3 As New Teigha.DatabaseServices.Line(New Point3d(pExtDat.MaxPoint.X, pExtDat.MaxPoint.Y, 0), New Point3d(pExtDat.MaxPoint.X, pExtDat.MinPoint.Y, 0))
                                                                    pBtrPrf.AppendEntity(pLin3)
                                                                    pTrnPrf.AddNewlyCreatedDBObject(pLin3, True)
                                                                    Dim pLin4 As New Teigha.DatabaseServices.Line(New Point3d(pExtDat.MaxPoint.X, pExtDat.MinPoint.Y, 0), New Point3d(pExtDat.MinPoint.X, pExtDat.MinPoint.Y, 0))
                                                                    pBtrPrf.AppendEntity(pLin4)
                                                                    pTrnPrf.AddNewlyCreatedDBObject(pLin4, True)
                                                                End If
                                                            End If
                                                            ' Committing before the save makes the new entities
                                                            ' part of the database that is written.
                                                            pTrnPrf.Commit()
                                                        End Using

                                                        If strFileTyp = "dXf" Then
                                                            ' Passes 16 as the DxfOut precision argument and the
                                                            ' chosen year mapped through DwgVersEnum.
                                                            pDbsPrf.DxfOut(dlgFile.FileName, 16, DwgVersEnum(strVersion))
                                                        ElseIf strFileTyp = "dWg" Then
                                                            ' Only the DWG path zooms to extents, so the saved
                                                            ' drawing opens with its content in view.
                                                            ZoomExtents(pDbsPrf)
                                                            pDbsPrf.SaveAs(dlgFile.FileName, DwgVersEnum(strVersion))
                                                        End If

                                                End Select
                                            Else
                                                EchoString(ActEdt, "DS> Object (" & AsString(ObjId) & ") No Profile Points Found !!!", True)
                                            End If
                                        Next ObjId
                                        ' The source entities were only read, so committing simply
                                        ' ends the transaction normally.
                                        pTrans.Commit()
                                    End Using
                                End If
                            End Using
                        End If

                        ' Proceed always ends the command, whether or not a selection or file was
                        ' chosen.
                        blnExitLoop = True
                End Select
            Else
                blnExitLoop = True
            End If
        End While

    End Sub

End Module
