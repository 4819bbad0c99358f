' A dialog that moves the vertices of selected drawing entities onto the elevation of a chosen
' surface, plus a vertical offset. On load it fills the surface list, preferring a surface named
' after the drawing, and restores the saved interval. SelObj_Click stores the picked object ids in
' OidLst. Accept_Click then rewrites each entity's points inside one transaction. Accept stays
' disabled on load when no surfaces exist, and a successful selection enables it.
Option Explicit On 

Imports System.IO
Imports System.Math
Imports DotNetSupp

Public Class SurDrape

    ''' <summary>
    ''' Replaced in full by each successful selection; an empty list makes Accept commit an empty
    ''' transaction.
    ''' </summary>
    Private OidLst As New List(Of Teigha.DatabaseServices.ObjectId)
    ''' <summary>
    ''' Serves both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurDrpObj"

    Private Sub Accept_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Accept.Click

        ' Val reads only a leading number and yields 0 for text; "-12.5m" becomes 12.5 after Abs.
        Dim DatInt As Double = Abs(Val(IntVal.Text))
        Dim ProTim As Date = Now

        ProgressInit(ActEdt, "Processing: ", OidLst.Count)
        EchoString(ActEdt, "DS> Draping Objects ... ", False)
        DoEvents()

        ' Every entity is edited in this single transaction, so all changes are committed together
        ' after the loop.
        Using OldTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()

            For Each ObjOid As Teigha.DatabaseServices.ObjectId In OidLst

                Dim CurEnt As Teigha.DatabaseServices.Entity = ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                Dim OldPts As List(Of Teigha.Geometry.Point3d) = SupExtTransform.GetPoints(CurEnt.ObjectId)
                Dim NewPts As New List(Of Teigha.Geometry.Point3d)(OldPts.Count)

                For Each OldPnt As Teigha.Geometry.Point3d In OldPts

                    ' A value at or below -9999 counts as no surface here and keeps the original
                    ' point; ZVal 102.3 with offset "0.5" gives Z 102.8.
                    Dim ZVal As Double = Surfaces.ElevAtPoint(OldPnt, SurNam.Text)

                    If ZVal > -9999 Then
                        NewPts.Add(New Teigha.Geometry.Point3d(OldPnt.X, OldPnt.Y, ZVal + ToDouble(VerOfs.Text)))
                    Else
                        NewPts.Add(OldPnt)
                    End If

                Next

                ' Points are written back in the order GetPoints returned them, one new point per
                ' old point.
                SupExtTransform.SetPoints(CurEnt.ObjectId, NewPts, 1)
                ProgressBump(ActEdt)

            Next

            OldTrn.Commit()

        End Using

        EchoString(ActEdt, "DS> Draping Objects ... " & Now.Subtract(ProTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub IntPik_Click(sender As Object, e As EventArgs) Handles IntPik.Click

        Dim GetDis As New IntelliCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Interval:")

        ' Only a positive, non-zero distance is accepted; any other status leaves the interval
        ' text unchanged.
        GetDis.AllowZero = False
        GetDis.AllowNegative = False

        Dim RsDis As IntelliCAD.EditorInput.PromptDoubleResult = ActEdt.GetDistance(GetDis)

        If RsDis.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            ' Format "n2" rounds to two decimals with group separators, so 1234.5 shows as
            ' "1,234.50".
            IntVal.Text = RsDis.Value.ToString("n2")
        End If

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        ' Saved whether the dialog closes through Accept or Cancel, and read back on load with
        ' "25.0" as the default.
        RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        IntVal.Text = RegGetValue("MapWorks", ObjKey, "IntVal", "25.0")

        Using OldTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()

            SurNam.Items.AddRange(KeyArray(Surfaces.GetNameDict))

            If SurNam.Items.Count > 0 Then
                SurNam.Text = SurNam.Items.Item(0)
            Else
                Accept.Enabled = False
            End If

            ' A surface whose name matches the drawing file's base name is chosen first;
            ' "Site.dwg" selects "Site".
            If SurNam.Items.Count > 0 Then

                Dim DwgNam As String = Path.GetFileNameWithoutExtension(ActDbs.Filename)

                If SurNam.Items.Contains(DwgNam) Then
                    SurNam.Text = DwgNam
                Else
                    SurNam.SelectedIndex = 0
                End If

            End If

        End Using

     End Sub

    Private Sub SelObj_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles SelObj.Click

        ' The form is hidden so the user can pick in the drawing, and it is shown again whatever
        ' the prompt returns.
        FormHide(ActEdt, Me, False)

        Dim TypVal As New List(Of Teigha.DatabaseServices.TypedValue)
        ' Only the listed entity types can be selected. A cancelled prompt keeps the previous
        ' OidLst.
        TypVal.Add(New Teigha.DatabaseServices.TypedValue(Teigha.DatabaseServices.DxfCode.Start, "3DFACE,3DPOLYLINE,ARC,CIRCLE,ELLIPSE,IMAGE,INSERT,LINE,LWPOLYLINE,MLINE,MTEXT,POINT,POLYLINE,SOLID"))
        Dim FilLst As New IntelliCAD.EditorInput.SelectionFilter(TypVal.ToArray)
        Dim SelRes As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(FilLst)

        If SelRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            OidLst = New List(Of Teigha.DatabaseServices.ObjectId)(SelRes.Value.GetObjectIds)
            ResStr.Text = "(" & OidLst.Count.ToString & ") Objects"
            Accept.Enabled = True
        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

End Class
