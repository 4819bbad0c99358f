' Describes the legal-description writer's settings as a property-grid object and supplies fixed
' drop-down lists for three of its text settings. A PropertyGrid uses the Category, DisplayName
' and Description attributes on LegSetClass to group, label and explain each value. Each of the
' three String properties that names a StringConverter subclass gets that converter's
' standard-value list as a drop-down. Most property names match keys in the VarDic defaults built
' by VariablesInit, such as BrgNor, PrcDis and TanTol. The drop-down properties hold display text,
' while the VarDic entries DesCas, DesSrc and RawOpt default to the Integer 0.
Imports System.ComponentModel

''' <summary>
''' Every property is auto-implemented with no validation, so until assigned the Strings are
''' Nothing, the numbers zero and the Booleans False. Ranges such as a non-negative precision are
''' not enforced here.
''' </summary>
Friend Class LegSetClass
  ''' <summary>
  ''' The VarDic defaults put the space on opposite sides: "N " and "S " have a trailing space,
  ''' while " E" and " W" have a leading one. Keep that spacing when changing them.
  ''' </summary>
  <CategoryAttribute("Bearings"), DisplayNameAttribute("North"), DescriptionAttribute("Text string to use for the north indicator.")> _
  Public Property BrgNor() As String
  <CategoryAttribute("Bearings"), DisplayNameAttribute("South"), DescriptionAttribute("Text string to use for the south indicator.")> _
  Public Property BrgSou() As String
  <CategoryAttribute("Bearings"), DisplayNameAttribute("East"), DescriptionAttribute("Text string to use for the east indicator.")> _
  Public Property BrgEas() As String
  <CategoryAttribute("Bearings"), DisplayNameAttribute("West"), DescriptionAttribute("Text string to use for the west indicator.")> _
  Public Property BrgWes() As String
  <CategoryAttribute("Bearings"), DisplayNameAttribute("Override"), DescriptionAttribute("Override primary quadrants with words.")> _
  Public Property CrdOvr() As Boolean
  ''' <summary>
  ''' LinBrk is an Integer count with a VarDic default of 0, and nothing here stops a negative value
  ''' from being entered in the grid.
  ''' </summary>
  <CategoryAttribute("Breaks"), DisplayNameAttribute("Line Breaks"), DescriptionAttribute("The number of line breaks after each output call.")> _
  Public Property LinBrk() As Integer
  ''' <summary>
  ''' The eight Cardinals strings default in VarDic to adverb forms such as northerly and
  ''' southwesterly. The keyword list offers [CardMaj] and [CardMin] as four-way and eight-way
  ''' cardinal directions.
  ''' </summary>
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("North"), DescriptionAttribute("Text string to use for cardinal north.")> _
  Public Property CrdNor() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("NorthEast"), DescriptionAttribute("Text string to use for cardinal north east.")> _
  Public Property CrdNoe() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("East"), DescriptionAttribute("Text string to use for cardinal east.")> _
  Public Property CrdEas() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("SouthEast"), DescriptionAttribute("Text string to use for cardinal south east.")> _
  Public Property CrdSoe() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("South"), DescriptionAttribute("Text string to use for cardinal south.")> _
  Public Property CrdSou() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("SouthWest"), DescriptionAttribute("Text string to use for cardinal south west.")> _
  Public Property CrdSow() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("West"), DescriptionAttribute("Text string to use for cardinal west.")> _
  Public Property CrdWes() As String
  <CategoryAttribute("Cardinals"), DisplayNameAttribute("NorthWest"), DescriptionAttribute("Text string to use for cardinal north west.")> _
  Public Property CrdNow() As String
  ''' <summary>
  ''' BrgSec defaults in VarDic to Chr(34), which Visual Basic returns as a Char rather than a
  ''' String. VariablesGet turns it into a String when it reloads the settings.
  ''' </summary>
  <CategoryAttribute("Characters"), DisplayNameAttribute("Degree"), DescriptionAttribute("The word or character for degrees.")> _
  Public Property BrgDeg() As String
  <CategoryAttribute("Characters"), DisplayNameAttribute("Minutes"), DescriptionAttribute("The word or character for minutes.")> _
  Public Property BrgMin() As String
  <CategoryAttribute("Characters"), DisplayNameAttribute("Seconds"), DescriptionAttribute("The word or character for seconds.")> _
  Public Property BrgSec() As String
  ''' <summary>
  ''' The TypeConverter attribute makes the grid show the five choices of DesCasCls in a drop-down.
  ''' Because that converter reports its values as exclusive, only those exact strings can be
  ''' picked.
  ''' </summary>
  <TypeConverter(GetType(DesCasCls)), DisplayNameAttribute("Case"), CategoryAttribute("Description"), DescriptionAttribute("Apply case change to entire description text.")> _
  Public Property CasStr() As String
  ''' <summary>
  ''' The search radius at boundary end points has a VarDic default of 5.0.
  ''' </summary>
  <CategoryAttribute("Description"), DisplayNameAttribute("Find Radius"), DescriptionAttribute("The radius to search for descriptions at boundary end points.")> _
  Public Property DesRad() As Single
  ''' <summary>
  ''' Uses DesSrcCls, so the only choices are Full and Raw.
  ''' </summary>
  <TypeConverter(GetType(DesSrcCls)), DisplayNameAttribute("Source"), CategoryAttribute("Description"), DescriptionAttribute("Description source field (raw/full).")> _
  Public Property DesSrc() As String
  <CategoryAttribute("Other Strings"), DisplayNameAttribute("Ending String"), DescriptionAttribute("The final string appended to the description.")> _
  Public Property EndStr() As String
  ''' <summary>
  ''' The VarDic default for PasStr marks its tokens with braces, {PntDesc} and {Distance}, rather
  ''' than the square brackets the other templates use.
  ''' </summary>
  <CategoryAttribute("Other Strings"), DisplayNameAttribute("Passthru String"), DescriptionAttribute("String template for  [].")> _
  Public Property PasStr() As String
  ''' <summary>
  ''' Uses RawOptCls, so the grid offers Nothing, Clipboard and Save File and no other text.
  ''' </summary>
  <TypeConverter(GetType(RawOptCls)), DisplayNameAttribute("Output"), CategoryAttribute("Raw File"), DescriptionAttribute("Output option as a raw data file.")> _
  Public Property RawStr() As String
  <CategoryAttribute("Tangency"), DisplayNameAttribute("Point of Intersecton"), DescriptionAttribute("Check for 180.0 degree angle to PI to determine tangency.")> _
  Public Property PoiChk() As Boolean
  ''' <summary>
  ''' TanTol is an angle in seconds per its description, and its VarDic default is 2.5.
  ''' </summary>
  <CategoryAttribute("Tangency"), DisplayNameAttribute("Tolerance Angle"), DescriptionAttribute("The tolerance angle (in seconds) for tangent determination.")> _
  Public Property TanTol() As Double
  ''' <summary>
  ''' Each Prc value is a decimal-place count paired with a Wrd Boolean for the same kind of value.
  ''' The VarDic defaults are 0 for angles, 2 for distances, coordinates and primary areas, and 3
  ''' for secondary areas.
  ''' </summary>
  <CategoryAttribute("Units"), DisplayNameAttribute("Angular Values"), DescriptionAttribute("The decimal precision for angular values.")> _
  Public Property PrcAng() As Integer
  <CategoryAttribute("Units"), DisplayNameAttribute("Angular Words"), DescriptionAttribute("Use words for angular values.")> _
  Public Property WrdBrg() As Boolean
  <CategoryAttribute("Units"), DisplayNameAttribute("Distance Values"), DescriptionAttribute("The decimal precision for distance values.")> _
  Public Property PrcDis() As Integer
  <CategoryAttribute("Units"), DisplayNameAttribute("Distance Words"), DescriptionAttribute("Use words for distance values.")> _
  Public Property WrdDis() As Boolean
  <CategoryAttribute("Units"), DisplayNameAttribute("Coordinate Values"), DescriptionAttribute("The decimal precision for coordinate values.")> _
  Public Property PrcCrd() As Integer
  <CategoryAttribute("Units"), DisplayNameAttribute("Coordinate Words"), DescriptionAttribute("Use words for coordinate values.")> _
  Public Property WrdCrd() As Boolean
  <CategoryAttribute("Units"), DisplayNameAttribute("Primary Areas"), DescriptionAttribute("The decimal precision for primary area values.")> _
  Public Property PrcAr1() As Integer
  <CategoryAttribute("Units"), DisplayNameAttribute("Primary Words"), DescriptionAttribute("Use words for primary area values.")> _
  Public Property WrdAr1() As Boolean
  <CategoryAttribute("Units"), DisplayNameAttribute("Secondary Areas"), DescriptionAttribute("The decimal precision for secondary area values.")> _
  Public Property PrcAr2() As Integer
  <CategoryAttribute("Units"), DisplayNameAttribute("Secondary Words"), DescriptionAttribute("Use words for secondary area values.")> _
  Public Property WrdAr2() As Boolean
  <CategoryAttribute("Units"), DisplayNameAttribute("Use Commas"), DescriptionAttribute("Use commas for numbers over one thousand.")> _
  Public Property UseCom() As Boolean
  <CategoryAttribute("Units"), DisplayNameAttribute("Hundreds Words"), DescriptionAttribute("Express decimal values as 'hundreths'.")> _
  Public Property HunWds() As Boolean
