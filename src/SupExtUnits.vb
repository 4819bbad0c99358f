' Maps CAD length unit codes to display names and conversion factors, and maps names back to
' codes. Codes 0 to 21 follow the INSUNITS numbering. The negative codes add surveying units
' (degrees, rods, links, chains, and -2 for international feet). A code of -1 is replaced by the
' INSUNITS system variable each time it is read. UnitScale handles surveying and US survey foot
' pairs from its own table and passes every other pair to the Teigha units converter. The InsUni
' functions get the units from SupExtEditor for the active editor instead of the system variable.
Imports IntelliCAD.ApplicationServices
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Public Module SupExtUnits
    ''' <summary>
    ''' Lowest code that UnitList produces; with UnitMax it bounds the range -6 to 21.
    ''' </summary>
    Function UnitMin() As Integer
        Return -6
    End Function
    Function UnitMax() As Integer
        Return 21
    End Function
    ''' <summary>
    ''' Builds -6 to -2 and then 0 to UnitMax, 27 codes in all; -1 is left out because it stands for
    ''' the drawing's setting rather than a unit of its own.
    ''' </summary>
    Function UnitList() As List(Of Integer)
        Dim Vals As New List(Of Integer)
        Vals.AddRange({-6, -5, -4, -3, -2})
        For I = 0 To UnitMax()
            Vals.Add(I)
        Next
        Return Vals
    End Function

    Public Enum UnitEnum
        Degrees = -6
        Rods = -5
        Links = -4
        Chains = -3
        [Default] = -1 'The drawing's INSUNITS
        Unspecified = 0
        ''' <summary>
        ''' Output has the same value as Feet, so UnitName and any other Select on this enum cannot
        ''' tell them apart and report Output as Feet.
        ''' </summary>
        Output = 2
        Inches = 1
        Feet = 2
        Miles = 3
        Millimeters = 4
        Centimeters = 5
        Meters = 6
        Kilometers = 7
        Microinches = 8
        Mils = 9
        Yards = 10
        Angstroms = 11
        Nanometers = 12
        Microns = 13
        Decimeters = 14
        Dekameters = 15
        Hectometers = 16
        Gigameters = 17
        Astronomical = 18
        LightYears = 19
        Parsecs = 20
        SurveyFeetUS = 21
    End Enum
    ''' <summary>
    ''' When the argument is omitted or -1, INSUNITS is read at call time, so the result follows the
    ''' current drawing. Codes without a case, such as -2, give "Other".
    ''' </summary>
    Function UnitName(Optional UniNum As UnitEnum = -1) As String
        Dim UniNam As String = "Other"
        If UniNum = -1 Then UniNum = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS"))
        Select Case UniNum
            Case UnitEnum.Degrees : UniNam = "Degrees"
            Case UnitEnum.Rods : UniNam = "Rods"
            Case UnitEnum.Links : UniNam = "Links"
            Case UnitEnum.Chains : UniNam = "Chains"
            Case UnitEnum.Unspecified : UniNam = "Unitless"
            Case UnitEnum.Inches : UniNam = "Inches"
            Case UnitEnum.Feet : UniNam = "Feet"
            Case UnitEnum.Miles : UniNam = "Miles"
            Case UnitEnum.Millimeters : UniNam = "Millimeters"
            Case UnitEnum.Centimeters : UniNam = "Centimeters"
            Case UnitEnum.Meters : UniNam = "Meters"
            Case UnitEnum.Kilometers : UniNam = "Kilometers"
            Case UnitEnum.Microinches : UniNam = "Microinches"
            Case UnitEnum.Mils : UniNam = "Mils"
            Case UnitEnum.Yards : UniNam = "Yards"
            Case UnitEnum.Angstroms : UniNam = "Angstroms"
            Case UnitEnum.Nanometers : UniNam = "Nanometers"
            Case UnitEnum.Microns : UniNam = "Microns"
            Case UnitEnum.Decimeters : UniNam = "Decimeters"
            Case UnitEnum.Dekameters : UniNam = "Dekameters"
            Case UnitEnum.Hectometers : UniNam = "Hectometers"
            Case UnitEnum.Gigameters : UniNam = "Gigameters"
            Case UnitEnum.Astronomical : UniNam = "Astronomical Units"
            Case UnitEnum.LightYears : UniNam = "Light Years"
            Case UnitEnum.Parsecs : UniNam = "Parsecs"
            Case UnitEnum.SurveyFeetUS : UniNam = "SurveyFeetUS"
        End Select
        Return UniNam
    End Function

    ''' <summary>
    ''' Returns the factor that turns a length in SrcUni into TarUni; for example, chains (-3) to
    ''' feet (2) gives 66. The equality test runs before -1 is resolved. So (-1, -1) returns 1 at
    ''' once, while (-1, 2) in a feet drawing resolves to (2, 2) and goes on to the library.
    ''' </summary>
    Function UnitScale(SrcUni As Integer, TarUni As Integer) As Double
        If SrcUni = TarUni Then Return 1
        If SrcUni = -1 Then SrcUni = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS"))
        If TarUni = -1 Then TarUni = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS"))

        ' Chains, links and rods are converted here only towards inches, feet and meters. A chain
        ' is 100 links, 4 rods or 66 feet, which is 792 inches or 20.1168 meters. The reverse
        ' directions are not in this table and reach the library call.
        If SrcUni = -3 And TarUni = 1 Then Return 792.0
        If SrcUni = -3 And TarUni = 2 Then Return 66.0
        If SrcUni = -3 And TarUni = 6 Then Return 20.1168
        If SrcUni = -4 And TarUni = 1 Then Return 7.92
        If SrcUni = -4 And TarUni = 2 Then Return 0.66
        If SrcUni = -4 And TarUni = 6 Then Return 0.201168

        If SrcUni = -5 And TarUni = 1 Then Return 198.0
        If SrcUni = -5 And TarUni = 2 Then Return 16.5
        If SrcUni = -5 And TarUni = 6 Then Return 5.0292

        ' US survey foot pairs: a survey foot is 1200/3937 meters, about 0.3048006096, so one
        ' international foot is about 0.999998 survey feet. Only feet and meters have entries
        ' here.
        If SrcUni = 2 And TarUni = 21 Then Return 0.999998000004
        If SrcUni = 6 And TarUni = 21 Then Return 3.2808333333
        If SrcUni = 21 And TarUni = 2 Then Return 1.000002
        If SrcUni = 21 And TarUni = 6 Then Return 0.3048006096

        ' Any exception from the library yields 1.0, so the caller gets an unscaled value and sees
        ' no error.
        Try
            Return Teigha.DatabaseServices.UnitsConverter.GetConversionFactor(SrcUni, TarUni)
        Catch ex As Exception
            Return 1.0
        End Try
    End Function

    ''' <summary>
    ''' The match ignores case because of ToUpper, and a Nothing name throws on that call. Unknown
    ''' names return -1, which UnitName and UnitScale treat as the drawing's INSUNITS. International
    ''' feet map to -2, which has no UnitEnum member and which UnitName reports as "Other".
    ''' </summary>
    Function UnitValue(UniNam As String) As UnitEnum
        Dim UniVal As Integer = -1
        Select Case UniNam.ToUpper()
            Case "DD", "DEGREES" : UniVal = UnitEnum.Degrees
            Case "RODS" : UniVal = UnitEnum.Rods
            Case "LINKS" : UniVal = UnitEnum.Links
            Case "CHAINS" : UniVal = UnitEnum.Chains
            Case "INTERNATIONAL FEET", "INTFT" : UniVal = -2
            Case "UNITLESS" : UniVal = UnitEnum.Unspecified
            Case "INCHES" : UniVal = UnitEnum.Inches
            Case "FOOT", "FEET" : UniVal = UnitEnum.Feet
            Case "MILES" : UniVal = UnitEnum.Miles
            Case "MILLIMETER", "MILLIMETERS" : UniVal = UnitEnum.Millimeters
            Case "CENTIMETERS" : UniVal = UnitEnum.Centimeters
            Case "METER", "METERS" : UniVal = UnitEnum.Meters
            Case "KILOMETERS" : UniVal = UnitEnum.Kilometers
            Case "MICROINCHES" : UniVal = UnitEnum.Microinches
            Case "MILS" : UniVal = UnitEnum.Mils
            Case "YARDS" : UniVal = UnitEnum.Yards
            Case "ANGSTROMS" : UniVal = UnitEnum.Angstroms
            Case "NANOMETERS" : UniVal = UnitEnum.Nanometers
            Case "MICRONS" : UniVal = UnitEnum.Microns
            Case "DECIMETERS" : UniVal = UnitEnum.Decimeters
            Case "DEKAMETERS" : UniVal = UnitEnum.Dekameters
            Case "HECTOMETERS" : UniVal = UnitEnum.Hectometers
            Case "GIGAMETERS" : UniVal = UnitEnum.Gigameters
            Case "ASTRONOMICAL UNITS" : UniVal = UnitEnum.Astronomical
            Case "LIGHT YEARS" : UniVal = UnitEnum.LightYears
            Case "PARSECS" : UniVal = UnitEnum.Parsecs
            Case "SURVEYFEETUS" : UniVal = UnitEnum.SurveyFeetUS
        End Select
        Return UniVal
    End Function

    ''' <summary>
    ''' Appends the active editor's unit code as three digits; for example, "Grid" with code 6 gives
    ''' "Grid006", so each unit setting yields its own name.
    ''' </summary>
    Function InsUniNam(BasNam As String) As String
        Dim InsUni As Integer = SupExtEditor.InsUnits(SupExtEditor.ActEdt())
        Return BasNam & Format(InsUni, "000")
    End Function
    ''' <summary>
    ''' Gives the same names as UnitName for codes 0 to 21, but reads the code from the active
    ''' editor through SupExtEditor rather than the system variable and has no negative codes. Any
    ''' other value gives "Other".
    ''' </summary>
    Function InsUniDes() As String
        Dim UniDes As String = "Other"
        Dim InsUni As Integer = SupExtEditor.InsUnits(SupExtEditor.ActEdt())
        Select Case InsUni
            Case 0 : UniDes = "Unitless"
            Case 1 : UniDes = "Inches"
            Case 2 : UniDes = "Feet"
            Case 3 : UniDes = "Miles"
            Case 4 : UniDes = "Millimeters"
            Case 5 : UniDes = "Centimeters"
            Case 6 : UniDes = "Meters"
            Case 7 : UniDes = "Kilometers"
            Case 8 : UniDes = "Microinches"
            Case 9 : UniDes = "Mils"
            Case 10 : UniDes = "Yards"
            Case 11 : UniDes = "Angstroms"
            Case 12 : UniDes = "Nanometers"
            Case 13 : UniDes = "Microns"
            Case 14 : UniDes = "Decimeters"
            Case 15 : UniDes = "Dekameters"
            Case 16 : UniDes = "Hectometers"
            Case 17 : UniDes = "Gigameters"
            Case 18 : UniDes = "Astronomical Units"
            Case 19 : UniDes = "Light Years"
            Case 20 : UniDes = "Parsecs"
            Case 21 : UniDes = "SurveyFeetUS"
        End Select
        Return UniDes
    End Function

End Module
