' Holds a set of mapping settings as plain fields, each exposed through a property whose Category,
' DisplayName and Description attributes let a System.ComponentModel property grid group, label
' and explain it. Nothing in the class loads, saves or checks these values; callers set them and
' read them back. The folder settings carry FolderNameEditor, which gives a folder-browse button
' in the grid. Two string converters at the end turn PntSymNamValue and SurTinMthValue into
' drop-down lists: one built from the drawing files on disk, the other from a fixed pair of names.
Imports System.IO
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.Design

''' <summary>
''' Every public property here is a direct get/set over one private field, with no validation,
''' conversion or change event. Fields are never initialized in this class, so until assigned,
''' strings are Nothing, Booleans are False and numbers are 0.
''' </summary>
Public Class MapSetClass

  ''' <summary>
  ''' Alignment format strings are stored as entered; how they are applied to station values is left
  ''' to whoever reads them.
  ''' </summary>
  Private VarAliStaFmt As String
  Private VarAliLeaFmt As String

  ''' <summary>
  ''' Display switches. Each defaults to False until set, so any behaviour that needs them on must
  ''' be turned on explicitly.
  ''' </summary>
  Private VarDisDwgWrn As Boolean
  Private VarDisGlyTog As Boolean
  Private VarDisFldOff As Boolean
  Private VarDisPlnLtp As Boolean

  ''' <summary>
  ''' General settings. The bearing spacer is a string rather than a Char, so it may hold several
  ''' characters or none.
  ''' </summary>
  Private VarGenBrgSpc As String
  Private VarGenDatFol As String
  Private VarGenDynUpd As Boolean
  ''' <summary>
  ''' Middle ordinate is the only Double here. Other numeric settings are Single, Integer or even
  ''' String, so callers must convert each one to its own type.
  ''' </summary>
  Private VarGenMidOrd As Double
  Private VarGenPntFol As String
  Private VarGenSymFol As String
  Private VarGenUseAzi As Boolean
  Private VarGenWebFol As String

  ''' <summary>
  ''' Geotech borehole defaults. The block, layer and tag names are plain text and are not checked
  ''' against anything here.
  ''' </summary>
  Private VarGeoBorBlk As String
  Private VarGeoBorLay As String
  ''' <summary>
  ''' Borehole scale defaults to 0 until set.
  ''' </summary>
  Private VarGeoBorScl As Single
  Private VarGeoBorTag As String
  Private VarGeoCstFil As String

  ''' <summary>
  ''' HTML report colours and font settings are all strings, including the font size, so they can
  ''' hold any text the report accepts (for example a named colour or a size with units).
  ''' </summary>
  Private VarHtmBakCol As String
  Private VarHtmBdrCol As String
  Private VarHtmForCol As String
  Private VarHtmFntNam As String
  Private VarHtmFntSiz As String

  ''' <summary>
  ''' Label templates and limits. The curve and linear minimums and the curve spacing are kept as
  ''' strings even though they describe lengths and a factor, so any reader must parse them before
  ''' comparing.
  ''' </summary>
  Private VarLblAreTpl As String
  Private VarLblLeaCrd As String
  Private VarLblCrvTop As String
  Private VarLblCrvBot As String
  Private VarLblCrvMin As String
  Private VarLblCrvSpc As String
  Private VarLblLinBlk As String
  Private VarLblLinVis As String
  Private VarLblLinTop As String
  Private VarLblLinBot As String
  Private VarLblLinMin As String
  Private VarLblLeaCrv As String
  Private VarLblLeaLin As String
  Private VarLblSlpTpl As String
  Private VarLblSclFac As String
  Private VarLblSizUpd As Boolean
  Private VarLblTxtOri As Boolean

  ''' <summary>
  ''' Parcel report flag; False until set.
  ''' </summary>
  Private VarParIncExt As Boolean

  ''' <summary>
  ''' Each attribute-tag setting is one comma-separated string. It is stored unsplit, so splitting
  ''' and trimming are the reader's job.
  ''' </summary>
  Private VarPntAttNam As String
  Private VarPntAttDes As String
  Private VarPntAttElv As String
  ''' <summary>
  ''' Holds a bare block name with no folder or extension, because the PntSymCls drop-down offers
  ''' file names stripped of both.
  ''' </summary>
  Private VarPntSymNam As String
  ''' <summary>
  ''' Number of decimal places used when comparing coordinates. With 3, values such as 10.0004 and
  ''' 10.0001 both round to 10.000 and count as equal. It is 0 until set, which compares at whole
  ''' units.
  ''' </summary>
  Private VarPntDecTol As Integer
  Private VarPntPmtDes As Boolean
  Private VarPntPmtElv As Boolean
  Private VarPntSizUpd As Boolean
  Private VarPntTxtFmt As String

  ''' <summary>
  ''' Contour colour numbers are held as Integer, and any integer is accepted. The 1-254 range given
  ''' in the descriptions is not enforced in this class.
  ''' </summary>
  Private VarSurColMaj As Integer
  Private VarSurColMin As Integer
  Private VarSurDrwCon As Boolean
  ''' <summary>
  ''' Minor contour interval as Single. Only the minor value is stored; no major interval is kept
  ''' here.
  ''' </summary>
  Private VarSurDrwInt As Single
  Private VarSurDrwMax As Integer
  Private VarSurDrwBnd As Boolean
  Private VarSurDrwTin As Boolean
  Private VarSurSptFmt As String
  ''' <summary>
  ''' Holds one of the strings offered by TinMthCls.
  ''' </summary>
  Private VarSurTinMth As String

  ''' <summary>
  ''' The attributes set only the grid's grouping, label and help text. Changing a DisplayName or
  ''' Category does not affect the stored value.
  ''' </summary>
  <Category("Alignment")>
  <DisplayName("Station Format")>
  <Description("Format string for alignment (and other) station values.")>
  Public Property AliStaFmtValue() As String
    Get
      Return VarAliStaFmt
    End Get
    Set(value As String)
      VarAliStaFmt = value
    End Set
  End Property

  <Category("Alignment")>
  <DisplayName("Sta/Ofs Format")>
  <Description("Format string for leader based labels.")>
  Public Property AliLeaFmtValue() As String
    Get
      Return VarAliLeaFmt
    End Get
    Set(value As String)
      VarAliLeaFmt = value
    End Set
  End Property

  <Category("Display")>
  <DisplayName("Drawing Warnings")>
  <Description("Display important drawing warnings.")>
  Public Property DisDwgWrnValue() As Boolean
    Get
      Return VarDisDwgWrn
    End Get
    Set(value As Boolean)
      VarDisDwgWrn = value
    End Set
  End Property

  <Category("Display")>
  <DisplayName("Field Display")>
  <Description("Turn off FIELDDISPLAY when generating fields.")>
  Public Property DisFldOffValue() As Boolean
    Get
      Return VarDisFldOff
    End Get
    Set(value As Boolean)
      VarDisFldOff = value
    End Set
  End Property

  <Category("Display")>
  <DisplayName("Glyth Display")>
  <Description("Controls visibility of temporary graphic markers.")>
  Public Property DisGlyTogValue() As Boolean
    Get
      Return VarDisGlyTog
    End Get
    Set(value As Boolean)
      VarDisGlyTog = value
    End Set
  End Property

  <Category("Display")>
  <DisplayName("Polyline3d Ltype")>
  <Description("Overrule built-in generation allowing 3dPolylines to display linetypes.")>
  Public Property DisPlnLtpValue() As Boolean
    Get
      Return VarDisPlnLtp
    End Get
    Set(value As Boolean)
      VarDisPlnLtp = value
    End Set
  End Property

  ''' <summary>
  ''' A single space is described as the default, but the field starts as Nothing, so that default
  ''' must come from whoever assigns it.
  ''' </summary>
  <Category("General")>
  <DisplayName("Bearing Spacer")>
  <Description("Character(s) to use a spacer between bearing letters and numbers (default is single space).")>
  Public Property GenBrgSpcValue() As String
    Get
      Return VarGenBrgSpc
    End Get
    Set(value As String)
      VarGenBrgSpc = value
    End Set
  End Property

  <Category("General")>
  <DisplayName("Dynamic Update")>
  <Description("Automatically update linked objects on change.")>
  Public Property GenDynUpdValue() As Boolean
    Get
      Return VarGenDynUpd
    End Get
    Set(value As Boolean)
      VarGenDynUpd = value
    End Set
  End Property

  ''' <summary>
  ''' The Editor attribute replaces free typing with a folder-picker button in the grid. The result
  ''' is still just a path string and is not checked for existence.
  ''' </summary>
  <Category("General")>
  <DisplayName("Data Folder")>
  <Description("Data folder containing default blocks in various categories.")>
  <Editor(GetType(FolderNameEditor), GetType(UITypeEditor))>
  Public Property GenDatFolValue() As String
    Get
      Return VarGenDatFol
    End Get
    Set(value As String)
      VarGenDatFol = value
    End Set
  End Property

  ''' <summary>
  ''' Stored without a range check, so zero or negative values reach whatever curve tools read it.
  ''' </summary>
  <Category("General")>
  <DisplayName("Middle Ordinate")>
  <Description("Default value for curve approximation tools.")>
  Public Property GenMidOrdValue() As Double
    Get
      Return VarGenMidOrd
    End Get
    Set(value As Double)
      VarGenMidOrd = value
    End Set
  End Property

  ''' <summary>
  ''' PntSymCls lists drawings from MapDefault.GenPntFol rather than from this property, so editing
  ''' this value does not change the drop-down until MapDefault holds the same path.
  ''' </summary>
  <Category("General")>
  <DisplayName("Point Folder")>
  <Description("Folder containing variations on survey point blocks.")>
  <Editor(GetType(FolderNameEditor), GetType(UITypeEditor))>
  Public Property GenPntFolValue() As String
    Get
      Return VarGenPntFol
    End Get
    Set(value As String)
      VarGenPntFol = value
    End Set
  End Property

  <Category("General")>
  <DisplayName("Symbol Folder")>
  <Description("Default (root) folder for drawing symbols.")>
  <Editor(GetType(FolderNameEditor), GetType(UITypeEditor))>
  Public Property GenSymFolValue() As String
    Get
      Return VarGenSymFol
    End Get
    Set(value As String)
      VarGenSymFol = value
    End Set
  End Property

  <Category("General")>
  <DisplayName("Web Folder")>
  <Description("Default folder for downloaded content such as slippy tile images.")>
  <Editor(GetType(FolderNameEditor), GetType(UITypeEditor))>
  Public Property GenWebFolValue() As String
    Get
      Return VarGenWebFol
    End Get
    Set(value As String)
      VarGenWebFol = value
    End Set
  End Property

  <Category("General")>
  <DisplayName("Use Azimuths")>
  <Description("Use azimuths instead of bearings in entry and reports.")>
  Public Property GenUseAziValue() As Boolean
    Get
      Return VarGenUseAzi
    End Get
    Set(value As Boolean)
      VarGenUseAzi = value
    End Set
  End Property

  <Category("Geotech")>
  <DisplayName("Borehole Block")>
  <Description("Default block name for boreholes.")>
  Public Property GeoBorBlkValue() As String
    Get
      Return VarGeoBorBlk
    End Get
    Set(value As String)
      VarGeoBorBlk = value
    End Set
  End Property

  <Category("Geotech")>
  <DisplayName("Borehole Layer")>
  <Description("Default layer for new borehole inserts.")>
  Public Property GeoBorLayValue() As String
    Get
      Return VarGeoBorLay
    End Get
    Set(value As String)
      VarGeoBorLay = value
    End Set
  End Property

  <Category("Geotech")>
  <DisplayName("Borehole Scale")>
  <Description("Default scale for new borehole inserts.")>
  Public Property GeoBorSclValue() As Single
    Get
      Return VarGeoBorScl
    End Get
    Set(value As Single)
      VarGeoBorScl = value
    End Set
  End Property

  <Category("Geotech")>
  <DisplayName("Borehole TagName")>
  <Description("Block tag name for borehole identifier.")>
  Public Property GeoBorTagValue() As String
    Get
      Return VarGeoBorTag
    End Get
    Set(value As String)
      VarGeoBorTag = value
    End Set
  End Property

  <Category("Geotech")>
  <DisplayName("Strata File Name")>
  <Description("Default strata definition path + file.")>
  Public Property GeoCstFilValue() As String
    Get
      Return VarGeoCstFil
    End Get
    Set(value As String)
      VarGeoCstFil = value
    End Set
  End Property

  <Category("HtmlParms")>
  <DisplayName("Background Color")>
  <Description("Background color for all html based reports.")>
  Public Property HtmBakColValue() As String
    Get
      Return VarHtmBakCol
    End Get
    Set(value As String)
      VarHtmBakCol = value
    End Set
  End Property

  <Category("HtmlParms")>
  <DisplayName("Border Color")>
  <Description("Border color for all html based report tables.")>
  Public Property HtmBdrColValue() As String
    Get
      Return VarHtmBdrCol
    End Get
    Set(value As String)
      VarHtmBdrCol = value
    End Set
  End Property

  <Category("HtmlParms")>
  <DisplayName("Foreground Color")>
  <Description("Border color for all html based report text.")>
  Public Property HtmForColValue() As String
    Get
      Return VarHtmForCol
    End Get
    Set(value As String)
      VarHtmForCol = value
    End Set
  End Property

  <Category("HtmlParms")>
  <DisplayName("Font Name")>
  <Description("Font name for all html based report text.")>
  Public Property HtmFntNamValue() As String
    Get
      Return VarHtmFntNam
    End Get
    Set(value As String)
      VarHtmFntNam = value
    End Set
  End Property

  <Category("HtmlParms")>
  <DisplayName("Font Name")>
  <Description("Font name for all html based report text.")>
  Public Property HtmFntSizValue() As String
    Get
      Return VarHtmFntSiz
    End Get
    Set(value As String)
      VarHtmFntSiz = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Area Template")>
  <Description("Template for area labels, use \P for new line.")>
  Public Property LblAreTplValue() As String
    Get
      Return VarLblAreTpl
    End Get
    Set(value As String)
      VarLblAreTpl = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Curve Top Line")>
  <Description("Template for top line of curve label.")>
  Public Property LblCrvTopValue() As String
    Get
      Return VarLblCrvTop
    End Get
    Set(value As String)
      VarLblCrvTop = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Curve Bottom Line")>
  <Description("Template for bottom line of curve label.")>
  Public Property LblCrvBotValue() As String
    Get
      Return VarLblCrvBot
    End Get
    Set(value As String)
      VarLblCrvBot = value
    End Set
  End Property

  ''' <summary>
  ''' Held as text, so a comparison against a segment length needs a numeric parse first; an empty
  ''' or non-numeric entry will not parse.
  ''' </summary>
  <Category("Labels")>
  <DisplayName("Curve Minimum")>
  <Description("Curved segments less than this length are labeled with tags instead of labels.")>
  Public Property LblCrvMinValue() As String
    Get
      Return VarLblCrvMin
    End Get
    Set(value As String)
      VarLblCrvMin = value
    End Set
  End Property

  ''' <summary>
  ''' A string holding a factor; 1.0 is described as the neutral value, and smaller numbers tighten
  ''' the text.
  ''' </summary>
  <Category("Labels")>
  <DisplayName("Curve Spacing")>
  <Description("Controls the looseness of characters around curve labels (default = 1.0, smaller number equals tighter text).")>
  Public Property LblCrvSpcValue() As String
    Get
      Return VarLblCrvSpc
    End Get
    Set(value As String)
      VarLblCrvSpc = value
    End Set
  End Property

  ''' <summary>
  ''' Only the block name is stored here. The data folder it must reside in is the separate
  ''' GenDatFolValue setting.
  ''' </summary>
  <Category("Labels")>
  <DisplayName("Linear Block")>
  <Description("Block definition to use for linear labels (must reside in the data folder).")>
  Public Property LblLinBlkValue() As String
    Get
      Return VarLblLinBlk
    End Get
    Set(value As String)
      VarLblLinBlk = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Linear Visibility")>
  <Description("Default block visibility parameter (dynamic block must be used).")>
  Public Property LblLinVisValue() As String
    Get
      Return VarLblLinVis
    End Get
    Set(value As String)
      VarLblLinVis = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Linear Top Line")>
  <Description("Template for top line of linear label (like direction/distance).")>
  Public Property LblLinTopValue() As String
    Get
      Return VarLblLinTop
    End Get
    Set(value As String)
      VarLblLinTop = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Linear Bottom Line")>
  <Description("Template for bottom line of linear label (like direction/distance).")>
  Public Property LblLinBotValue() As String
    Get
      Return VarLblLinBot
    End Get
    Set(value As String)
      VarLblLinBot = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Linear Minimum")>
  <Description("Straight segments less than this length are labeled with tags instead of labels.")>
  Public Property LblLinMinValue() As String
    Get
      Return VarLblLinMin
    End Get
    Set(value As String)
      VarLblLinMin = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Leader Coord")>
  <Description("Template for coordinate leader labels, use \P for new line.")>
  Public Property LblLeaCrdValue() As String
    Get
      Return VarLblLeaCrd
    End Get
    Set(value As String)
      VarLblLeaCrd = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Leader Curve")>
  <Description("Template for leader labels on curve segments, use \P for new line.")>
  Public Property LblLeaCrvValue() As String
    Get
      Return VarLblLeaCrv
    End Get
    Set(value As String)
      VarLblLeaCrv = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Leader Linear")>
  <Description("Template for leader labels on linear segments, use \P for new line.")>
  Public Property LblLeaLinValue() As String
    Get
      Return VarLblLeaLin
    End Get
    Set(value As String)
      VarLblLeaLin = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Slope Template")>
  <Description("Default template for slope labels.")>
  Public Property LblSlpTplValue() As String
    Get
      Return VarLblSlpTpl
    End Get
    Set(value As String)
      VarLblSlpTpl = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("TextSize Update")>
  <Description("Resize existing labels when the TextSize variable changes.")>
  Public Property LblSizUpdValue() As Boolean
    Get
      Return VarLblSizUpd
    End Get
    Set(value As Boolean)
      VarLblSizUpd = value
    End Set
  End Property

  <Category("Labels")>
  <DisplayName("Text Orientation")>
  <Description("Orient labels to text readability (toward east) to avoid upside down labels.")>
  Public Property LblTxtOriValue() As Boolean
    Get
      Return VarLblTxtOri
    End Get
    Set(value As Boolean)
      VarLblTxtOri = value
    End Set
  End Property

  <Category("Parcels")>
  <DisplayName("Include Extended")>
  <Description("Included extended parcel information in reports.")>
  Public Property ParIncExtValue() As Boolean
    Get
      Return VarParIncExt
    End Get
    Set(value As Boolean)
      VarParIncExt = value
    End Set
  End Property

  ''' <summary>
  ''' With a value such as "NAME,PT", both tags qualify. The string is returned exactly as set,
  ''' spaces after commas included.
  ''' </summary>
  <Category("Points")>
  <DisplayName("Attribute Name Tags")>
  <Description("Attribute tags qualifying as point names (separate with commas).")>
  Public Property PntAttNamValue() As String
    Get
      Return VarPntAttNam
    End Get
    Set(value As String)
      VarPntAttNam = value
    End Set
  End Property

  <Category("Points")>
  <DisplayName("Attribute Desc Tags")>
  <Description("Attribute tags qualifying as point descriptions (separate with commas).")>
  Public Property PntAttDesValue() As String
    Get
      Return VarPntAttDes
    End Get
    Set(value As String)
      VarPntAttDes = value
    End Set
  End Property

  <Category("Points")>
  <DisplayName("Attribute Elev Tags")>
  <Description("Attribute tags qualifying as point elevations (separate with commas).")>
  Public Property PntAttElvValue() As String
    Get
      Return VarPntAttElv
    End Get
    Set(value As String)
      VarPntAttElv = value
    End Set
  End Property

  ''' <summary>
  ''' Setting a negative value is accepted here; nothing limits the integer.
  ''' </summary>
  <Category("Points")>
  <DisplayName("Decimal Tolerance")>
  <Description("The number of decimal place rounding for point coordinates to be considered equal.")>
  Public Property PntDecTolValue() As Integer
    Get
      Return VarPntDecTol
    End Get
    Set(value As Integer)
      VarPntDecTol = value
    End Set
  End Property

  <Category("Points")>
  <DisplayName("Description Prompts")>
  <Description("Prompt for descriptions when creating points (command line tools).")>
  Public Property PntPmtDesValue() As Boolean
    Get
      Return VarPntPmtDes
    End Get
    Set(value As Boolean)
      VarPntPmtDes = value
    End Set
  End Property

  <Category("Points")>
  <DisplayName("Elevation Prompts")>
  <Description("Prompt for elevations when creating points (command line tools).")>
  Public Property PntPmtElvValue() As Boolean
    Get
      Return VarPntPmtElv
    End Get
    Set(value As Boolean)
      VarPntPmtElv = value
    End Set
  End Property

  ''' <summary>
  ''' The TypeConverter attribute makes the grid show this property as a drop-down filled by
  ''' PntSymCls. Because that list is exclusive, only listed names can be picked in the grid.
  ''' </summary>
  <TypeConverter(GetType(PntSymCls)),
  DisplayName("Point Symbol"),
  Category("Points"),
  Description("Select the default point block for future placement.")>
  Public Property PntSymNamValue() As String
    Get
      Return VarPntSymNam
    End Get
    Set(value As String)
      VarPntSymNam = value
    End Set
  End Property

  <Category("Points")>
  <DisplayName("TextSize Update")>
  <Description("Resize existing points when the TextSize variable changes.")>
  Public Property PntSizUpdValue() As Boolean
    Get
      Return VarPntSizUpd
    End Get
    Set(value As Boolean)
      VarPntSizUpd = value
    End Set
  End Property

  <Category("Points")>
  <DisplayName("Text File Format")>
  <Description("Default format for point file operations such as read.")>
  Public Property PntTxtFmtValue() As String
    Get
      Return VarPntTxtFmt
    End Get
    Set(value As String)
      VarPntTxtFmt = value
    End Set
  End Property

  ''' <summary>
  ''' With both colour properties at 0 until set, callers see colour number 0 unless defaults are
  ''' assigned elsewhere.
  ''' </summary>
  <Category("Surface")>
  <DisplayName("Contour Color (Major)")>
  <Description("Default color number (1-254) for major contours or major contour layers created.")>
  Public Property SurColMajValue() As Integer
    Get
      Return VarSurColMaj
    End Get
    Set(value As Integer)
      VarSurColMaj = value
    End Set
  End Property

  <Category("Surface")>
  <DisplayName("Contour Color (Minor)")>
  <Description("Default color number (1-254) for minor contours or minor contour layers created.")>
  Public Property SurColMinValue() As Integer
    Get
      Return VarSurColMin
    End Get
    Set(value As Integer)
      VarSurColMin = value
    End Set
  End Property

  <Category("Surface")>
  <DisplayName("Draw Bounding Corners")>
  <Description("When generating surfaces (stored in drawing), generate bounding corner geometry.")>
  Public Property SurDrwBndValue() As Boolean
    Get
      Return VarSurDrwBnd
    End Get
    Set(value As Boolean)
      VarSurDrwBnd = value
    End Set
  End Property

  <Category("Surface")>
  <DisplayName("Draw TIN Geometry")>
  <Description("When generating surfaces (stored in drawing), generate tin triangles geometry.")>
  Public Property SurDrwTinValue() As Boolean
    Get
      Return VarSurDrwTin
    End Get
    Set(value As Boolean)
      VarSurDrwTin = value
    End Set
  End Property

  ''' <summary>
  ''' A triangle limit as Integer. Zero or negative values are stored as given.
  ''' </summary>
  <Category("Surface")>
  <DisplayName("Draw SubDMesh Maximum")>
  <Description("When generating surfaces (stored in drawing), the maximum number of triangles for SubDMesh.")>
  Public Property SurDrwMaxValue() As Integer
    Get
      Return VarSurDrwMax
    End Get
    Set(value As Integer)
      VarSurDrwMax = value
    End Set
  End Property

  <Category("Surface")>
  <DisplayName("Draw TIN Contours")>
  <Description("When generating surfaces (stored in drawing), generate contour geometry.")>
  Public Property SurDrwConValue() As Boolean
    Get
      Return VarSurDrwCon
    End Get
    Set(value As Boolean)
      VarSurDrwCon = value
    End Set
  End Property

  ''' <summary>
  ''' The description ties major contours to five times this value: a minor interval of 2 implies
  ''' majors at 10. The multiplication is not done in this class.
  ''' </summary>
  <Category("Surface")>
  <DisplayName("Draw Contour Interval")>
  <Description("When generating contours, the minor interval to use (major = 5x).")>
  Public Property SurDrwIntValue() As Single
    Get
      Return VarSurDrwInt
    End Get
    Set(value As Single)
      VarSurDrwInt = value
    End Set
  End Property

  ''' <summary>
  ''' In .NET custom numeric format strings a single quote opens a quoted literal, so a bare foot
  ''' mark needs the backslash. Formatting 12.34 with 0.0\' gives 12.3'.
  ''' </summary>
  <Category("Surface")>
  <DisplayName("Spot Elevation Format")>
  <Description("Format string for spot elevations (foot mark must be escaped, use example 0.0\' for feet at one decimal place.")>
  Public Property SurSptFmtValue() As String
    Get
      Return VarSurSptFmt
    End Get
    Set(value As String)
      VarSurSptFmt = value
    End Set
  End Property

  ''' <summary>
  ''' Bound to TinMthCls, so the grid offers only the two fixed method names, and this property
  ''' stores the chosen name as plain text.
  ''' </summary>
  <TypeConverter(GetType(TinMthCls)),
  DisplayName("Tin Method"),
  Category("Surface"),
  Description("Select the default triangulation method to use.")>
  Public Property SurTinMthValue() As String
    Get
      Return VarSurTinMth
    End Get
    Set(value As String)
      VarSurTinMth = value
    End Set
  End Property

End Class

''' <summary>
''' String converter that gives PntSymNamValue a pick list of point-block names taken from the
''' drawing files in the point folder.
''' </summary>
Public Class PntSymCls : Inherits StringConverter

  ''' <summary>
  ''' Called by the grid whenever it needs the drop-down items. It returns names, not paths, in the
  ''' same order the directory listing produced.
  ''' </summary>
  Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
    Dim stringlist() As String
    ' The list is rebuilt from disk each time the grid asks for values. It reads
    ' MapDefault.GenPntFol, not this object's GenPntFolValue, so the folder typed into the same
    ' grid is not the one listed until MapDefault holds it. A folder that does not exist gives an
    ' empty list. Only the top level of the folder is searched, and the file order is whatever
    ' the file system returns, not sorted.
    If Directory.Exists(MapDefault.GenPntFol) Then
      ' The "*.dwg" pattern matches on extension, and each match comes back as a full path, which
      ' the loop below shortens.
      stringlist = Directory.GetFiles(MapDefault.GenPntFol, "*.dwg")
    Else
      ' An empty array rather than Nothing, so the loop below runs zero times and the grid gets an
      ' empty list instead of failing.
      stringlist = New String() {}
    End If
    ' Each full path is replaced in place by its bare name. For example, Pts\Circle.dwg becomes
    ' Circle, which is what PntSymNamValue stores.
    For iCnt = 0 To stringlist.Length - 1
      stringlist(iCnt) = Path.GetFileNameWithoutExtension(stringlist(iCnt))
    Next
    ' Exclusive is True below, so with an empty list the grid has nothing to choose, and the
    ' current value can only be kept, not changed, through the drop-down.
    Return New StandardValuesCollection(stringlist)
  End Function

  ''' <summary>
  ''' Returning True makes the grid show a drop-down for this property.
  ''' </summary>
  Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  ''' <summary>
  ''' True limits entry to the listed names. A name typed by hand that is not in the list is not
  ''' offered as a choice.
  ''' </summary>
  Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

End Class

''' <summary>
''' String converter giving SurTinMthValue a fixed two-item drop-down.
''' </summary>
Public Class TinMthCls : Inherits StringConverter

  Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
    ' Dim with upper bound 1 makes a two-element array, indexes 0 and 1, exactly filling the two
    ' names below.
    Dim stringlist(1) As String
    stringlist(0) = "Delaunay"
    stringlist(1) = "Dwyer"
    ' The array order sets the drop-down order, so "Delaunay" is listed first. The chosen text
    ' itself is what the property stores, so any reader must match these exact spellings.
    Return New StandardValuesCollection(stringlist)
  End Function

  ''' <summary>
  ''' Enables the drop-down for the tin method property.
  ''' </summary>
  Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  ''' <summary>
  ''' Exclusive, so the grid accepts only "Delaunay" or "Dwyer" from this list.
  ''' </summary>
  Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

End Class