End Class

''' <summary>
''' Supplies the text-case choices for CasStr. The grid calls GetStandardValues for the list, and
''' the two flag methods tell it to show a drop-down and refuse free text.
''' </summary>
Friend Class DesCasCls
  Inherits System.ComponentModel.StringConverter
  ''' <summary>
  ''' No Change sits at index 0, the same position as the VarDic DesCas default of 0.
  ''' </summary>
  Private _DesCasArr() As String = New String() {"No Change", "Upper Case", "Lower Case", "Sentence Case", "Title Case"}
  Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
    Return New TypeConverter.StandardValuesCollection(_DesCasArr)
  End Function
  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function
  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function
End Class

''' <summary>
''' Same pattern as DesCasCls, applied to DesSrc with two choices.
''' </summary>
Friend Class DesSrcCls
  Inherits System.ComponentModel.StringConverter
  ''' <summary>
  ''' Full is first and Raw second, the same order as the DesSource values.
  ''' </summary>
  Private _DesSrcArr() As String = New String() {"Full", "Raw"}
  Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
    Return New TypeConverter.StandardValuesCollection(_DesSrcArr)
  End Function
  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function
  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function
End Class

''' <summary>
''' DesSrc is stored as its index in this list, so Full is 0 and Raw is 1.
''' </summary>
Friend Enum DesSource
  Full = 0
  Raw = 1
End Enum

''' <summary>
''' The same pattern for RawStr, whose index is stored as RawOpt: 1 copies to the clipboard, 2 saves a file.
''' </summary>
Friend Class RawOptCls
  Inherits System.ComponentModel.StringConverter
  ''' <summary>
  ''' Nothing sits at index 0, matching the VarDic RawOpt default of 0.
  ''' </summary>
  Private _RawOptArr() As String = New String() {"Nothing", "Clipboard", "Save File"}
  Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
    Return New TypeConverter.StandardValuesCollection(_RawOptArr)
  End Function
  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function
  ''' <summary>
  ''' Returning True limits the grid to these three strings. Returning False would let a user type
  ''' any text into RawStr.
  ''' </summary>
  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function
End Class
