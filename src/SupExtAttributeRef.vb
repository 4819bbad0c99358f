Imports Teigha.DatabaseServices

Public Module SupExtAttributeRef
	''' <summary>
	''' Updates the field an attribute reference took from its definition against the insert that
	''' holds it. A definition's field names its insert by the placeholder ?BlockRefId; the copy in
	''' the reference gets the insert's id in the %&lt;\_ObjId n&gt;% form the field codes here use.
	''' The field and its children are then evaluated, as SupExtText.FieldUpdate does. A reference
	''' with no field (plain text) is left as it is.
	''' </summary>
	Public Sub FieldUpdate(ByVal AttRef As AttributeReference, ByVal BlkOid As ObjectId)
		If Not AttRef.HasFields Then Return
		Dim OidStr As String = "%<\_ObjId " & BlkOid.ToString.Replace("(", "").Replace(")", "") & ">%"
		Using XtdDic As DBDictionary = AttRef.ExtensionDictionary.GetObject(OpenMode.ForRead)
			Dim DicOid As ObjectId = XtdDic.GetAt("ACAD_FIELD")
			Using Dic As DBDictionary = DicOid.GetObject(OpenMode.ForRead)
				Dim FldOid As ObjectId = Dic.GetAt("TEXT")
				Using Fld As Field = FldOid.GetObject(OpenMode.ForWrite)
					Dim FldCod As String = Fld.GetFieldCode
					If FldCod.Contains("?BlockRefId") Then
						Using NewFld As New Field(FldCod.Replace("?BlockRefId", OidStr), False)
							AttRef.SetField("TEXT", NewFld)
							NewFld.Evaluate()
						End Using
					Else
						For Each CldFld As Field In Fld.GetChildren
							CldFld.Evaluate()
							CldFld.Dispose()
						Next
						Fld.Evaluate()
					End If
				End Using
			End Using
		End Using
	End Sub
End Module
