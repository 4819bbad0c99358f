' Replacement for the DotNetSupp support library (GenPanel), written from its callers in src/.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

''' <summary>
''' A small vector viewer drawn on a Panel: background vectors loaded from a file, overlays added
''' one command at a time, a world window, and a redraw into the panel's background image.
''' Overlay commands are "|"-separated, coordinates in world units:
''' S|a|r|g|b|w sets the pen (alpha, red, green, blue, width in pixels, 0 meaning 1);
''' L|x1|y1|x2|y2 a line; P|x,y|x,y|... a polyline; C|x|y|r a circle of r pixels;
''' R|xmin|ymin|xmax|ymax|a,r,g,b|a,r,g,b a rectangle with outline and fill colours;
''' A|x|y|size|text a label of the given point size.
''' </summary>
Public Module GenPanel

    Private Class PanelView
        Public ReadOnly VecLst As New List(Of List(Of PointF))
        Public ReadOnly OvrLst As New List(Of String())
        Public HasWin As Boolean
        Public WinMin As PointF
        Public WinMax As PointF
    End Class

    Private ReadOnly VewTab As New ConditionalWeakTable(Of Panel, PanelView)

    Private Function ViewOf(ByVal WrkPan As Panel) As PanelView
        Return VewTab.GetValue(WrkPan, Function(NewPan) New PanelView)
    End Function

    ''' <summary>
    ''' Clears vectors, overlays and the window, and blanks the panel.
    ''' </summary>
    Public Sub ClearAll(ByVal WrkPan As Panel)
        Dim WrkVew As PanelView = ViewOf(WrkPan)
        WrkVew.VecLst.Clear()
        WrkVew.OvrLst.Clear()
        WrkVew.HasWin = False
        SetImage(WrkPan, Nothing)
    End Sub

    ''' <summary>
    ''' Clears the overlays, keeping the vectors and the window.
    ''' </summary>
    Public Sub ClearOverlays(ByVal WrkPan As Panel)
        ViewOf(WrkPan).OvrLst.Clear()
    End Sub

    ''' <summary>
    ''' Adds the polylines of a vector text file: each line holds one "x,y" (or "x y") vertex, and
    ''' a blank line, or a line starting with "&gt;", "#" or "END", ends the current polyline. A
    ''' missing file adds nothing.
    ''' </summary>
    Public Sub LoadVectors(ByVal WrkPan As Panel, ByVal VecFil As String)
        If String.IsNullOrEmpty(VecFil) OrElse Not File.Exists(VecFil) Then Exit Sub
        Dim WrkVew As PanelView = ViewOf(WrkPan)
        Dim CurLin As New List(Of PointF)
        For Each RawLin As String In File.ReadLines(VecFil)
            Dim TrmLin As String = RawLin.Trim
            Dim PrtLst As String() = TrmLin.Split(New Char() {","c, " "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim XVal As Double, YVal As Double
            If PrtLst.Length >= 2 AndAlso Double.TryParse(PrtLst(0), NumberStyles.Float, CultureInfo.InvariantCulture, XVal) AndAlso
               Double.TryParse(PrtLst(1), NumberStyles.Float, CultureInfo.InvariantCulture, YVal) Then
                CurLin.Add(New PointF(CSng(XVal), CSng(YVal)))
            Else
                If CurLin.Count > 1 Then WrkVew.VecLst.Add(CurLin)
                CurLin = New List(Of PointF)
            End If
        Next
        If CurLin.Count > 1 Then WrkVew.VecLst.Add(CurLin)
    End Sub

    ''' <summary>
    ''' Sets the world window shown by the next redraw (the panel keeps its aspect, so the window
    ''' is widened or heightened to fit).
    ''' </summary>
    Public Sub SetWindow(ByVal WrkPan As Panel, ByVal MinX As Double, ByVal MinY As Double, ByVal MaxX As Double, ByVal MaxY As Double)
        Dim WrkVew As PanelView = ViewOf(WrkPan)
        WrkVew.WinMin = New PointF(CSng(Math.Min(MinX, MaxX)), CSng(Math.Min(MinY, MaxY)))
        WrkVew.WinMax = New PointF(CSng(Math.Max(MinX, MaxX)), CSng(Math.Max(MinY, MaxY)))
        WrkVew.HasWin = True
    End Sub

    ''' <summary>
    ''' Adds one overlay command (see the module summary); it is drawn by the next redraw.
    ''' </summary>
    Public Sub AddOverlay(ByVal WrkPan As Panel, ByVal OvrCmd As String)
        If String.IsNullOrWhiteSpace(OvrCmd) Then Exit Sub
        ViewOf(WrkPan).OvrLst.Add(OvrCmd.Split("|"c))
    End Sub

    ''' <summary>
    ''' Draws vectors and overlays into a new background image the size of the panel. Without a
    ''' window the extent of everything drawn is used.
    ''' </summary>
    Public Sub RedrawAll(ByVal WrkPan As Panel)
        Dim PanWid As Integer = Math.Max(1, WrkPan.ClientSize.Width)
        Dim PanHgt As Integer = Math.Max(1, WrkPan.ClientSize.Height)
        Dim WrkVew As PanelView = ViewOf(WrkPan)
        Dim NewBmp As New Bitmap(PanWid, PanHgt)
        Using WrkGra As Graphics = Graphics.FromImage(NewBmp)
            WrkGra.SmoothingMode = SmoothingMode.AntiAlias
            WrkGra.Clear(WrkPan.BackColor)
            Dim WinMin As PointF, WinMax As PointF
            If WrkVew.HasWin Then
                WinMin = WrkVew.WinMin : WinMax = WrkVew.WinMax
            ElseIf Not DataExtent(WrkVew, WinMin, WinMax) Then
                WinMin = New PointF(-180, -90) : WinMax = New PointF(180, 90)
            End If
            Dim WinWid As Double = Math.Max(WinMax.X - WinMin.X, 0.000001)
            Dim WinHgt As Double = Math.Max(WinMax.Y - WinMin.Y, 0.000001)
            Dim SclVal As Double = Math.Min(PanWid / WinWid, PanHgt / WinHgt)
            Dim CtrX As Double = (WinMin.X + WinMax.X) / 2.0, CtrY As Double = (WinMin.Y + WinMax.Y) / 2.0
            Dim ToScr As Func(Of Double, Double, PointF) = Function(WldX, WldY) New PointF(CSng(PanWid / 2.0 + (WldX - CtrX) * SclVal), CSng(PanHgt / 2.0 - (WldY - CtrY) * SclVal))
            Using VecPen As New Pen(Color.FromArgb(160, WrkPan.ForeColor), 1)
                For Each VecLin As List(Of PointF) In WrkVew.VecLst
                    WrkGra.DrawLines(VecPen, VecLin.Select(Function(VecPnt) ToScr(VecPnt.X, VecPnt.Y)).ToArray)
                Next
            End Using
            Dim CurPen As New Pen(WrkPan.ForeColor, 1)
            Try
                For Each OvrPrt As String() In WrkVew.OvrLst
                    DrawOverlay(WrkGra, OvrPrt, CurPen, ToScr, WrkPan.Font)
                Next
            Finally
                CurPen.Dispose()
            End Try
        End Using
        SetImage(WrkPan, NewBmp)
    End Sub

    ''' <summary>
    ''' Redraws at the panel's new size.
    ''' </summary>
    Public Sub ResizeAll(ByVal WrkPan As Panel)
        RedrawAll(WrkPan)
    End Sub

    Private Sub DrawOverlay(ByVal WrkGra As Graphics, ByVal OvrPrt As String(), ByRef CurPen As Pen, ByVal ToScr As Func(Of Double, Double, PointF), ByVal UseFnt As Font)
        Dim Num As Func(Of Integer, Double) = Function(PrtIdx) If(PrtIdx < OvrPrt.Length, ParseNum(OvrPrt(PrtIdx)), 0.0)
        Select Case OvrPrt(0).Trim.ToUpperInvariant
            Case "S"
                Dim PenWid As Single = CSng(Math.Max(1.0, Num(5)))
                CurPen.Dispose()
                CurPen = New Pen(Color.FromArgb(ClrByte(Num(1)), ClrByte(Num(2)), ClrByte(Num(3)), ClrByte(Num(4))), PenWid)
            Case "L"
                WrkGra.DrawLine(CurPen, ToScr(Num(1), Num(2)), ToScr(Num(3), Num(4)))
            Case "P"
                Dim PntLst As New List(Of PointF)
                For PrtIdx As Integer = 1 To OvrPrt.Length - 1
                    Dim XyPrt As String() = OvrPrt(PrtIdx).Split(","c)
                    If XyPrt.Length >= 2 Then PntLst.Add(ToScr(ParseNum(XyPrt(0)), ParseNum(XyPrt(1))))
                Next
                If PntLst.Count > 1 Then WrkGra.DrawLines(CurPen, PntLst.ToArray)
            Case "C"
                Dim CtrPnt As PointF = ToScr(Num(1), Num(2))
                Dim RadPix As Single = CSng(Math.Max(1.0, Num(3)))
                WrkGra.DrawEllipse(CurPen, CtrPnt.X - RadPix, CtrPnt.Y - RadPix, RadPix * 2, RadPix * 2)
            Case "R"
                Dim PntOne As PointF = ToScr(Num(1), Num(2)), PntTwo As PointF = ToScr(Num(3), Num(4))
                Dim WrkRec As RectangleF = RectangleF.FromLTRB(Math.Min(PntOne.X, PntTwo.X), Math.Min(PntOne.Y, PntTwo.Y), Math.Max(PntOne.X, PntTwo.X), Math.Max(PntOne.Y, PntTwo.Y))
                If OvrPrt.Length > 6 Then
                    Using FilBru As New SolidBrush(ParseArgb(OvrPrt(6), Color.Transparent))
                        WrkGra.FillRectangle(FilBru, WrkRec)
                    End Using
                End If
                Using OutPen As New Pen(If(OvrPrt.Length > 5, ParseArgb(OvrPrt(5), CurPen.Color), CurPen.Color), CurPen.Width)
                    WrkGra.DrawRectangle(OutPen, WrkRec.X, WrkRec.Y, WrkRec.Width, WrkRec.Height)
                End Using
            Case "A"
                Dim TxtPnt As PointF = ToScr(Num(1), Num(2))
                Dim FntSiz As Single = CSng(If(Num(3) > 0, Num(3), UseFnt.SizeInPoints))
                Using TxtFnt As New Font(UseFnt.FontFamily, FntSiz), TxtBru As New SolidBrush(CurPen.Color)
                    WrkGra.DrawString(If(OvrPrt.Length > 4, OvrPrt(4), ""), TxtFnt, TxtBru, TxtPnt)
                End Using
        End Select
    End Sub

    Private Function DataExtent(ByVal WrkVew As PanelView, ByRef WinMin As PointF, ByRef WinMax As PointF) As Boolean
        Dim AllPnt As New List(Of PointF)
        For Each VecLin As List(Of PointF) In WrkVew.VecLst
            AllPnt.AddRange(VecLin)
        Next
        For Each OvrPrt As String() In WrkVew.OvrLst
            Select Case OvrPrt(0).Trim.ToUpperInvariant
                Case "L", "R"
                    If OvrPrt.Length > 4 Then
                        AllPnt.Add(New PointF(CSng(ParseNum(OvrPrt(1))), CSng(ParseNum(OvrPrt(2)))))
                        AllPnt.Add(New PointF(CSng(ParseNum(OvrPrt(3))), CSng(ParseNum(OvrPrt(4)))))
                    End If
                Case "C", "A"
                    If OvrPrt.Length > 2 Then AllPnt.Add(New PointF(CSng(ParseNum(OvrPrt(1))), CSng(ParseNum(OvrPrt(2)))))
                Case "P"
                    For PrtIdx As Integer = 1 To OvrPrt.Length - 1
                        Dim XyPrt As String() = OvrPrt(PrtIdx).Split(","c)
                        If XyPrt.Length >= 2 Then AllPnt.Add(New PointF(CSng(ParseNum(XyPrt(0))), CSng(ParseNum(XyPrt(1)))))
                    Next
            End Select
        Next
        If AllPnt.Count = 0 Then Return False
        WinMin = New PointF(AllPnt.Min(Function(CurPnt) CurPnt.X), AllPnt.Min(Function(CurPnt) CurPnt.Y))
        WinMax = New PointF(AllPnt.Max(Function(CurPnt) CurPnt.X), AllPnt.Max(Function(CurPnt) CurPnt.Y))
        Return True
    End Function

    Private Sub SetImage(ByVal WrkPan As Panel, ByVal NewBmp As Bitmap)
        Dim OldImg As Image = WrkPan.BackgroundImage
        ' At the same size the shown image is drawn over and the panel drawn at once, with no new
        ' paint asked for: a Paint handler that redraws the panel would otherwise repaint for ever.
        If OldImg IsNot Nothing AndAlso NewBmp IsNot Nothing AndAlso OldImg.Size = NewBmp.Size Then
            Using OldGra As Graphics = Graphics.FromImage(OldImg)
                OldGra.DrawImageUnscaled(NewBmp, 0, 0)
            End Using
            If WrkPan.IsHandleCreated Then
                Using PanGra As Graphics = WrkPan.CreateGraphics()
                    PanGra.DrawImageUnscaled(NewBmp, 0, 0)
                End Using
            End If
            NewBmp.Dispose()
            Return
        End If
        WrkPan.BackgroundImageLayout = ImageLayout.None
        WrkPan.BackgroundImage = NewBmp
        If OldImg IsNot Nothing Then OldImg.Dispose()
    End Sub

    Private Function ParseNum(ByVal NumStr As String) As Double
        Dim RetVal As Double
        If Double.TryParse(If(NumStr, "").Trim, NumberStyles.Float, CultureInfo.InvariantCulture, RetVal) Then Return RetVal
        If Double.TryParse(If(NumStr, "").Trim, NumberStyles.Float, CultureInfo.CurrentCulture, RetVal) Then Return RetVal
        Return 0.0
    End Function

    Private Function ParseArgb(ByVal ClrStr As String, ByVal DefClr As Color) As Color
        Dim PrtLst As String() = If(ClrStr, "").Split(","c)
        If PrtLst.Length < 4 Then Return DefClr
        Return Color.FromArgb(ClrByte(ParseNum(PrtLst(0))), ClrByte(ParseNum(PrtLst(1))), ClrByte(ParseNum(PrtLst(2))), ClrByte(ParseNum(PrtLst(3))))
    End Function

    Private Function ClrByte(ByVal ChnVal As Double) As Integer
        Return CInt(Math.Max(0, Math.Min(255, Math.Round(ChnVal))))
    End Function

End Module
