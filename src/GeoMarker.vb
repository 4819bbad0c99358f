' Places position markers as block inserts carrying TEXT and NOTES attributes, and reads them
' back. Add creates the POSITIONMARKER block definition in the active database on first use, then
' inserts it into model space. GetData opens an insert by its id and returns its position and both
' attribute values, so it expects a reference made by Add.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module GeoMarker

    Public Const PosMrkSup As Boolean = False

#Region "Structures"

    Public Structure MarkerData
        Public InsPnt As Point3d
        Public TxtStr As String
        Public NotStr As String
    End Structure

#End Region

#Region "Functions"

    Public Function Add(ByVal LocDat As MarkerData) As ObjectId

        Dim RtnVal As ObjectId
        Dim TrsMng As TransactionManager
        Dim TopTrs As Transaction
        Dim BltRec As BlockTableRecord
        Dim BktRec As BlockTableRecord
        Dim CloAtt As Dictionary(Of String, String)

        ' Setting defaults
        RtnVal = ObjectId.Null
        TrsMng = ActDbs().TransactionManager
        TopTrs = TrsMng.TopTransaction
        BltRec = ModelSpace(ActDbs, OpenMode.ForWrite)
        ' The definition is built only when no block of that name exists, so later calls reuse it
        ' and never redefine it.
        If Not BlockList(ActDbs).Contains("POSITIONMARKER") Then
            Dim BltOid As ObjectId
            BltOid = BlockAdd(ActDbs, "POSITIONMARKER")
            If BltOid.IsValid Then
                Dim BltRec1 As BlockTableRecord
                BltRec1 = BltOid.GetObject(OpenMode.ForWrite)
                Dim DxfStr As List(Of String) = New List(Of String)
                DxfStr.Add("LC,0,0.0,0.0,0.5")
                DxfStr.Add("LL,0,0.0,-0.5,0.0,0.5")
                DxfStr.Add("LL,0,-0.5,0.0,0.5,0.0")
                ' The TEXT and NOTES tags named in these definition strings are the same keys that
                ' Add fills and GetData reads.
                DxfStr.Add("TA,0,1.0,-0.5,TEXT,1.0,BL,1,1")
                DxfStr.Add("TA,0,1.0,-1.0,NOTES,1.0,TL,0,1")
                BltRec1.AddStrings(DxfStr)
            End If
        End If
        BktRec = BlockRecByName(ActDbs, "POSITIONMARKER", OpenMode.ForWrite)
        CloAtt = New Dictionary(Of String, String)
        CloAtt.Add("TEXT", LocDat.TxtStr)
        CloAtt.Add("NOTES", LocDat.NotStr)
        ' The marker is inserted at the database's current text size with rotation 0, and the
        ' returned id is what GetData takes.
        RtnVal = BltRec.AddInsert(BktRec, LocDat.InsPnt, ActDbs.Textsize, 0, CloAtt).ObjectId

        Return RtnVal

    End Function

    Public Function GetData(ByVal ChkOid As ObjectId) As MarkerData

        Dim RtnVal As MarkerData
        Dim BltRef As BlockReference
        Dim CloAtt As Dictionary(Of String, String)

        ' Setting defaults
        RtnVal = New MarkerData
        RtnVal.TxtStr = "???"
        RtnVal.NotStr = ""
        BltRef = ChkOid.GetObject(OpenMode.ForRead)
        RtnVal.InsPnt = BltRef.Position
        ' If the reference lacks either tag, the Dictionary indexer below throws
        ' KeyNotFoundException.
        CloAtt = BltRef.GetAttributes
        RtnVal.TxtStr = CloAtt("TEXT")
        RtnVal.NotStr = CloAtt("NOTES")

        Return RtnVal

    End Function

#End Region

End Module
