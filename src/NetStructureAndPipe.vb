Imports Comm = MapWorksIC101.Common
Imports GzmComm = TorneTix.Common
Imports Special = TorneTix.Special

Imports Teigha.Colors
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.DatabaseServices

'================================= STRUCT NetStructure ================================== 

Friend Structure NetStructure
    '------------------------------- Component Properties --------------------------------
    Public StrOid As ObjectId   '...Object identifier of structure component
    Public StrNam As String     '...Name                 
    Public StrDes As String     '...Description
    Public StrAng As Double     '...Residual angle after lateral connections
    Public StrDia As Double     '...Diameter
    Public StrLen As Double     '...Length                       
    Public StrWid As Double     '...Width          
    Public StrMat As String     '...Material
    Public StrThk As Double     '...Wall thickness
    '------------------------------- Location Properties ---------------------------------
    Public RimLoc As Point2d    '...Rim axis location
    Public RimElv As Double     '...Rim elevation
    Public SmpElv As Double     '...Sump elevation
    Public InvInn As Double     '...Invert inner elevation
    Public InvOut As Double     '...Invert outer elevation
    Public TypNam As String     '...Structure type
    '------------------------------- Structure Collection --------------------------------
    Public Sub New(ByVal NewNam As String)
        ' As a Structure, every field not set here keeps its type default: zero for sizes,
        ' angles and elevations, Nothing for the other strings, a null ObjectId and the origin
        ' for RimLoc. Assignment copies the whole value, so editing a copy taken from a list
        ' leaves the stored element unchanged.
        StrNam = NewNam
        ' Only the description starts empty; StrMat and TypNam stay Nothing until filled.
        StrDes = ""
    End Sub

End Structure

'================================= STRUCT NetPipe ===================================== 

Friend Structure NetPipe
    '------------------------------- Component Properties --------------------------------
    Public PipOid As ObjectId   '...Object identifier of pipe component     
    Public PipNam As String     '...Name
    Public PipDes As String     '...Description                  
    Public BegStr As String     '...Beginning structure name                
    Public BegOid As ObjectId   '...Beginning structure Object identifier                 
    Public EndStr As String     '...Ending structure name                  
    Public EndOid As ObjectId   '...Ending structure Object identifier               
    Public PipSiz As Double     '...Pipe size         
    Public PipMat As String     '...Pipe material 
    Public PipThk As Double     '...Wall thickness
    '------------------------------- Location Properties ---------------------------------
    Public BegPnt As Point2d    '...Beginning point
    Public BegElv As Double     '...Beginning inner elevation 
    Public EndPnt As Point2d    '...Ending point
    Public EndElv As Double     '...Ending inner elevation 
    Public TypNam As String     '...Pipe type
    '------------------------------- Pipe Collection -------------------------------------
    Public Sub New(ByVal NewNam As String)
        PipNam = NewNam
        ' Both end names start as empty strings rather than Nothing, so string methods on them
        ' do not fail before the pipe is linked; PipDes, PipMat and TypNam stay Nothing.
        BegStr = ""
        EndStr = ""
    End Sub

End Structure

'END "TorneTix" NAME SPACE DECLARATION....................................................
