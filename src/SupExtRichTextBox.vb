' Places the rich text of a WinForms RichTextBox into the active drawing as a multiline text
' entity. The user picks an upper-left corner, then a second point with ortho forced on, and these
' set the text's location, rotation and initial width. The hosting form is hidden and disabled
' during the picks and shown again at the end, whether or not the user cancels.
Imports DotNetSupp

Imports IntelliCAD.ApplicationServices.Core.Application
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices

Public Module SupExtRichTextBox
    Public Sub SendToMtext(ByVal RtfBox As System.Windows.Forms.RichTextBox)
        Dim FormRtfBox As System.Windows.Forms.Form = Nothing
        If RtfBox.Parent IsNot Nothing Then
            FormRtfBox = RtfBox.FindForm
            ' The dialog is hidden so the user can pick points in the drawing behind it.
            FormRtfBox.Hide()
            FormRtfBox.Enabled = False
        End If
        Dim UplLef_3d As Teigha.Geometry.Point3d
        Dim UppRig_3d As Teigha.Geometry.Point3d
        Dim UplLefPntOpt As New PromptPointOptions(vbCrLf & "DS> Pick Upper Left Corner:")
        Dim UplLefPntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(UplLefPntOpt)
        If UplLefPntRes.Status = PromptStatus.OK Then
            UplLef_3d = UplLefPntRes.Value

            ' The user's ORTHOMODE is saved so it can be restored after the second pick, whether
            ' that pick succeeds or not; a cancelled first pick never changes it.
            Dim OrhoMod As Integer = CInt(GetSystemVariable("ORTHOMODE"))
            SetSystemVariable("ORTHOMODE", 1)

            Dim UppRigPntOpt As New PromptPointOptions(vbCrLf & "DS> Second Point to determine Rotation & Width:")
            UppRigPntOpt.UseBasePoint = True
            UppRigPntOpt.BasePoint = UplLefPntRes.Value
            Dim UppRigPntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(UppRigPntOpt)

            If UppRigPntRes.Status = PromptStatus.OK Then
                UppRig_3d = UppRigPntRes.Value

                Dim IcadDb As Database = DocumentManager.MdiActiveDocument.Database

                Using AcTrans As Transaction = IcadDb.TransactionManager.StartTransaction
                    Dim AcBlkTbl As BlockTable = CType(IcadDb.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
                    Dim AcBlkTblRec As BlockTableRecord = CType(AcTrans.GetObject(IcadDb.CurrentSpaceId, OpenMode.ForWrite), BlockTableRecord)

                    Using AcMtext As New MText
                        AcMtext.SetDatabaseDefaults(IcadDb)
                        AcMtext.Location = UplLef_3d
                        AcMtext.Attachment = AttachmentPoint.TopLeft
                        ' The rotation comes from the angle between the two picks, and the width
                        ' starts as their distance, which governs the wrapping while the RTF
                        ' contents are laid out.
                        AcMtext.Rotation = SupExtMath.AngleMath(UplLef_3d, UppRig_3d)
                        AcMtext.Width = SupExtPoint3d.DistanceTo(UplLef_3d, UppRig_3d, False)
                        AcMtext.SetContentsRtf(RtfBox.Rtf)
                        AcBlkTblRec.AppendEntity(AcMtext)
                        AcTrans.AddNewlyCreatedDBObject(AcMtext, True)
                        ' Once the entity is in the database, its width is reset to 5% more than
                        ' the laid-out text width, e.g. an actual width of 40 becomes 42.
                        AcMtext.Width = AcMtext.ActualWidth * 1.05
                    End Using
                    AcTrans.Commit()
                End Using
            End If
            SetSystemVariable("ORTHOMODE", OrhoMod)
        End If
        If RtfBox.Parent IsNot Nothing Then
            FormRtfBox.Enabled = True
            FormRtfBox.Show()
        End If
    End Sub


End Module
