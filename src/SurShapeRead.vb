Imports System.Math
Imports DotNetSupp
Imports Teigha.Core
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
''' <summary>
''' Two-step dialog. Choosing a file fills the counts, extents and field list, and enables OK only
''' when the file is a point or polyline type with at least one field. OK then builds the surface
''' from the chosen field.
''' </summary>
Public Class SurShapeRead
    '
    '=====================================================================
    '
    ' DwgCod = Drawing Code
    Dim DwgCod As String = ""
    '
    ' FilCod = Shapefile Code
    Dim FilCod As String = ""
    '
    ' Field Dictionary
    Dim FldDic As New Dictionary(Of String, DotNetSupp.GenDataTable.DataField)
    '
    ' ObjKey = Help Section
    Private ObjKey As String = "SurShpRed"
    '
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        '
        ' Check Surface Name
        If Not SurNam.Text.IsValid Then
            '
            MsgBox("Surface Name Cannot Be Blank", vbExclamation, Me.Text)
            '
        Else
            '
            ' Holds Points
            Dim Pnts As New List(Of Point3d)
            '
            ' Shape File
            Using SF As New ShapeFile
                '
                ' Turn Off Command Echoing
                SF.EchoCmds = False
                '
                ' Open the File
                SF.Open(ShpFil.Text)
                '
                ' Get Current Time
                Dim ClkSta As DateTime = Now
                '
                ' Edit Started
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Shape Points ... ", False)
                ' Lets the echoed text show before the loop runs. Records without the chosen field
                ' are skipped. In a polyline file, every vertex of a record takes that record's
                ' single value as Z.
                DotNetSupp.GenSystem.DoEvents()
                '
                ' Get Shape File Count
                Dim ShpCnt As Integer = SF.Count
                '
                ' Depends On Type
                If SF.FileType = ShapeSupport.ShapeType.Point Then
                    '
                    ' Loop Thru the Entities
                    For PntNum As Integer = 0 To ShpCnt - 1
                        '
                        ' Get Point
                        Dim PntPnt As Point3d = SF.ReadPoint(PntNum)
                        '
                        ' Get Data
                        Dim PntDat As Dictionary(Of String, String) = SF.ReadData(PntNum)
                        '
                        If PntDat.ContainsKey(FldLst.Text) Then
                            '
                            ' Convert String to Double
                            Dim PntVal As Double = PntDat(FldLst.Text).ToDouble
                            '
                            ' Z Updated Point
                            PntPnt = New Point3d(PntPnt.X, PntPnt.Y, PntVal)
                            '
                            ' Add to Points
                            Pnts.Add(PntPnt)
                        End If
                    Next
                ElseIf SF.FileType = ShapeSupport.ShapeType.Polyline Then
                    '
                    ' Loop Thru the Entities
                    For PntNum As Integer = 0 To ShpCnt - 1
                        '
                        ' Get Points
                        Dim PntGrp As List(Of List(Of Point3d)) = SF.ReadPoints(PntNum)
                        '
                        ' Get Data
                        Dim PntDat As Dictionary(Of String, String) = SF.ReadData(PntNum)
                        '
                        If PntDat.ContainsKey(FldLst.Text) Then
                            '
                            ' Convert String to Double
                            Dim PntVal As Double = PntDat(FldLst.Text).ToDouble
                            '
                            ' Loop Through Group
                            For Each PntLst As List(Of Point3d) In PntGrp
                                '
                                ' Loop Through List
                                For Each PntPnt As Point3d In PntLst
                                    '
                                    ' Z Updated Point
                                    PntPnt = New Point3d(PntPnt.X, PntPnt.Y, PntVal)
                                    '
                                    ' Add to Points
                                    Pnts.Add(PntPnt)
                                Next
                            Next
                        End If
                    Next
                End If
                '
                ' Edit Completed
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Shape Points (" & Pnts.Count.ToString("N0") & ") Points ... " & Now.Subtract(ClkSta).TotalSeconds.ToString("0.000 Seconds"), True)
                ' Lets the finished count and elapsed seconds show before the duplicate purge and
                ' the surface build begin.
                DotNetSupp.GenSystem.DoEvents()
            End Using
            '
            ' Check for Points
            If Pnts.Count > 0 Then
                '
                ' Purge Duplicates
                SupExtPoint3d.PurgeDups(Pnts, False)
                '
                ' Transform Points if Move
                If FilCod.IsValid AndAlso DwgCod.IsValid AndAlso Not FilCod.ToUpper.Equals(DwgCod.ToUpper) Then Pnts = Project.TransformPoints(FilCod, DwgCod, Pnts)
                '
                ' Get Current Time
                Dim ClkBeg As DateTime = Now
                '
                ' Begin
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface (" & Pnts.Count.ToString("N0") & ") Points ... ", False)
                ' Duplicates are purged before the transform, so points the transform would merge
                ' can remain. Points reach the surface only in drawing coordinates. They are moved
                ' only when both codes are set and differ ignoring case.
                DotNetSupp.GenSystem.DoEvents()
                '
                ' Start Transaction
                Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    '
                    ' Create New Surface
                    Dim Srf As New TinSurface With {.Name = SurNam.Text, .Description = SurDes.Text}
                    '
                    ' Add Points to Surface
                    Srf.SetPoints(Pnts)
                    '
                    ' Build Surface
                    Srf.Build(True)
                    '
                    ' Save Surface
                    Srf.SaveTin(SurNam.Text)
                    '
                    ' Add to Database
                    Srf.DoDrawables()
                    '
                    ' Commit Transaction
                    Trans.Commit()
                End Using
                '
                ' Completed
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface (" & Pnts.Count.ToString("N0") & ") Points ... " & Now.Subtract(ClkBeg).TotalSeconds.ToString("0.000 Seconds"), True)
                ' Runs after the commit, so the reported time covers build, save and drawables.
                ' With no points collected, nothing is created, but the form still closes.
                DotNetSupp.GenSystem.DoEvents()
            End If
            '
            ' Close Form
            Me.Close()
        End If
        '
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        '
        ' Close Form
        Me.Close()
        '
    End Sub
    ''' <summary>
    ''' The extents come back from the label text written by ShpSel_Click. That text was rounded to
    ''' two decimals, so 1234.567 returns as 1234.57.
    ''' </summary>
    Private Sub ExtSho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtSho.Click
        '
        ' Get Points
        Dim MinPnt As New Point3d(MinEas.Text, MinNor.Text, 0.0)
        ' East is X and north is Y, matching how the labels were filled from SF.Extents.
        Dim MaxPnt As New Point3d(MaxEas.Text, MaxNor.Text, 0.0)
        '
        ' Create Extents
        Dim NewExt As New Extents3d(MinPnt, MaxPnt)
        '
        ' Transform Extents if Move
        If FilCod.IsValid AndAlso DwgCod.IsValid AndAlso Not FilCod.ToUpper.Equals(DwgCod.ToUpper) Then NewExt = Project.TransformExtents(FilCod, DwgCod, NewExt)
        MinPnt = NewExt.MinPoint
        MaxPnt = NewExt.MaxPoint
        '
        ' Zoom Window to Existing Area
        SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, NewExt.MinPoint, NewExt.MaxPoint, 0.05F)
        '
        ' Draw Box on Screen
        SupExtEditor.GrDraw(New Point3d(MinPnt.X, MinPnt.Y, 0), New Point3d(MinPnt.X, MaxPnt.Y, 0), 1, True)
        ' The edges run left, top, right, bottom, each starting where the last ended, which closes
        ' the box. They use the same extents as the zoom, after any transform.
        SupExtEditor.GrDraw(New Point3d(MinPnt.X, MaxPnt.Y, 0), New Point3d(MaxPnt.X, MaxPnt.Y, 0), 1, True)
        SupExtEditor.GrDraw(New Point3d(MaxPnt.X, MaxPnt.Y, 0), New Point3d(MaxPnt.X, MinPnt.Y, 0), 1, True)
        SupExtEditor.GrDraw(New Point3d(MaxPnt.X, MinPnt.Y, 0), New Point3d(MinPnt.X, MinPnt.Y, 0), 1, True)
        '
        ' Update Screen
        SupExtEditor.ActEdt.UpdateScreen()
        '
    End Sub
    ''' <summary>
    ''' Lookup is by name, not index, because FldLst is Sorted and its order differs from the file's
    ''' field order.
    ''' </summary>
    Private Sub FldLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FldLst.SelectedIndexChanged
        '
        ' Get Field
        Dim NewFld As DotNetSupp.GenDataTable.DataField = FldDic(FldLst.Text)
        '
        ' Depends on Type
        Select Case NewFld.FldTyp
            ' These are dBase field type codes. Any other code leaves the label showing the
            ' previous field's type.
            Case "C"
                FldTyp.Text = "Character"
            Case "D"
                FldTyp.Text = "Date"
            Case "F"
                FldTyp.Text = "Floating"
            Case "L"
                FldTyp.Text = "Logical"
            Case "M"
                FldTyp.Text = "Memo"
            Case "N"
                FldTyp.Text = "Numeric"
        End Select
        ' Length and decimal count are shown as the file declares them. Nothing here checks that
        ' the field is numeric before it is used as elevation.
        FldLen.Text = NewFld.FldLen
        FldDec.Text = NewFld.FldDec
        '
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '
    End Sub
    ''' <summary>
    ''' DwgCod is read once here. An empty code means no title suffix, no file projection lookup,
    ''' and no transform of points or extents.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' Set Dark Theme
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        '
        ' Check Debugger
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        '
        ' Start Transaction
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            '
            ' Check for Coordinate System Code
            DwgCod = Project.DwgCodeGet
            '
            ' Check Drawing Code
            If DwgCod.IsValid Then
                '
                ' Get Drawing Record
                Dim ActRec As Project.PrjDatRec = Project.SystemDetails(DwgCod)
                '
                ' Add To Title
                Me.Text = Me.Text & " - " & Project.DisplayDescription(ActRec)
            End If
            '
            ' Commit Changes
            Trans.Commit()
        End Using
        '
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        '
        ' Display Help
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
        '
    End Sub
    ''' <summary>
    ''' The file is opened once here only to fill the form. Accept_Click opens it again by the path
    ''' held in ShpFil.
    ''' </summary>
    Private Sub ShpSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShpSel.Click
        '
        ' User Window to Select File
        Using OpnFlo As New OpenFileDialog
            '
            OpnFlo.Filter = "ESRI Files (*.shp)|*.shp"
            ' The filter limits selection to .shp. Point or polyline type is checked only after
            ' the file is opened.
            OpnFlo.Title = "Select Shape File"
            '
            ' Check for OK
            If OpnFlo.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                '
                ' Add File to Label
                ShpFil.Text = OpnFlo.FileName
                '
                Using SF As New ShapeFile
                    '
                    ' Open the File in Memory
                    SF.Open(ShpFil.Text)
                    '
                    ' Reset Fields From Any Earlier Selection
                    Accept.Enabled = False
                    FldLst.Items.Clear()
                    FldDic.Clear()
                    '
                    ' Check the Type
                    If SF.FileType = ShapeSupport.ShapeType.Point OrElse SF.FileType = ShapeSupport.ShapeType.Polyline Then
                        '
                        ' Suspend Layout
                        DatLyo.SuspendLayout()
                        '
                        ' Show the Counts
                        PntCnt.Text = SF.Count
                        '
                        ' Show the Limits
                        MinNor.Text = SF.Extents.MinPoint.Y.ToString("0.00")
                        ' These four labels must stay plain numbers, because ExtSho_Click converts
                        ' them back into coordinates.
                        MinEas.Text = SF.Extents.MinPoint.X.ToString("0.00")
                        ' Northing is Y and easting is X, so each pair is stored as Y then X here.
                        MaxNor.Text = SF.Extents.MaxPoint.Y.ToString("0.00")
                        ' Max east completes the box. The labels are updated between SuspendLayout
                        ' and ResumeLayout so the panel lays out once.
                        MaxEas.Text = SF.Extents.MaxPoint.X.ToString("0.00")
                        '
                        ' Resume Layout
                        DatLyo.ResumeLayout()
                        '
                        ' Loop Through the Fields
                        For Each FldRec As DotNetSupp.GenDataTable.DataField In SF.FieldList
                            '
                            ' Add Field to Dictionary
                            FldDic.Add(FldRec.FldNam, FldRec)
                            '
                            ' Add Field to List
                            FldLst.Items.Add(FldRec.FldNam)
                        Next
                        '
                        ' Check for Fields
                        If FldLst.Items.Count > 0 Then
                            '
                            ' Get First Name
                            FldLst.SelectedIndex = 0
                            '
                            ' Enable OK Button
                            Accept.Enabled = True
                        End If

                    End If
                End Using
                '
                ' Check Coordinate System
                If DwgCod.IsValid Then FilCod = Project.FindProjection(ShpFil.Text)
                '
                ' Assume Base File Name
                SurNam.Text = System.IO.Path.GetFileNameWithoutExtension(ShpFil.Text)
                '
            End If
        End Using
        '
    End Sub
    '
    '=====================================================================
    '
End Class
