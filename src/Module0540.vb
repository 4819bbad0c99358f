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
Module Module0540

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
