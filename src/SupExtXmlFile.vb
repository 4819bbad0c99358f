' Reads coordinate lists and attribute values out of XML nodes. Coordinates splits a node's text
' into numbers and groups them into points, using the srsDimension attribute, read through
' TryFetch, to choose 2 or 3 values per point. Contains and TryFetch match attribute names without
' regard to case.
Imports DotNetSupp
Imports Teigha.Geometry

Public Module SupExtXmlFile

	Public Function Coordinates(ChkNod As System.Xml.XmlNode) As List(Of Point3d)
		Dim CrdLst As New List(Of Point3d)
		' Commas count as separators along with whitespace, so "1,2 3,4" and "1 2 3 4" give the
		' same four tokens.
		Dim ChkLst As New List(Of String)(ChkNod.InnerText.Split(New Char() {" "c, ","c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
		' A node without srsDimension is treated as two-dimensional.
		Dim ChrVal As String = TryFetch(ChkNod.Attributes, "srsDimension", "2")
		Dim SrsDim As Integer = GenStrings.ToInteger(ChrVal)
		If SrsDim = 2 Then
			' Stopping at Count - 2 drops an unpaired trailing token: "1 2 3 4 5" gives (1,2,0)
			' and (3,4,0), and the 5 is ignored.
			For VtxIdx As Integer = 0 To ChkLst.Count - 2 Step 2
				Dim VtxXdb As Double = ToDouble(ChkLst(VtxIdx + 0))
				Dim VtxYdb As Double = ToDouble(ChkLst(VtxIdx + 1))
				CrdLst.Add(New Point3d(VtxXdb, VtxYdb, 0))
			Next
		ElseIf SrsDim = 3 Then
			' Any other dimension leaves the list empty.
			For VtxIdx As Integer = 0 To ChkLst.Count - 3 Step 3
				Dim VtxXdb As Double = ToDouble(ChkLst(VtxIdx + 0))
				Dim VtxYdb As Double = ToDouble(ChkLst(VtxIdx + 1))
				Dim VtxZdb As Double = ToDouble(ChkLst(VtxIdx + 2))
				CrdLst.Add(New Point3d(VtxXdb, VtxYdb, VtxZdb))
			Next
		End If
		Return (CrdLst)
	End Function

	Public Function Contains(AttCol As System.Xml.XmlAttributeCollection, FndNam As String) As Boolean
		Dim Result As Boolean = False
		For Each XmlAtt As System.Xml.XmlAttribute In AttCol
			' Names are compared after upper-casing, and the first match ends the search.
			If XmlAtt.Name.ToUpper = FndNam.ToUpper Then
				Result = True
				Exit For
			End If
		Next
		Return (Result)
	End Function

	Public Function TryFetch(AttCol As System.Xml.XmlAttributeCollection, FndNam As String, Optional DefStr As String = "") As String
		' The default is returned when no attribute name matches.
		Dim Result As String = DefStr
		For Each XmlAtt As System.Xml.XmlAttribute In AttCol
			If XmlAtt.Name.ToUpper = FndNam.ToUpper Then
				Result = XmlAtt.Value
				Exit For
			End If
		Next
		Return (Result)
	End Function

End Module
