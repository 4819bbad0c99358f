' Exposes application settings as shared properties that read and write values under the MapWorks
' registry name through RegGetValue and RegPutValue, grouped into sections such as AppGenSet,
' AppLabSet, AppPntSet and AppSurSet. Nothing is cached in the class: each getter calls
' RegGetValue on every read and each setter calls RegPutValue at once, so a value set anywhere is
' what the next get asks for. Each getter also passes RegGetValue a default value, and a few of
' those defaults are computed at read time from the application folder, the temp folder or the
' active editor. The whole class is compiled only when IC_VERSION is at least 21.
#If IC_VERSION >= 21 Then

Option Strict Off
Option Explicit On

Imports DotNetSupp
Imports DotNetSupp.GenRegistry
Imports IntelliCAD.Database
Imports IntelliCAD.Geometry

''' <summary>
''' The class has only shared properties and no fields, so each setting lives only where RegPutValue
''' writes it and every caller sees the same value.
''' </summary>
Public NotInheritable Class MapDefault

#Region " Static Variables "

  ''' <summary>
  ''' Getter and setter of each property must name the same section and key, or a set value would
  ''' never be read back. This template and the two Ali properties below sit in AppGenSet, while
  ''' AliLeaFmt uses AppAliSet.
  ''' </summary>
  Public Shared Property AliOfsTpl() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "OfsTpl", "[OF]L/R")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "OfsTpl", Value)
    End Set
  End Property

  ''' <summary>
  ''' The default pattern is held verbatim, and the setter stores any replacement without checking
  ''' it, so an empty or malformed pattern is saved as given.
  ''' </summary>
  Public Shared Property AliStaFmt() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "StaFmt", "0+00.00")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "StaFmt", Value)
    End Set
  End Property

  Public Shared Property AliStaTpl() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "StaTpl", "[ST]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "StaTpl", Value)
    End Set
  End Property

  ''' <summary>
  ''' The backslash in the default is literal text, because VB string literals have no escape
  ''' sequences; in MText, \P marks a paragraph break.
  ''' </summary>
  Public Shared Property AliLeaFmt() As String
    Get
      Return RegGetValue("MapWorks", "AppAliSet", "SymFmt", "[ST,2]\P[OF,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppAliSet", "SymFmt", Value)
    End Set
  End Property

  ''' <summary>
  ''' Boolean settings follow the same pattern, with the getter returning the stored result
  ''' converted to Boolean.
  ''' </summary>
  Public Shared Property DisDwgWrn() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "DwgWrn", False)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppGenSet", "DwgWrn", Value)
    End Set
  End Property

  Public Shared Property DisFldOff() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "FldOff", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppGenSet", "FldOff", Value)
    End Set
  End Property

  Public Shared Property DisGlyTog() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "GlyTog", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppGenSet", "GlyTog", Value)
    End Set
  End Property

  Public Shared Property DisPlnLtp() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "PlnLtp", False)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppGenSet", "PlnLtp", Value)
    End Set
  End Property

  Public Shared Property GenBrgSpc() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "BrgSpc", " ")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "BrgSpc", Value)
    End Set
  End Property

  ''' <summary>
  ''' The default is rebuilt on each read from the running application's folder, so a folder X gives
  ''' X\Data. Unlike GenWebFol, this getter neither checks nor creates the directory.
  ''' </summary>
  Public Shared Property GenDatFol() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "DatFol", My.Application.Info.DirectoryPath & "\Data")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "DatFol", Value)
    End Set
  End Property

  Public Shared Property GenDynUpd() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "DynUpd", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppGenSet", "DynUpd", Value)
    End Set
  End Property

  ''' <summary>
  ''' The setter writes Value with no range check, so zero or negative values are stored as given.
  ''' </summary>
  Public Shared Property GenMidOrd() As Double
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "MidOrd", 0.05)
    End Get
    Set(ByVal Value As Double)
      RegPutValue("MapWorks", "AppGenSet", "MidOrd", Value)
    End Set
  End Property

  Public Shared Property GenPntFol() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "PntFol", My.Application.Info.DirectoryPath & "\Points")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "PntFol", Value)
    End Set
  End Property

  Public Shared Property GenSymFol() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "SymFol", My.Application.Info.DirectoryPath & "\Symbols")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "SymFol", Value)
    End Set
  End Property

  Public Shared Property GenUseAzi() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "UseAzi", False)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppGenSet", "UseAzi", Value)
    End Set
  End Property

  ''' <summary>
  ''' This getter has a side effect: it creates the folder if it is missing, on every read.
  ''' GetTempPath returns a path ending in a separator, so the default is a subfolder of the temp
  ''' folder. CreateDirectory also creates any missing parents and throws for an invalid path, so a
  ''' bad stored value makes every read throw.
  ''' </summary>
  Public Shared Property GenWebFol() As String
    Get
      Dim strDef As String = System.IO.Path.GetTempPath & "Web Map Cache"
      Dim strFol As String = RegGetValue("MapWorks", "AppGenSet", "WebFol", strDef)
      If Not System.IO.Directory.Exists(strFol) Then System.IO.Directory.CreateDirectory(strFol)
      Return strFol
    End Get
    Set(ByVal Value As String)
      ' The folder is created before the value is written, so if creation throws, the stored
      ' setting is left unchanged.
      If Not System.IO.Directory.Exists(Value) Then System.IO.Directory.CreateDirectory(Value)
      RegPutValue("MapWorks", "AppGenSet", "WebFol", Value)
    End Set
  End Property

  Public Shared Property GeoBorBlk() As String
    Get
      Return RegGetValue("MapWorks", "AppGeoSet", "BorBlk", "BOREHOLE")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGeoSet", "BorBlk", Value)
    End Set
  End Property

  Public Shared Property GeoBorLay() As String
    Get
      Return RegGetValue("MapWorks", "AppGeoSet", "BorLay", "Boreholes")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGeoSet", "BorLay", Value)
    End Set
  End Property

  ''' <summary>
  ''' The default 200.0# is a Double literal, and it is narrowed to the Single return type.
  ''' </summary>
  Public Shared Property GeoBorScl() As Single
    Get
      Return RegGetValue("MapWorks", "AppGeoSet", "BorScl", 200.0#)
    End Get
    Set(ByVal Value As Single)
      RegPutValue("MapWorks", "AppGeoSet", "BorScl", Value)
    End Set
  End Property

  Public Shared Property GeoBorTag() As String
    Get
      Return RegGetValue("MapWorks", "AppGeoSet", "BorTag", "NAME")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGeoSet", "BorTag", Value)
    End Set
  End Property

  Public Shared Property GeoCstFil() As String
    Get
      Return RegGetValue("MapWorks", "AppGeoSet", "CstFil", "")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGeoSet", "CstFil", Value)
    End Set
  End Property

  ''' <summary>
  ''' HTML colour and font settings are plain strings; the setters store any text without checking
  ''' its format.
  ''' </summary>
  Public Shared Property HtmBakCol() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "HtmBak", "#323232")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "HtmBak", Value)
    End Set
  End Property

  Public Shared Property HtmBdrCol() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "HtmBdc", "#FFFFFF")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "HtmBdc", Value)
    End Set
  End Property

  Public Shared Property HtmForCol() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "HtmFor", "#FFFFFF")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "HtmFor", Value)
    End Set
  End Property

  Public Shared Property HtmFntNam() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "HtmFnt", "Arial")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "HtmFnt", Value)
    End Set
  End Property

  ''' <summary>
  ''' The font size is kept as a String, not a number, so callers get the text "2" by default.
  ''' </summary>
  Public Shared Property HtmFntSiz() As String
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "HtmSiz", "2")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppGenSet", "HtmSiz", Value)
    End Set
  End Property

  ''' <summary>
  ''' Label template keys pass through SupExtUnits.InsUniNam in both getter and setter. The key
  ''' actually used is whatever that call returns at the time, and a value set under one result is
  ''' read back only while InsUniNam returns the same key.
  ''' </summary>
  Public Shared Property LblAreTpl() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("AreTpl"), "[AC,2] Sq.Ft.\P[AA,3] Acres")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("AreTpl"), Value)
    End Set
  End Property

  Public Shared Property LblCrvTop() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("CrvTop"), "L=[AL,2] D=[DA,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("CrvTop"), Value)
    End Set
  End Property

  Public Shared Property LblCrvBot() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("CrvBot"), "R=[RL,2] C=[CL,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("CrvBot"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Unlike the curve templates around it, this key does not pass through InsUniNam, so one value
  ''' serves whatever InsUniNam returns. The number is held as a String and is not parsed here.
  ''' </summary>
  Public Shared Property LblCrvSpc() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", "CrvSpc", "1.5")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", "CrvSpc", Value)
    End Set
  End Property

  ''' <summary>
  ''' The minimum is another numeric value kept as a String, and it is keyed through InsUniNam like
  ''' the curve templates.
  ''' </summary>
  Public Shared Property LblCrvMin() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("CrvMin"), "50.0")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("CrvMin"), Value)
    End Set
  End Property

  ''' <summary>
  ''' The default is chosen on each read: if the active editor's product name, upper-cased, equals
  ''' AUTOCAD, it is LabLinDyn, otherwise LabLinStd. Arguments are evaluated before RegGetValue
  ''' runs, so ProductName is queried even when a value is stored, and IIf evaluates both branches
  ''' and returns an Object.
  ''' </summary>
  Public Shared Property LblLinBlk() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", "LinBlk", IIf(SupExtEditor.ProductName(SupExtEditor.ActEdt).ToUpper = "AUTOCAD", "LabLinDyn", "LabLinStd"))
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", "LinBlk", Value)
    End Set
  End Property

  ''' <summary>
  ''' This uses the same product-name test as LblLinBlk: the default is None when the editor is
  ''' AUTOCAD, and an empty string otherwise.
  ''' </summary>
  Public Shared Property LblLinVis() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", "LinVis", IIf(SupExtEditor.ProductName(SupExtEditor.ActEdt).ToUpper = "AUTOCAD", "None", ""))
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", "LinVis", Value)
    End Set
  End Property

  Public Shared Property LblLinTop() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LinTop"), "[BR,0]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LinTop"), Value)
    End Set
  End Property

  Public Shared Property LblLinBot() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LinBot"), "[HD,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LinBot"), Value)
    End Set
  End Property

  Public Shared Property LblLinMin() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LinMin"), "40.0")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LinMin"), Value)
    End Set
  End Property

  ''' <summary>
  ''' The default coordinate template holds two lines joined by a literal \P, and the setter stores
  ''' any replacement unchanged.
  ''' </summary>
  Public Shared Property LblLeaCrd() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LeaCrd"), "N:[NC,2]\PE:[EC,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LeaCrd"), Value)
    End Set
  End Property

  Public Shared Property LblLeaCrv() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LeaCrv"), "R=[RL,2]\PL=[AL,2]\PD=[DA,0]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LeaCrv"), Value)
    End Set
  End Property

  Public Shared Property LblLeaLin() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LeaLin"), "[BR,0]\P[HD,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("LeaLin"), Value)
    End Set
  End Property

  ''' <summary>
  ''' The key SizUpd appears in both AppLabSet and AppPntSet, and the two sections keep separate
  ''' values; this one belongs to labels.
  ''' </summary>
  Public Shared Property LblSizUpd() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppLabSet", "SizUpd", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppLabSet", "SizUpd", Value)
    End Set
  End Property

  Public Shared Property LblSlpTpl() As String
    Get
      Return RegGetValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("SlpTpl"), "[PG,1]%\P[SD,2]")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppLabSet", SupExtUnits.InsUniNam("SlpTpl"), Value)
    End Set
  End Property

  Public Shared Property LblTxtOri() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppLabSet", "TxtOri", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppLabSet", "TxtOri", Value)
    End Set
  End Property

  ''' <summary>
  ''' This is the only setting in AppParSet.
  ''' </summary>
  Public Shared Property ParIncExt() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppParSet", "IncExt", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppParSet", "IncExt", Value)
    End Set
  End Property

  ''' <summary>
  ''' The setting is a comma-separated list of tag names, five in the default, stored and returned
  ''' as one string; nothing here splits or trims it.
  ''' </summary>
  Public Shared Property PntAttNam() As String
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "AttNam", "POINT,PN,PNTNUM,PNTNO,PT#")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppPntSet", "AttNam", Value)
    End Set
  End Property

  Public Shared Property PntAttDes() As String
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "AttDes", "DESCRIPTION,DESC,DESC2,PNTDES,PD")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppPntSet", "AttDes", Value)
    End Set
  End Property

  Public Shared Property PntAttElv() As String
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "AttElv", "ELEVATION,ELEV,ELEV2,PNTELV,ZC")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppPntSet", "AttElv", Value)
    End Set
  End Property

  ''' <summary>
  ''' This key sits in AppGenSet although the other Pnt settings use AppPntSet. After writing, the
  ''' setter copies the value into AppSupport.AppPntDec. The getter reads only the registry and
  ''' leaves AppPntDec untouched, and if RegPutValue throws, AppPntDec keeps its old value.
  ''' </summary>
  Public Shared Property PntDecTol() As Integer
    Get
      Return RegGetValue("MapWorks", "AppGenSet", "DecTol", 6)
    End Get
    Set(ByVal Value As Integer)
      RegPutValue("MapWorks", "AppGenSet", "DecTol", Value)
      AppSupport.AppPntDec = Value
    End Set
  End Property

  Public Shared Property PntPmtDes() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "PmtDes", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppPntSet", "PmtDes", Value)
    End Set
  End Property

  Public Shared Property PntPmtElv() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "PmtElv", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppPntSet", "PmtElv", Value)
    End Set
  End Property

  Public Shared Property PntSymNam() As String
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "SymNam", "SurveyPoint")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppPntSet", "SymNam", Value)
    End Set
  End Property

  ''' <summary>
  ''' This shares the key SizUpd with LblSizUpd but reads it from AppPntSet, so the two settings
  ''' change independently.
  ''' </summary>
  Public Shared Property PntSizUpd() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "SizUpd", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppPntSet", "SizUpd", Value)
    End Set
  End Property

  ''' <summary>
  ''' The default is a comma-separated list of five letters kept as one string, and the setter does
  ''' not check it.
  ''' </summary>
  Public Shared Property PntTxtFmt() As String
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "TxtFmt", "P,N,E,Z,D")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppPntSet", "TxtFmt", Value)
    End Set
  End Property

  Public Shared Property PntUseNam() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppPntSet", "UseNam", False)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppPntSet", "UseNam", Value)
    End Set
  End Property

  ''' <summary>
  ''' The integer settings in AppSurSet are stored exactly as passed, with no range check in either
  ''' the setter or the getter.
  ''' </summary>
  Public Shared Property SurColMaj() As Integer
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "ColMaj", 140)
    End Get
    Set(ByVal Value As Integer)
      RegPutValue("MapWorks", "AppSurSet", "ColMaj", Value)
    End Set
  End Property

  Public Shared Property SurColMin() As Integer
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "ColMin", 8)
    End Get
    Set(ByVal Value As Integer)
      RegPutValue("MapWorks", "AppSurSet", "ColMin", Value)
    End Set
  End Property

  Public Shared Property SurDrwCon() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "DrwCon", False)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppSurSet", "DrwCon", Value)
    End Set
  End Property

  ''' <summary>
  ''' The 2.0# default is a Double literal, narrowed to the Single return type, as in GeoBorScl.
  ''' </summary>
  Public Shared Property SurDrwInt() As Single
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "DrwInt", 2.0#)
    End Get
    Set(ByVal Value As Single)
      RegPutValue("MapWorks", "AppSurSet", "DrwInt", Value)
    End Set
  End Property

  ''' <summary>
  ''' The setter accepts any Integer, including zero or negative values.
  ''' </summary>
  Public Shared Property SurDrwMax() As Integer
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "DrwMax", 64000)
    End Get
    Set(ByVal Value As Integer)
      RegPutValue("MapWorks", "AppSurSet", "DrwMax", Value)
    End Set
  End Property

  Public Shared Property SurDrwBnd() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "DrwBnd", True)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppSurSet", "DrwBnd", Value)
    End Set
  End Property

  Public Shared Property SurDrwTin() As Boolean
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "DrwTin", False)
    End Get
    Set(ByVal Value As Boolean)
      RegPutValue("MapWorks", "AppSurSet", "DrwTin", Value)
    End Set
  End Property

  ''' <summary>
  ''' This is the only AppSurSet key routed through InsUniNam, so the stored format follows that
  ''' call's result like the label templates.
  ''' </summary>
  Public Shared Property SurSptFmt() As String
    Get
      Return RegGetValue("MapWorks", "AppSurSet", SupExtUnits.InsUniNam("SptFmt"), "0.00")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppSurSet", SupExtUnits.InsUniNam("SptFmt"), Value)
    End Set
  End Property

  ''' <summary>
  ''' The method name is a free string, and neither accessor checks it against any known list.
  ''' </summary>
  Public Shared Property SurTinMth() As String
    Get
      Return RegGetValue("MapWorks", "AppSurSet", "TinMth", "Dwyer")
    End Get
    Set(ByVal Value As String)
      RegPutValue("MapWorks", "AppSurSet", "TinMth", Value)
    End Set
  End Property

#End Region

End Class

#End If
