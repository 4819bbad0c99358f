' Lists the block references returned by CoresInDrawing and zooms the editor to the one picked. On
' load it locks the active document, keeps the name-to-ObjectId dictionary, and shows its keys in
' a sorted list. Picking a name reopens that reference and centres the view on its insertion
' point, using the size typed in the scale box.
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IcEd = IntelliCAD.EditorInput
Imports IcAp = IntelliCAD.ApplicationServices.Core.Application

Public Class GeoBoreZoom

    Dim WrkDic As Dictionary(Of String, ObjectId)

    Private Sub CorLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CorLst.SelectedIndexChanged

        Using TmpDoc = IcAp.DocumentManager.MdiActiveDocument.LockDocument

            Using TmpTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                ' List items come only from this dictionary's keys, so the selected text always
                ' has an entry.
                Dim SelCorBknObj As ObjectId = WrkDic(CorLst.Text)
                Dim SelCorBkn As BlockReference = SelCorBknObj.GetObject(Mode:=OpenMode.ForRead)

                ZoomCenter(ActEdt, SelCorBkn.Position, DotNetSupp.GenStrings.ToDouble(ZomScl.Text))

                TmpTrn.Commit()

            End Using

        End Using

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If (DarkTheme(ActEdt)) Then
            DotNetSupp.GenForms.SetDark(Me, AppUseBlu)
        End If

        ' Rounded to two decimals, so 123.456 shows as "123.46", and that rounded value is what a
        ' later zoom uses.
        ZomScl.Text = CDbl(IcAp.GetSystemVariable("VIEWSIZE")).ToString("0.00")


        Using TmpDoc = IcAp.DocumentManager.MdiActiveDocument.LockDocument

            Using TmpTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                WrkDic = CoresInDrawing()
                If (WrkDic.Count > 0) Then

                    For Each TmpNod In WrkDic
                        CorLst.Items.Add(TmpNod.Key)
                    Next

                    ' Sorting the list alphabetically means its order no longer follows the
                    ' dictionary's order.
                    CorLst.Sorted = True

                End If

                TmpTrn.Commit()

            End Using

        End Using

    End Sub

    Private Sub SclCur_Click(sender As Object, e As EventArgs) Handles SclCur.Click

        ZomScl.Text = CDbl(IcAp.GetSystemVariable("VIEWSIZE")).ToString("0.00")

    End Sub

End Class
