' Builds and refreshes legend tables in the active drawing: one command lists linetypes and the
' other lists block symbols. Each command first scans the drawing for a table entity whose
' DSMW_UPDATE xdata carries its own tag, LL1 or ST1, and takes the first match it finds. When no
' match exists, it gathers options through a prompt loop and saves them in the registry under
' MapWorks. It then creates a table at a picked corner in the current space, attaches xdata
' holding the tag and the settings, and passes the table to AppCommand.ObjectUpdate. A table that
' already exists goes through that same ObjectUpdate call.
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices
Imports System.Windows.Forms
Imports DotNetSupp

''' <summary>
''' Both routines have the same shape: a search, then either a create path or an update path. Each
''' create path runs inside a While loop. The linetype loop ends only on a picked point or a cancel;
''' the symbol loop ends on a completed Add or on any answer that is not a valid keyword. The editor
''' and database always come from ActEdt and ActDbs, so each command works on whichever document is
''' active when it runs. Registry values are kept per routine under the cMODULE subkey, GenLtpLeg or
''' GenSymLeg. The two commands therefore keep separate defaults even where value names such as
''' ColDes are the same.
''' </summary>
Public Module GenLegends

#Region " LinetypeLegend1 "

    '
    Public Sub LtypeLegend()
        '
        ActEdt().SetCommandHelp("")
        '
        Const cMODULE As String = "GenLtpLeg"
        '
        Dim objIdLegend As ObjectId
        '
        objIdLegend = ObjectId.Null
        '
        Dim SelectionFilterLst0 As List(Of TypedValue)
        '
        SelectionFilterLst0 = New List(Of TypedValue)()
        '
        SelectionFilterLst0.Add(New TypedValue(CInt(DxfCode.Start), "ACAD_TABLE"))
        ' The DxfCode.Start entry limits SelectAll to table entities, and the
        ' ExtendedDataRegAppName entry keeps only those carrying xdata under DSMW_UPDATE.
        ' SelectAll scans the whole drawing without asking the user to pick anything. If nothing
        ' matches, the status is not OK, objIdLegend stays Null, and the routine goes to the
        ' creation path. Symbol legends are registered under the same application name, so this
        ' filter returns them too. That is why the loop below still has to compare the tag against
        ' LL1 before taking a table as the linetype legend.
        SelectionFilterLst0.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), "DSMW_UPDATE"))
        '
        Dim SelectionFilter0 As SelectionFilter
        '
        SelectionFilter0 = New SelectionFilter(SelectionFilterLst0.ToArray)
        '
        Dim PromptSelectionResult0 As PromptSelectionResult
        '
        PromptSelectionResult0 = ActEdt().SelectAll(SelectionFilter0)
        '
        If PromptSelectionResult0.Status = PromptStatus.OK Then
            '
            Using ActDbs().TransactionManager.StartTransaction
                '
                Dim ObjectIds0() As ObjectId
                '
                ObjectIds0 = PromptSelectionResult0.Value.GetObjectIds
                'has legend
                For Each ObjectId0 As ObjectId In ObjectIds0
                    '
                    Dim TypeCodes() As Short = Nothing
                    '
                    Dim TypedValues() As Object = Nothing
                    '
                    Dim Entity0 As Entity
                    '
                    Entity0 = DirectCast(ObjectId0.GetObject(OpenMode.ForRead), Entity)
                    '
                    If XdataGet(Entity0, "DSMW_UPDATE", TypeCodes, TypedValues) AndAlso TypedValues(1) = "LL1" Then
                        '
                        objIdLegend = ObjectId0
                        '
                        Exit For
                    End If
                Next
                '
            End Using
            '
        End If
        '
        If objIdLegend.IsNull Then
            '
            Dim lUseScl As Single = 0, lExaWid As Single = 0
            '
            Dim dLtSc As Single = Core.Application.GetSystemVariable("LTSCALE")
            '
            If Core.Application.GetSystemVariable("MSLTSCALE") = 0 Then
                '
                lUseScl = dLtSc / 800.0
                '
                lExaWid = 40.0
                '
            Else
                '
                lUseScl = dLtSc / 20.0
                '
                lExaWid = 2
                '
            End If
            '
            Dim sPreStr As String = RegGetValue("MapWorks", cMODULE, "PreStr", "ZLT-")
            '
            Dim lExaWidt As Single = RegGetValue("MapWorks", cMODULE, "ExaWid", lExaWid)
            '
            Dim sColDes As String = RegGetValue("MapWorks", cMODULE, "ColDes", "Yes")
            '
            Dim bDone As Boolean = False
            '
            While Not bDone
                '
                ActEdt().EchoString(String.Format("DS> Prefix:{0}, Width:{1}, Scale:{2}, Description:{3}", sPreStr, lExaWidt.ToString("0.0"), lUseScl.ToString("0.0000"), sColDes), True)
                '
                Dim PromptPointOptions0 As PromptPointOptions
                '
                PromptPointOptions0 = New PromptPointOptions(vbCrLf & "DS> Upper Left Corner:")
                '
                With PromptPointOptions0
                    '
                    .Keywords.Add("Prefix")
                    '
                    .Keywords.Add("Width")
                    '
                    .Keywords.Add("Scale")
                    '
                    .Keywords.Add("Desc")
                    '
                End With
                '
                Dim PromptPointResult0 As PromptPointResult
                '
                PromptPointResult0 = ActEdt().GetPoint(PromptPointOptions0)
                '
                If PromptPointResult0.Status = PromptStatus.OK Then
                    '
                    RegPutValue("MapWorks", cMODULE, "PreStr", sPreStr)
                    '
                    RegPutValue("MapWorks", cMODULE, "ExaWid", lExaWidt)
                    '
                    RegPutValue("MapWorks", cMODULE, "ColDes", sColDes)
                    '
                    Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                        '
                        ModelSpace(ActDbs(), OpenMode.ForWrite)
                        '
                        Dim BlockTableRecord0 As BlockTableRecord
                        '
                        BlockTableRecord0 = DirectCast(ActDbs().CurrentSpaceId.GetObject(OpenMode.ForWrite), BlockTableRecord)
                        '
                        'build table
                        '
                        Dim TableColumn0 As SupExtTable.TableColumn
                        '
                        Dim TableColumns0 As List(Of SupExtTable.TableColumn)
                        '
                        TableColumns0 = New List(Of SupExtTable.TableColumn)
                        '
                        With TableColumn0
                            '
                            .ColNam = "Example"
                            '
                            .ColWid = 10
                            '
                            .ColAli = 2
                            '
                            TableColumns0.Add(TableColumn0)
                            '
                            .ColNam = "Name"
                            '
                            .ColWid = 10
                            '
                            .ColAli = 1
                            '
                            TableColumns0.Add(TableColumn0)
                            '
                            If sColDes = "Yes" Then
                                '
                                .ColNam = "Description"
                                '
                                .ColWid = 30
                                '
                                .ColAli = 1
                                '
                                TableColumns0.Add(TableColumn0)
                                '
                            End If
                            '
                        End With
                        '
                        Dim Table0 As Table
                        '
                        Table0 = New Table()
                        '
                        Table0.Position = PromptPointResult0.Value
                        '
                        SupExtTable.Initialize(Table0, "Linetype Table", TableColumns0)
                        '
                        'add to current model
                        BlockTableRecord0.AppendEntity(Table0)
                        'notify transaction
                        Transaction0.AddNewlyCreatedDBObject(Table0, True)
                        'set xdata
                        Dim resultBuffer0 As ResultBuffer
                        '
                        Dim database0 As Database = ActDbs()
                        ' Registers DSMW_UPDATE in the drawing's registered-application table. The
                        ' database only accepts xdata under a registered application name, so this
                        ' call has to come before Table0.XData is assigned. It runs inside
                        ' Transaction0, after AddNewlyCreatedDBObject, so the table and its xdata
                        ' are committed together. If anything throws before Commit, the Using
                        ' block disposes the transaction without committing, and the new table is
                        ' not kept.
                        RegAppAdd(database0, "DSMW_UPDATE")
                        ' Starts the xdata record for the new table. The order of entries is a
                        ' contract with the search loop at the top of the routine: entry 0 is the
                        ' application name and entry 1 is the tag, because the loop tests
                        ' TypedValues(1) against "LL1". Putting anything between those two entries
                        ' would stop the routine from recognising its own legend. Every later run
                        ' would then build a new table instead of updating this one.
                        resultBuffer0 = New ResultBuffer()
                        ' Group 1001 heads the xdata and names the owning application. It is what
                        ' the ExtendedDataRegAppName entry in the selection filter matches, so
                        ' without it SelectAll would not return this table on the next run.
                        resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), "DSMW_UPDATE"))
                        ' The LL1 tag marks this table as the linetype legend. The symbol legend
                        ' is stored under the same application name with the tag ST1, so the tag
                        ' is the only thing that tells the two kinds of table apart during the
                        ' search.
                        resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "LL1"))
                        ' Stores the prefix string: the registry value, the default "ZLT-", or
                        ' whatever was typed through the Prefix keyword. The existing-table branch
                        ' calls ObjectUpdate with nothing but the object id, so the prefix, width
                        ' and scale travel with the table in its xdata. The registry copy only
                        ' seeds the prompts for the next new legend.
                        resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sPreStr))
                        ' Stores the example width as a 1040 real. The Single value widens to
                        ' Double without loss. Its default comes from the registry; if no value is
                        ' stored there, it falls back to the computed width, 40 when MSLTSCALE is
                        ' 0 and 2 otherwise. Any value entered through the Width keyword replaces
                        ' it for this run and is written back to the registry when a point is
                        ' picked.
                        resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataReal), lExaWidt))
                        ' Stores the scale, which is not kept in the registry and is recomputed
                        ' from LTSCALE for every new legend unless changed with the Scale keyword.
                        ' For example, with LTSCALE 400 and MSLTSCALE 0, the scale is 400 / 800 =
                        ' 0.5 and the width default is 40. With MSLTSCALE on, it is 400 / 20 = 20
                        ' and the width default is 2. The echo line shows this scale with four
                        ' decimals.
                        resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataReal), lUseScl))
                        '
                        Table0.XData = resultBuffer0
                        '
                        AppCommand.ObjectUpdate(Table0.ObjectId)
                        '
                        Transaction0.Commit()
                    End Using
                    '
                    bDone = True
                    '
                ElseIf PromptPointResult0.Status = PromptStatus.Keyword Then
                    '
                    Select Case PromptPointResult0.StringResult
                        '
                        Case "Prefix"
                            '
                            Dim PromptStringOptions0 As PromptStringOptions
                            '
                            PromptStringOptions0 = New PromptStringOptions(vbCrLf & "DS> Prefix String:")
                            '
                            PromptStringOptions0.DefaultValue = sPreStr
                            '
                            Dim PromptResult0 As PromptResult
                            '
                            PromptResult0 = ActEdt().GetString(PromptStringOptions0)
                            '
                            If PromptResult0.Status = PromptStatus.OK Then
                                '
                                sPreStr = PromptResult0.StringResult
                                '
                            End If
                            '
                        Case "Width"
                            '
                            Dim PromptDoubleOptions0 As PromptDoubleOptions
                            '
                            PromptDoubleOptions0 = New PromptDoubleOptions(vbCrLf & "DS> Example Width:")
                            '
                            PromptDoubleOptions0.DefaultValue = lExaWidt
                            '
                            Dim PromptDoubleResult0 As PromptDoubleResult
                            '
                            PromptDoubleResult0 = ActEdt().GetDouble(PromptDoubleOptions0)
                            '
                            If PromptDoubleResult0.Status = PromptStatus.OK Then
                                '
                                lExaWidt = PromptDoubleResult0.Value
                                '
                            End If
                            '
                        Case "Scale"
                            '
                            Dim PromptDoubleOptions0 As PromptDoubleOptions
                            '
                            PromptDoubleOptions0 = New PromptDoubleOptions(vbCrLf & "DS> Scale Factor:")
                            '
                            PromptDoubleOptions0.DefaultValue = lUseScl
                            '
                            Dim PromptDoubleResult0 As PromptDoubleResult
                            '
                            PromptDoubleResult0 = ActEdt().GetDouble(PromptDoubleOptions0)
                            '
                            If PromptDoubleResult0.Status = PromptStatus.OK Then
                                '
                                lUseScl = PromptDoubleResult0.Value
                                '
                            End If
                            '
                        Case "Desc"
                            '
                            sColDes = IIf(sColDes = "Yes", "No", "Yes")
                            '
                    End Select
                    '
                ElseIf PromptPointResult0.Status = PromptStatus.Cancel Then
                    '
                    bDone = True
                    '
                End If
                '
            End While

            '
        Else
            '
            ActEdt().EchoString("DS> Updating Existing Linetype Table ...", False)
            '
            Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                '
                AppCommand.ObjectUpdate(objIdLegend)
                '
                Transaction0.Commit()
                '
            End Using
            '
            ActEdt().EchoString("DS> Updating Existing Linetype Table ... Done.", True)
            '
        End If
        '
    End Sub

#End Region

#Region " SymbolLegend "

    '
    Public Sub SymbolLegend()
        '
        ActEdt().SetCommandHelp("")
        '
        Const cMODULE As String = "GenSymLeg"
        '
        Dim objIdLegend As ObjectId
        '
        objIdLegend = ObjectId.Null
        '
        Dim SelectionFilterLst0 As List(Of TypedValue)
        '
        SelectionFilterLst0 = New List(Of TypedValue)()
        '
        SelectionFilterLst0.Add(New TypedValue(CInt(DxfCode.Start), "ACAD_TABLE"))
        ' The symbol search uses the same filter and looks for the ST1 tag instead of LL1. Its
        ' result shapes the prompt loop below. When a symbol legend already exists, the creation
        ' keywords (Add, Count, Desc, Inserts, Points, Scale) are not offered and Update is added.
        ' Edit and List are offered in both cases. Registry settings are written at the start of
        ' each accepted keyword, before that keyword's change is applied. So the saved values are
        ' the ones in effect when the keyword was chosen.
        SelectionFilterLst0.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), "DSMW_UPDATE"))
        '
        Dim SelectionFilter0 As SelectionFilter
        '
        SelectionFilter0 = New SelectionFilter(SelectionFilterLst0.ToArray)
        '
        Dim PromptSelectionResult0 As PromptSelectionResult
        '
        PromptSelectionResult0 = ActEdt().SelectAll(SelectionFilter0)
        '
        If PromptSelectionResult0.Status = PromptStatus.OK Then
            '
            Using ActDbs().TransactionManager.StartTransaction
                '
                Dim ObjectIds0() As ObjectId
                '
                ObjectIds0 = PromptSelectionResult0.Value.GetObjectIds
                '
                For Each ObjectId0 As ObjectId In ObjectIds0
                    '
                    Dim TypeCodes() As Short = Nothing
                    '
                    Dim TypedValues() As Object = Nothing
                    '
                    Dim Entity0 As Entity
                    '
                    Entity0 = DirectCast(ObjectId0.GetObject(OpenMode.ForRead), Entity)
                    '
                    If XdataGet(Entity0, "DSMW_UPDATE", TypeCodes, TypedValues) AndAlso TypedValues(1) = "ST1" Then
                        '
                        objIdLegend = ObjectId0
                        '
                        Exit For
                    End If
                Next
                '
            End Using
            '
        End If
        '
        Dim sIncIns As String = RegGetValue("MapWorks", cMODULE, "IncIns", "Yes")
        '
        Dim sIncPnt As String = RegGetValue("MapWorks", cMODULE, "IncPnt", "Yes")
        '
        Dim sColCnt As String = RegGetValue("MapWorks", cMODULE, "ColCnt", "Yes")
        '
        Dim sColDes As String = RegGetValue("MapWorks", cMODULE, "ColDes", "Yes")
        '
        Dim lUseScl As Single = RegGetValue("MapWorks", cMODULE, "UseScl", 0.0)
        '
        Dim bDone As Boolean = False
        '
        While Not bDone
            '
            Dim PromptKeywordOptions0 As PromptKeywordOptions
            '
            PromptKeywordOptions0 = New PromptKeywordOptions(vbCrLf & "DS> Option")
            '
            If objIdLegend.IsNull Then
                '
                ActEdt().EchoString(String.Format("DS> Include Inserts:{0}, Points:{1}, Count:{2}, Desc:{3}, Scale:{4}", sIncIns, sIncPnt, sColCnt, sColDes, lUseScl.ToString("N2")), True)
                '
                PromptKeywordOptions0.Keywords.Add("Add")
                '
                PromptKeywordOptions0.Keywords.Add("Count")
                '
                PromptKeywordOptions0.Keywords.Add("Desc")
                '
                PromptKeywordOptions0.Keywords.Add("Inserts")
                '
                PromptKeywordOptions0.Keywords.Add("Points")
                '
                PromptKeywordOptions0.Keywords.Add("Scale")
                '
            End If
            '
            PromptKeywordOptions0.Keywords.Add("Edit")
            '
            PromptKeywordOptions0.Keywords.Add("List")
            '
            If objIdLegend.IsValid Then
                '
                PromptKeywordOptions0.Keywords.Add("Update")
                '
            End If
            '
            PromptKeywordOptions0.AllowNone = True
            '
            Dim PromptResult0 As PromptResult
            '
            PromptResult0 = ActEdt().GetKeywords(PromptKeywordOptions0)
            '
            If PromptResult0.Status = PromptStatus.OK And GenStrings.IsValid(PromptResult0.StringResult) Then
                '
                RegPutValue("MapWorks", cMODULE, "IncIns", sIncIns)
                '
                RegPutValue("MapWorks", cMODULE, "IncPnt", sIncPnt)
                '
                RegPutValue("MapWorks", cMODULE, "ColCnt", sColCnt)
                '
                RegPutValue("MapWorks", cMODULE, "ColDes", sColDes)
                '
                RegPutValue("MapWorks", cMODULE, "UseScl", lUseScl)
                '
                Select Case PromptResult0.StringResult
                    '
                    Case "Add"
                        '
                        Dim PromptPointOptions0 As PromptPointOptions
                        '
                        PromptPointOptions0 = New PromptPointOptions(vbCrLf & "DS> Upper Left Corner:")
                        '
                        Dim PromptPointResult0 As PromptPointResult
                        '
                        PromptPointResult0 = ActEdt().GetPoint(PromptPointOptions0)
                        '
                        If PromptPointResult0.Status = PromptStatus.OK Then
                            '
                            Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                                '
                                ModelSpace(ActDbs(), OpenMode.ForWrite)
                                '
                                Dim ObjectId0 As ObjectId
                                '
                                ObjectId0 = ActDbs().CurrentSpaceId
                                '
                                Dim BlockTableRecord0 As BlockTableRecord
                                '
                                BlockTableRecord0 = DirectCast(ObjectId0.GetObject(OpenMode.ForWrite), BlockTableRecord)
                                '
                                'build table
                                '
                                Dim TableColumn0 As SupExtTable.TableColumn
                                '
                                Dim TableColumns0 As List(Of SupExtTable.TableColumn)
                                '
                                TableColumns0 = New List(Of SupExtTable.TableColumn)
                                '
                                With TableColumn0
                                    '
                                    .ColNam = "Symbol"
                                    '
                                    .ColWid = 7
                                    '
                                    .ColAli = 2
                                    '
                                    TableColumns0.Add(TableColumn0)
                                    '
                                    .ColNam = "Name"
                                    '
                                    .ColWid = 12
                                    '
                                    .ColAli = 1
                                    '
                                    TableColumns0.Add(TableColumn0)
                                    '
                                    If sColCnt = "Yes" Then
                                        '
                                        .ColNam = "Count"
                                        '
                                        .ColWid = 6
                                        '
                                        .ColAli = 3
                                        '
                                        TableColumns0.Add(TableColumn0)
                                        '
                                    End If
                                    '
                                    If sColDes = "Yes" Then
                                        '
                                        .ColNam = "Description"
                                        '
                                        .ColWid = 24
                                        '
                                        .ColAli = 1
                                        '
                                        TableColumns0.Add(TableColumn0)
                                        '
                                    End If
                                    '
                                End With
                                '
                                Dim Table0 As Table
                                '
                                Table0 = New Table()
                                '
                                Table0.Position = PromptPointResult0.Value
                                '
                                SupExtTable.Initialize(Table0, "Symbol Table", TableColumns0)
                                '
                                'add to current model
                                BlockTableRecord0.AppendEntity(Table0)
                                'notify transaction
                                Transaction0.AddNewlyCreatedDBObject(Table0, True)
                                'set object id
                                objIdLegend = Table0.ObjectId
                                'set xdata
                                Dim resultBuffer0 As ResultBuffer
                                '
                                Dim database0 As Database = ActDbs()
                                ' The same registration step as in the linetype legend, needed
                                ' before XData is assigned. By this point AppendEntity has given
                                ' the table its ObjectId and objIdLegend already holds it. The
                                ' xdata, the ObjectUpdate call and the table itself are all
                                ' committed together when Transaction0.Commit runs at the end of
                                ' this Using block.
                                RegAppAdd(database0, "DSMW_UPDATE")
                                ' The symbol xdata has five entries: the application name, the
                                ' tag, the Inserts flag, the Points flag and the scale. The Count
                                ' and Desc choices are not recorded here. They show only in which
                                ' columns the table was built with: Symbol and Name always, then
                                ' Count and Description when those options are "Yes".
                                resultBuffer0 = New ResultBuffer()
                                ' Group 1001 names the owning application, which is what the
                                ' selection filter at the top of SymbolLegend matches when it
                                ' looks for an existing legend on a later run.
                                resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), "DSMW_UPDATE"))
                                ' ST1 sits at entry 1, where the search loop compares
                                ' TypedValues(1). This is what separates a symbol legend from a
                                ' linetype legend carrying the same application name.
                                resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "ST1"))
                                ' Reduces the Inserts option to its first letter in upper case, so
                                ' "Yes" becomes "Y" and "No" becomes "N". The Inserts keyword only
                                ' ever switches between "Yes" and "No". The starting value,
                                ' though, is whatever string the registry holds under IncIns, and
                                ' Substring(0, 1) needs it to have at least one character.
                                resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sIncIns.Substring(0, 1).ToUpper()))
                                ' Records the Points option in the same way as the Inserts option,
                                ' from the IncPnt registry value or from the Points keyword
                                ' toggle, so "Yes" is stored as "Y" and "No" as "N".
                                resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sIncPnt.Substring(0, 1).ToUpper()))
                                ' Stores the scale. Unlike the linetype legend, it is not derived
                                ' from LTSCALE: it comes from the UseScl registry value, which
                                ' defaults to 0.0, or from the Scale keyword. The echo line shows
                                ' it with two decimals. Choosing Add wrote the current scale to
                                ' the registry before this table was built, so the next new legend
                                ' starts from the same value.
                                resultBuffer0.Add(New TypedValue(CInt(DxfCode.ExtendedDataReal), lUseScl))
                                '
                                Table0.XData = resultBuffer0
                                '
                                AppCommand.ObjectUpdate(Table0.ObjectId)
                                '
                                Transaction0.Commit()
                                '
                            End Using
                            '
                            bDone = True
                            '
                        End If
                        '
                    Case "Count"
                        '
                        sColCnt = IIf(sColCnt = "Yes", "No", "Yes")
                        '
                    Case "Desc"
                        '
                        sColDes = IIf(sColDes = "Yes", "No", "Yes")
                        '
                    Case "Edit"
                        '
                        Dim promptStringOptions0 As PromptStringOptions
                        '
                        promptStringOptions0 = New PromptStringOptions(vbCrLf & "DS> Block Name:")
                        '
                        Dim promptResult1 As PromptResult
                        '
                        promptResult1 = ActEdt().GetString(promptStringOptions0)
                        '
                        If promptResult1.Status = PromptStatus.OK Then
                            '
                            Dim cBlkNam As String = promptResult1.StringResult
                            '
                            Dim sCurDes As String = ""
                            '
                            Dim bGotBlk As Boolean = False
                            '
                            Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                                '
                                Dim database0 As Database = ActDbs()
                                '
                                Dim blockRecord0 As BlockTableRecord = BlockRecByName(database0, cBlkNam, OpenMode.ForRead)
                                '
                                If blockRecord0 IsNot Nothing Then
                                    '
                                    sCurDes = blockRecord0.Comments
                                    '
                                    bGotBlk = True
                                    '
                                End If
                                '
                                Transaction0.Commit()
                                '
                            End Using
                            '
                            If bGotBlk Then
                                '
                                Dim sNewDes As String = InputBox("New Description:", "Block Legend", sCurDes)
                                '
                                If GenStrings.IsValid(sNewDes) Then
                                    '
                                    Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                                        '
                                        Dim database0 As Database = ActDbs()
                                        '
                                        BlockRecByName(database0, cBlkNam, OpenMode.ForWrite).Comments = sNewDes
                                        '
                                        Transaction0.Commit()
                                        '
                                    End Using
                                    '
                                End If
                                '
                            Else
                                '
                                ActEdt().EchoString("DS> Block Name [" & cBlkNam & "] Not Found !!!", True)
                                '
                            End If
                            '
                        End If
                        '
                    Case "Inserts"
                        '
                        sIncIns = IIf(sIncIns = "Yes", "No", "Yes")
                        '
                    Case "List"
                        '
                        Dim PromptStringOptions0 As PromptStringOptions
                        '
                        PromptStringOptions0 = New PromptStringOptions(vbCrLf & "DS> Name Filter:")
                        '
                        PromptStringOptions0.DefaultValue = "*"
                        '
                        Dim promptResult2 As PromptResult
                        '
                        promptResult2 = ActEdt().GetString(PromptStringOptions0)
                        '
                        If promptResult2.Status = PromptStatus.OK Then
                            '
                            Dim sFilter As String = promptResult2.StringResult
                            '
                            Using DataGridView0 As DataGridView = New DataGridView With {.AllowUserToAddRows = False, .RowHeadersVisible = False}
                                '
                                DataGridView0.Columns.Add("COL000", "Name")
                                '
                                DataGridView0.Columns.Add("COL000", "Description")
                                '
                                DataGridView0.Tag = "Block Description Report"
                                '
                                Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                                    '
                                    Dim ObjectId0 As ObjectId = ActDbs().BlockTableId
                                    '
                                    Dim BlockTable0 As BlockTable = DirectCast(ObjectId0.GetObject(OpenMode.ForRead), BlockTable)
                                    '
                                    For Each ObjectId1 As ObjectId In BlockTable0
                                        '
                                        Dim BlockTableRecord1 As BlockTableRecord
                                        '
                                        BlockTableRecord1 = DirectCast(ObjectId1.GetObject(OpenMode.ForRead), BlockTableRecord)
                                        '
                                        If BlockTableRecord1.Name Like sFilter AndAlso Not BlockTableRecord1.Name.StartsWith("*") Then
                                            '
                                            DataGridView0.Rows.Add(New Object() {BlockTableRecord1.Name, BlockTableRecord1.Comments})
                                            '
                                        End If
                                        '
                                    Next
                                    '
                                    Transaction0.Commit()
                                    '
                                End Using
                                '
                                If DataGridView0.RowCount > 0 Then
                                    '
                                    GenDataGrid.Sort(DataGridView0, 0, "A")
                                    '
                                    SupExtDataGrid.PromptOutput(DataGridView0)
                                    '
                                End If
                                '
                            End Using
                            '
                        End If
                        '
                    Case "Points"
                        '
                        sIncPnt = IIf(sIncPnt = "Yes", "No", "Yes")
                        '
                    Case "Scale"
                        '
                        Dim PromptDoubleOptions0 As PromptDoubleOptions
                        '
                        PromptDoubleOptions0 = New PromptDoubleOptions(vbCrLf & "DS> Scale:")
                        '
                        PromptDoubleOptions0.DefaultValue = GenSingle.ToDouble(lUseScl)
                        '
                        PromptDoubleOptions0.UseDefaultValue = True
                        '
                        Dim PromptDoubleResult0 As PromptDoubleResult
                        '
                        PromptDoubleResult0 = ActEdt().GetDouble(PromptDoubleOptions0)
                        '
                        If PromptDoubleResult0.Status = PromptStatus.OK Then
                            '
                            lUseScl = PromptDoubleResult0.Value
                            '
                        End If
                        '
                    Case "Update"
                        '
                        ActEdt().EchoString("DS> Updating Existing Symbol Table ...", False)
                        '
                        Using Transaction0 As Transaction = ActDbs().TransactionManager.StartTransaction
                            '
                            AppCommand.ObjectUpdate(objIdLegend)
                            '
                            Transaction0.Commit()
                            '
                        End Using
                        '
                        ActEdt().EchoString("DS> Updating Existing Symbol Table ... Done.", True)
                        '
                End Select
                '
            Else
                '
                bDone = True
                '
            End If
            '
        End While
        '
    End Sub

#End Region

End Module
