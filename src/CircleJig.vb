Imports IntelliCAD.ApplicationServices.Core
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Friend Class CircleJig
    Inherits EntityJig
    ''' <summary>
    ''' Holds the latest accepted radius; Sampler sets it and Update copies it onto the circle.
    ''' </summary>
    Private JigCir As Circle
    Private JigRad As Double
    Private JigCen As Point3d

    Public Sub New(ByVal UseCir As Circle)
        MyBase.New(UseCir)
        JigCir = UseCir
        JigRad = JigCir.Radius
        JigCen = JigCir.Center
    End Sub

    Protected Overrides Function Update() As Boolean
        JigCir.Radius = JigRad
        ' Shows the radius in the status bar with three decimals, so 2.5 appears as 2.500.
        Application.SetSystemVariable("MODEMACRO", (JigCir.Radius.ToString("0.000")))
        Return True
    End Function

    Protected Overrides Function Sampler(ByVal JigPmt As JigPrompts) As SamplerStatus
        Dim PromptOpts As New JigPromptDistanceOptions("" & vbLf & "DS> Radius:")
        ' Measuring from the fixed center makes the sampled distance equal the new radius.
        PromptOpts.BasePoint = JigCen
        PromptOpts.UseBasePoint = True
        PromptOpts.UserInputControls = UserInputControls.NoZeroResponseAccepted _
                     Or UserInputControls.NoNegativeResponseAccepted
        Dim JigResult As PromptDoubleResult = JigPmt.AcquireDistance(PromptOpts)
        If JigResult.Status = PromptStatus.OK Then
            ' An unchanged distance returns NoChange, which skips the redraw.
            If JigResult.Value = JigRad Then
                Return SamplerStatus.NoChange
            Else
                JigRad = JigResult.Value
                Return SamplerStatus.OK
            End If
        Else
            ' Any status other than OK, including cancel, ends the jig.
            Return SamplerStatus.Cancel
        End If
    End Function
End Class
