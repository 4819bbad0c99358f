Imports Alignments.Support
Imports DotNetSupp
Imports IcDbBaseStr

Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

#If zIcad19 Then
Imports PolyType = Teigha.DatabaseServices.SegmentType
#Else
Imports PolyType = Teigha.DatabaseServices.SpatialFilterPolygonType
#End If

''' <summary>
''' Entry point for the point group difference dialog. The dialog opens only when the version check
''' and the point group requirement both pass.
''' </summary>
Module PntAddDiffEntry

  Private AppStrTim As Date 'Start of the timed run

  ''' <summary>
  ''' Notes the start of a timed run; AppStopTime echoes the seconds since.
  ''' </summary>
  Private Sub AppStartTime()
    AppStrTim = Now
  End Sub

  Private Sub AppStopTime()
    SupExtEditor.EchoString(ActEdt(), "DS> Done ... " & Now.Subtract(AppStrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
  End Sub

  ''' <summary>
  ''' True when the drawing holds a point group, which the point group difference needs. The group
  ''' names fill GrpCtl when one is given.
  ''' </summary>
  Private Function CtlPointGroupReq(ByVal GrpCtl As System.Windows.Forms.ComboBox) As Boolean
    Dim GrpNam As List(Of String) = Points.GroupNames()
    If GrpCtl IsNot Nothing Then GrpCtl.Items.AddRange(GrpNam.ToArray)
    If GrpNam.Count = 0 Then SupExtEditor.EchoString(ActEdt(), "DS> No Point Groups Found!", True)
    Return GrpNam.Count > 0
  End Function

  '''<summary>
  '''  Begin Point Group Difference
  '''</summary>
  Friend Sub PntAddDif()

    ' When this version check fails, nothing opens and ReqCad is called instead.
    If SupExtApp.Version(12) Then

      AppStartTime()

      If CtlPointGroupReq(Nothing) Then

        Using DifFrm As New PntAddDiff

          SupExtEditor.FormShow(ActEdt(), DifFrm, False)

        End Using

        ' AppStopTime is only reached when the point group check passed and the dialog has closed.
        AppStopTime()

      End If

    Else

      SupExtApp.ReqCad()

    End If

  End Sub

End Module
