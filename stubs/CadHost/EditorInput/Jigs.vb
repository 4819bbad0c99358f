' Stand-in for the CAD host (not the real host API): jigs (dragging), the point monitor and user interaction.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface

Namespace IntelliCAD.EditorInput

    Public Enum SamplerStatus
        OK = 0
        NoChange = 1
        Cancel = -1
    End Enum

    <Flags>
    Public Enum UserInputControls
        GovernedByOrthoMode = 1
        NullResponseAccepted = 2
        DontEchoCancelForCtrlC = 4
        DontUpdateLastPoint = 8
        NoDwgLimitsChecking = 16
        NoZeroResponseAccepted = 32
        NoNegativeResponseAccepted = 64
        Accept3dCoordinates = 128
        AcceptMouseUpAsPoint = 256
        AnyBlankTerminatesInput = 512
        InitialBlankTerminatesInput = 1024
        AcceptOtherInputString = 2048
        GovernedByUCSDetect = 4096
        NoZDirectionOrtho = 8192
        ImpliedFaceForUcsChange = 16384
        UseBasePointElevation = 32768
        DisableDirectDistanceInput = 65536
    End Enum

    ''' <summary>What a jig's Sampler asks: message, keywords and input controls.</summary>
    Partial Public Class JigPromptOptions
        Public Property Message As String = ""
        Public ReadOnly Property Keywords As New Keywords()
        Public Property UserInputControls As UserInputControls

        Protected Sub New()
        End Sub

        Protected Sub New(message As String)
            Me.Message = message
        End Sub

        ''' <summary>The same prompt as plain prompt options, for the editor to ask.</summary>
        Friend Sub CopyTo(opt As PromptOptions)
            For Each K As Keyword In Keywords : opt.Keywords.Add(K.GlobalName, K.LocalName, K.DisplayName) : Next
            opt.Keywords.Default = Keywords.Default
        End Sub
    End Class

    Partial Public Class JigPromptGeometryOptions
        Inherits JigPromptOptions

        Public Property BasePoint As Point3d
        Public Property UseBasePoint As Boolean

        Protected Sub New()
        End Sub

        Protected Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Partial Public Class JigPromptPointOptions
        Inherits JigPromptGeometryOptions

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Partial Public Class JigPromptDistanceOptions
        Inherits JigPromptGeometryOptions

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' What a jig's Sampler reads input through. Each Acquire asks the command line once: the drag
    ''' is one typed point (or distance), a keyword, an empty answer or a cancel.
    ''' </summary>
    Partial Public Class JigPrompts
        Private ReadOnly Ed As Editor

        ''' <summary>The result of the last Acquire, which Drag returns.</summary>
        Friend LastResult As PromptResult

        Friend Sub New(ed As Editor)
            Me.Ed = ed
        End Sub

        Public Function AcquirePoint(options As JigPromptPointOptions) As PromptPointResult
            Dim Opt As New PromptPointOptions(options.Message)
            options.CopyTo(Opt)
            Opt.UseBasePoint = options.UseBasePoint : Opt.BasePoint = options.BasePoint
            Dim Res As PromptPointResult = Ed.GetPoint(Opt)
            If Res.Status = PromptStatus.None AndAlso (options.UserInputControls And UserInputControls.NullResponseAccepted) = 0 Then
                Res = New PromptPointResult(PromptStatus.Cancel, "", Nothing)
            End If
            LastResult = Res
            Return Res
        End Function

        Public Function AcquireDistance(options As JigPromptDistanceOptions) As PromptDoubleResult
            Dim Opt As New PromptDistanceOptions(options.Message)
            options.CopyTo(Opt)
            Opt.UseBasePoint = options.UseBasePoint : Opt.BasePoint = options.BasePoint
            Opt.AllowZero = (options.UserInputControls And UserInputControls.NoZeroResponseAccepted) = 0
            Opt.AllowNegative = (options.UserInputControls And UserInputControls.NoNegativeResponseAccepted) = 0
            Dim Res As PromptDoubleResult = Ed.GetDistance(Opt)
            If Res.Status = PromptStatus.None AndAlso (options.UserInputControls And UserInputControls.NullResponseAccepted) = 0 Then
                Res = New PromptDoubleResult(PromptStatus.Cancel, "", 0)
            End If
            LastResult = Res
            Return Res
        End Function

    End Class

    ''' <summary>A drag: Sampler reads the input, then the jig shows the result.</summary>
    Partial Public MustInherit Class Jig
        Protected Sub New()
        End Sub

        Protected MustOverride Function Sampler(prompts As JigPrompts) As SamplerStatus

        Friend Function RunSampler(prompts As JigPrompts) As SamplerStatus
            Return Sampler(prompts)
        End Function

        ''' <summary>Shows the sampled state: EntityJig updates its entity, DrawJig draws.</summary>
        Friend MustOverride Sub Show()
    End Class

    ''' <summary>A drag that changes one entity: Update applies what Sampler read.</summary>
    Partial Public MustInherit Class EntityJig
        Inherits Jig

        Private ReadOnly Ent As Entity

        Protected Sub New(entity As Entity)
            Ent = entity
        End Sub

        Protected ReadOnly Property Entity As Entity
            Get
                Return Ent
            End Get
        End Property

        Protected MustOverride Function Update() As Boolean

        Friend Overrides Sub Show()
            Update()
        End Sub
    End Class

    ''' <summary>A drag that draws its own graphics in WorldDraw.</summary>
    Partial Public MustInherit Class DrawJig
        Inherits Jig

        ''' <summary>What the last WorldDraw drew.</summary>
        Friend LastDraw As WorldDraw

        Protected Sub New()
        End Sub

        Protected MustOverride Function WorldDraw(draw As WorldDraw) As Boolean

        Friend Overrides Sub Show()
            LastDraw = New WorldDraw()
            WorldDraw(LastDraw)
        End Sub
    End Class

    Partial Public Class Editor

        ''' <summary>
        ''' Runs a jig: its Sampler reads one answer; for a point or distance the jig is updated
        ''' (or drawn) and OK returned; a keyword returns Keyword, an empty answer None, a cancel
        ''' (or a Sampler that cancels) Cancel.
        ''' </summary>
        Public Function Drag(jig As Jig) As PromptResult
            Dim Prm As New JigPrompts(Me)
            Dim Sts As SamplerStatus = jig.RunSampler(Prm)
            Dim Res As PromptResult = Prm.LastResult
            If Res Is Nothing Then Return New PromptResult(PromptStatus.Cancel, "")
            Select Case Res.Status
                Case PromptStatus.OK
                    If Sts = SamplerStatus.Cancel Then Return New PromptResult(PromptStatus.Cancel, "")
                    jig.Show()
                    Return New PromptResult(PromptStatus.OK, "")
                Case PromptStatus.Keyword
                    If Sts = SamplerStatus.OK Then jig.Show()
                    Return New PromptResult(PromptStatus.Keyword, Res.StringResult)
                Case Else
                    Return New PromptResult(Res.Status, Res.StringResult)
            End Select
        End Function

        ''' <summary>Raised for each point given at a prompt, as the cursor's position.</summary>
        Public Event PointMonitor As PointMonitorEventHandler

        ''' <summary>Raises PointMonitor for a point typed at a prompt.</summary>
        Friend Sub OnPointInput(pnt As Point3d)
            RaiseEvent PointMonitor(Me, New PointMonitorEventArgs(New InputPointContext(Me, pnt)))
        End Sub

    End Class

    Public Delegate Sub PointMonitorEventHandler(sender As Object, e As PointMonitorEventArgs)

    ''' <summary>Where the cursor is: the point and the entities under it.</summary>
    Partial Public Class InputPointContext
        Private ReadOnly Ed As Editor

        Public ReadOnly Property RawPoint As Point3d

        Friend Sub New(ed As Editor, pnt As Point3d)
            Me.Ed = ed
            RawPoint = pnt
        End Sub

        ''' <summary>The entities within the pick box of the point, nearest first, each as its path.</summary>
        Public Function GetPickedEntities() As FullSubentityPath()
            Return Ed.EntitiesAt(RawPoint).Select(Function(E) New FullSubentityPath(New ObjectId() {E.ObjectId}, New SubentityId(SubentityType.Null, IntPtr.Zero))).ToArray()
        End Function
    End Class

    Partial Public Class PointMonitorEventArgs
        Inherits EventArgs

        Public ReadOnly Property Context As InputPointContext
        ''' <summary>The tooltip text handlers appended.</summary>
        Friend ReadOnly ToolTip As New Text.StringBuilder()

        Friend Sub New(context As InputPointContext)
            Me.Context = context
        End Sub

        Public Sub AppendToolTipText(value As String)
            If ToolTip.Length > 0 Then ToolTip.Append(vbLf)
            ToolTip.Append(value)
        End Sub
    End Class

    ''' <summary>Work with the drawing during a modal dialog: the dialog hides until Dispose.</summary>
    Partial Public Class EditorUserInteraction
        Implements IDisposable

        Private Frm As System.Windows.Forms.Control
        Private WasVisible As Boolean

        Friend Sub New(modalForm As System.Windows.Forms.Control)
            Frm = modalForm
            If Frm IsNot Nothing Then WasVisible = Frm.Visible : Frm.Visible = False
        End Sub

        Public Sub [End]()
            Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Frm Is Nothing Then Return
            If WasVisible Then Frm.Visible = True
            Frm = Nothing
        End Sub
    End Class

End Namespace
