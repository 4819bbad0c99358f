' Draws a labelled coordinate grid into the active drawing from a window, intervals and options
' that the user types in or picks on screen. Accept_Click builds every line and label inside a new
' anonymous block, using coordinates relative to the window's lower-left corner. It then inserts
' one block reference at that corner in model space, all within a single transaction. Settings are
' read from the registry on load and written back on every close. The two CheckedChanged handlers
' enable or grey out the interval, prefix and suffix boxes.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports IntelliCAD
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.EditorInput
Imports App = IntelliCAD.ApplicationServices.Core.Application
Public Class DrwMapGrid
    ''' <summary>
    ''' Registry subkey under "MapWorks" that holds every saved setting of this dialog; ShowHelp
    ''' also receives it as the help topic.
    ''' </summary>
    Private ObjKey As String = "DrwMapGrd"

    ''' <summary>
    ''' Validates the window and intervals, then draws. It sets DialogResult to None and leaves
    ''' early on bad input, which keeps the dialog open so the user can correct it.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles Accept.Click

        'Check inputs

        If LowEas.Text.Length = 0 Or
           HghEas.Text.Length = 0 Or
           LowNor.Text.Length = 0 Or
           HghNor.Text.Length = 0 Then
            ' Only emptiness is checked here; the order of the two corners is not, so a window
            ' picked or typed upside down makes the For loops below run zero times and draw no
            ' grid lines.
            MsgBox("No Grid Window Designated", MsgBoxStyle.Exclamation, Me.Text)
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' A zero Step would never move the loop variable past the window edge, so the drawing
        ' loops would not end. A negative interval passes this check but gives zero iterations
        ' when the low value is below the high one.
        If ToDouble(HorInt.Text) = 0 Or
           ToDouble(VerInt.Text) = 0 Then
            MsgBox("Grid Interval Must Not Be Zero", MsgBoxStyle.Exclamation, Me.Text)
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        Dim Dbs As Database
        ' All entities are created in one transaction. If anything throws before Commit, disposing
        ' the transaction at End Using aborts it and nothing is added to the drawing.
        Dbs = ActDbs()
        Dim Tm As TransactionManager = Dbs.TransactionManager
        Dim Tr As Transaction = Tm.StartTransaction

        Using (Tr)

            Dim LabOfs As Double
            ' Label gaps scale with the drawing's current text size, e.g. a Textsize of 2.5 gives
            ' a 3.0 gap between the window edge and the labels. TicOfs below does the same for
            ' side labels.
            LabOfs = Dbs.Textsize * 1.2
            Dim TicOfs As Double
            TicOfs = Dbs.Textsize * 1.2

            ' Opened for write because the final block reference is appended here.
            Dim Mod_ As BlockTableRecord = ModelSpace(Dbs, OpenMode.ForWrite)

            'Use block attachment to ensure view scale lines are not drawn

            Dim BlkTbl As BlockTable = CType(Dbs.BlockTableId.GetObject(OpenMode.ForRead, False),
                                              BlockTable)
            ' Every line and label is appended to this anonymous block, not to model space. Their
            ' coordinates are measured from the window's south-west corner, so the block's origin
            ' is that corner.
            Dim Rcd As BlockTableRecord = BlockAddAnon(Dbs)

            'Window data

            Dim TicHlf As Double = ToDouble(TicSiz.Text) * 0.5
            ' Example window: SWEast 1000, NEEast 1250, XInt 100. X then takes 1000, 1100 and
            ' 1200; 1300 is past 1250, so no grid line sits on the right edge unless the width is
            ' a whole multiple of the interval.
            Dim SWEast As Double = ToDouble(LowEas.Text)
            Dim NEEast As Double = ToDouble(HghEas.Text)
            Dim XInt As Double = ToDouble(HorInt.Text)
            Dim SWNorth As Double = ToDouble(LowNor.Text)
            Dim NENorth As Double = ToDouble(HghNor.Text)
            Dim YInt As Double = ToDouble(VerInt.Text)

            'Number locations

            Dim BegX As Double
            Dim EndX As Double
            Dim LabX As Double
            Dim BegY As Double
            Dim EndY As Double
            Dim LabY As Double

            'Draw vertical gridlines
            Dim X As Double
            ' HorDrw governs the lines of constant easting (vertical lines) and their bottom and
            ' top labels.
            If HorDrw.Checked = True Then
            For X = SWEast To NEEast Step XInt
                ' Shifting into block-local space puts the first line at x 0, e.g. X 1100 with
                ' SWEast 1000 gives x 100.
                BegX = X - SWEast
                EndX = X - SWEast
                If IntLin.Checked = True Then
                    ' This reduces to -TicHlf. In line mode each vertical line overshoots the window
                    ' by half a tick at both ends.
                    BegY = SWNorth - TicHlf - SWNorth
                    EndY = NENorth + TicHlf - SWNorth
                    Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                        Lin.SetDatabaseDefaults()
                        Rcd.AppendEntity(Lin)
                        Tr.AddNewlyCreatedDBObject(Lin, True)
                    End Using

                Else
                    For Y = SWNorth To NENorth Step YInt
                        BegY = Y - SWNorth - TicHlf
                        EndY = Y - SWNorth + TicHlf
                        Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                            Lin.SetDatabaseDefaults()
                            Rcd.AppendEntity(Lin)
                            Tr.AddNewlyCreatedDBObject(Lin, True)
                        End Using
                    Next
                End If

                'Draw labels along bottom

                LabX = X - SWEast
                ' TopCenter attachment makes the text hang below its point, which sits LabOfs
                ' under the bottom edge; the y expression reduces to -LabOfs.
                If LabBot.Checked = True Then
                    Dim Mtx As MText = New MText
                    Using Mtx
                        Mtx.SetDatabaseDefaults()
                        Mtx.Attachment = AttachmentPoint.TopCenter
                        LabY = SWNorth - SWNorth - LabOfs
                        Mtx.Location = New Point3d(LabX, LabY, 0)
                        ' Labels show the real easting X, not the block-local offset. The text is
                        ' the prefix, then X formatted by the pattern FormatStr builds from
                        ' NumDec, then the suffix.
                        Mtx.Contents = HorPre.Text & Format(X, FormatStr(NumDec.Text, False)) & HorSuf.Text
                        Rcd.AppendEntity(Mtx)
                        Tr.AddNewlyCreatedDBObject(Mtx, True)
                    End Using
                End If

                'Draw labels along top

                If LabTop.Checked = True Then
                    ' BottomCenter attachment keeps the text above its point, which is LabOfs over
                    ' the top edge at block height NENorth - SWNorth.
                    Using Mtx As MText = New MText
                        Mtx.SetDatabaseDefaults()
                        Mtx.Attachment = AttachmentPoint.BottomCenter
                        LabY = NENorth - SWNorth + LabOfs
                        Mtx.Location = New Point3d(LabX, LabY, 0)
                        Mtx.Contents = HorPre.Text & Format(X, FormatStr(NumDec.Text, False)) & HorSuf.Text
                        Rcd.AppendEntity(Mtx)
                        Tr.AddNewlyCreatedDBObject(Mtx, True)
                    End Using
                End If
            Next
            End If

            'Draw horizontal gridlines

            If VerDrw.Checked = True Then
            ' Mirrors the vertical pass: each northing from SWNorth up to NENorth in YInt steps
            ' becomes a block-local y starting at 0.
            For Y = SWNorth To NENorth Step YInt
                BegY = Y - SWNorth
                EndY = Y - SWNorth
                If IntLin.Checked = True Then
                    ' Reduces to -TicHlf, so in line mode each horizontal line overshoots the
                    ' window by half a tick at both ends.
                    BegX = SWEast - TicHlf - SWEast
                    EndX = NEEast + TicHlf - SWEast
                    Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                        Lin.SetDatabaseDefaults()
                        Rcd.AppendEntity(Lin)
                        Tr.AddNewlyCreatedDBObject(Lin, True)
                    End Using

                Else
                    For X = SWEast To NEEast Step XInt
                        BegX = X - SWEast - TicHlf
                        EndX = X - SWEast + TicHlf
                        Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                            Lin.SetDatabaseDefaults()
                            Rcd.AppendEntity(Lin)
                            Tr.AddNewlyCreatedDBObject(Lin, True)
                        End Using
                    Next
                End If

                'Draw labels along left side

                LabY = Y - SWNorth
                ' MiddleRight attachment makes the label end TicOfs left of the window's left edge
                ' (block x 0), vertically centred on the line.
                If LabLft.Checked = True Then
                    Using Mtx As MText = New MText
                        Mtx.SetDatabaseDefaults()
                        Mtx.Attachment = AttachmentPoint.MiddleRight
                        LabX = SWEast - SWEast - TicOfs
                        Mtx.Location = New Point3d(LabX, LabY, 0)
                        ' As with eastings, the label shows the real northing Y with the vertical
                        ' prefix and suffix.
                        Mtx.Contents = VerPre.Text & Format(Y, FormatStr(NumDec.Text, False)) & VerSuf.Text
                        Rcd.AppendEntity(Mtx)
                        Tr.AddNewlyCreatedDBObject(Mtx, True)
                    End Using
                End If

                'Draw labels along right side

                If LabRgt.Checked = True Then
                    ' MiddleLeft attachment starts the label TicOfs to the right of the right edge
                    ' at block x NEEast - SWEast.
                    Using Mtx As MText = New MText
                        Mtx.SetDatabaseDefaults()
                        Mtx.Attachment = AttachmentPoint.MiddleLeft
                        LabX = NEEast - SWEast + TicOfs
                        Mtx.Location = New Point3d(LabX, LabY, 0)
                        Mtx.Contents = VerPre.Text & Format(Y, FormatStr(NumDec.Text, False)) & VerSuf.Text
                        Rcd.AppendEntity(Mtx)
                        Tr.AddNewlyCreatedDBObject(Mtx, True)
                    End Using
                End If
            Next
            End If

            'Draw outer box
            If IntTic.Checked = True Then
                ' Four lines trace the window outline clockwise from the origin: up the left side,
                ' across the top, down the right side and back along the bottom. With a 250 by 200
                ' window the corners are (0,0), (0,200), (250,200) and (250,0).
                BegX = 0
                BegY = 0
                EndX = 0
                EndY = NENorth - SWNorth
                Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                    Lin.SetDatabaseDefaults()
                    Rcd.AppendEntity(Lin)
                    Tr.AddNewlyCreatedDBObject(Lin, True)
                End Using
                BegX = 0
                BegY = NENorth - SWNorth
                EndX = NEEast - SWEast
                EndY = NENorth - SWNorth
                Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                    Lin.SetDatabaseDefaults()
                    Rcd.AppendEntity(Lin)
                    Tr.AddNewlyCreatedDBObject(Lin, True)
                End Using
                BegX = NEEast - SWEast
                BegY = NENorth - SWNorth
                EndX = NEEast - SWEast
                EndY = 0
                Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                    Lin.SetDatabaseDefaults()
                    Rcd.AppendEntity(Lin)
                    Tr.AddNewlyCreatedDBObject(Lin, True)
                End Using
                BegX = NEEast - SWEast
                BegY = 0
                EndX = 0
                EndY = 0
                Using Lin = New Line(New Point3d(BegX, BegY, 0), New Point3d(EndX, EndY, 0))
                    Lin.SetDatabaseDefaults()
                    Rcd.AppendEntity(Lin)
                    Tr.AddNewlyCreatedDBObject(Lin, True)
                End Using
            End If

            'Add block reference
            Dim InsPt As New Point3d(SWEast, SWNorth, 0)
            ' Inserting at the south-west corner with unit scale moves the block-local geometry
            ' back to world coordinates. For example, block point (100,0) lands at (SWEast + 100,
            ' SWNorth).
            Using BlkRef As BlockReference = New BlockReference(InsPt,
                                                                Rcd.ObjectId)
                BlkRef.SetDatabaseDefaults()
                BlkRef.ScaleFactors = New Scale3d(1, 1, 1)
                Mod_.AppendEntity(BlkRef)
                Tr.AddNewlyCreatedDBObject(BlkRef, True)
            End Using
            Tr.Commit()

        End Using

        ' Closing here also runs MainForm_FormClosing, so the options just used are saved.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closing still triggers MainForm_FormClosing, so settings are saved even when nothing is
    ''' drawn.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Hides the dialog so two corners can be picked in the drawing. While picking, snap is
    ''' switched on with a snap spacing equal to the two grid intervals, so the corners fall on the
    ''' interval grid.
    ''' </summary>
    Private Sub CrdPik_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles CrdPik.Click

        FormHide(ActEdt, Me, False)
        Dim lSnaMod As Short = App.GetSystemVariable("SNAPMODE")
        App.SetSystemVariable("SNAPMODE", 1S)
        App.SetSystemVariable("SNAPUNIT", New _
            Point2d(ToDouble(HorInt.Text), ToDouble(VerInt.Text)))
        EchoString(ActEdt, "Snap Temporarily Set (" & HorInt.Text &
                   "," & VerInt.Text & ")", True)

        Dim LowLeft As PromptPointResult
        Dim PntOpt As PromptPointOptions =
            New PromptPointOptions(vbCrLf & "DS> Lower Left Corner:")
        LowLeft = ActEdt.GetPoint(PntOpt)

        If LowLeft.Status = PromptStatus.OK Then
            ' Passing the first point as the base point gives a rubber-band rectangle from the
            ' lower-left corner while the second corner is chosen.
            Dim CrnOpt As PromptCornerOptions = New _
                PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", LowLeft.Value)
            CrnOpt.BasePoint = LowLeft.Value
            Dim UprRit As PromptPointResult
            UprRit = ActEdt.GetCorner(CrnOpt)
            ' The text boxes change only when both prompts succeed. Coordinates are written with
            ' two decimals, which is what Accept_Click later parses.
            If UprRit.Status = PromptStatus.OK Then
                LowEas.Text = Format(LowLeft.Value.X, "0.00")
                LowNor.Text = Format(LowLeft.Value.Y, "0.00")
                HghEas.Text = Format(UprRit.Value.X, "0.00")
                HghNor.Text = Format(UprRit.Value.Y, "0.00")
            End If
        End If

        ' Runs whether or not the prompts succeeded, restoring snap mode before the dialog
        ' reappears.
        App.SetSystemVariable("SNAPMODE", lSnaMod)
        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Also runs when MainForm_Load changes the checkbox, which brings the dependent boxes in line
    ''' with the restored setting. Disabled boxes take the form's background colour so they look
    ''' inactive, also under the dark theme.
    ''' </summary>
    Private Sub HorDrw_CheckedChanged(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles HorDrw.CheckedChanged

        HorInt.Enabled = HorDrw.Checked
        HorPre.Enabled = HorDrw.Checked
        HorSuf.Enabled = HorDrw.Checked

        If HorDrw.Checked = True Then
            HorInt.BackColor = System.Drawing.SystemColors.Window
            HorPre.BackColor = System.Drawing.SystemColors.Window
            HorSuf.BackColor = System.Drawing.SystemColors.Window
        Else
            HorInt.BackColor = Me.BackColor
            HorPre.BackColor = Me.BackColor
            HorSuf.BackColor = Me.BackColor
        End If

    End Sub

    ''' <summary>
    ''' Saves every control value under ObjKey. It runs on each way the form closes: Accept, Cancel,
    ''' Escape or the window's close box.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object,
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "LabTop", LabTop.Checked)
        RegPutValue("MapWorks", ObjKey, "LabBot", LabBot.Checked)
        RegPutValue("MapWorks", ObjKey, "LabLft", LabLft.Checked)
        RegPutValue("MapWorks", ObjKey, "LabRgt", LabRgt.Checked)

        RegPutValue("MapWorks", ObjKey, "HorDrw", HorDrw.Checked)
        RegPutValue("MapWorks", ObjKey, "HorInt", HorInt.Text)
        RegPutValue("MapWorks", ObjKey, "HorPre", HorPre.Text)
        RegPutValue("MapWorks", ObjKey, "HorSuf", HorSuf.Text)

        RegPutValue("MapWorks", ObjKey, "VerDrw", VerDrw.Checked)
        RegPutValue("MapWorks", ObjKey, "VerInt", VerInt.Text)
        RegPutValue("MapWorks", ObjKey, "VerPre", VerPre.Text)
        RegPutValue("MapWorks", ObjKey, "VerSuf", VerSuf.Text)

        RegPutValue("MapWorks", ObjKey, "TicTop", TicTop.Checked)
        RegPutValue("MapWorks", ObjKey, "TicBot", TicBot.Checked)
        RegPutValue("MapWorks", ObjKey, "TicLft", TicLft.Checked)
        RegPutValue("MapWorks", ObjKey, "TicRgt", TicRgt.Checked)
        RegPutValue("MapWorks", ObjKey, "TicSiz", TicSiz.Text)
        RegPutValue("MapWorks", ObjKey, "IntLin", IntLin.Checked)
        RegPutValue("MapWorks", ObjKey, "IntTic", IntTic.Checked)

        RegPutValue("MapWorks", ObjKey, "NumDec", NumDec.Text)

    End Sub

    ''' <summary>
    ''' Receives keys before the focused control only because KeyPreview is set at the end of
    ''' MainForm_Load.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As System.Object,
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles MyBase.Load

        ' Applies the dark colour scheme when the editor reports a dark theme.
        If DarkTheme(ActEdt) = True Then SetDark(Me, AppUseBlu)

        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Each setting falls back to the default given here when no value is stored yet, e.g.
        ' intervals of 100.00 with suffixes " E" and " N".
        LabTop.Checked = RegGetValue("MapWorks", ObjKey, "LabTop", True)
        LabBot.Checked = RegGetValue("MapWorks", ObjKey, "LabBot", True)
        LabLft.Checked = RegGetValue("MapWorks", ObjKey, "LabLft", True)
        LabRgt.Checked = RegGetValue("MapWorks", ObjKey, "LabRgt", True)

        HorDrw.Checked = RegGetValue("MapWorks", ObjKey, "HorDrw", True)
        HorInt.Text = RegGetValue("MapWorks", ObjKey, "HorInt", "100.00")
        HorPre.Text = RegGetValue("MapWorks", ObjKey, "HorPre", "")
        HorSuf.Text = RegGetValue("MapWorks", ObjKey, "HorSuf", " E")

        VerDrw.Checked = RegGetValue("MapWorks", ObjKey, "VerDrw", True)
        VerInt.Text = RegGetValue("MapWorks", ObjKey, "VerInt", "100.00")
        VerPre.Text = RegGetValue("MapWorks", ObjKey, "VerPre", "")
        VerSuf.Text = RegGetValue("MapWorks", ObjKey, "VerSuf", " N")

        TicTop.Checked = RegGetValue("MapWorks", ObjKey, "TicTop", True)
        TicBot.Checked = RegGetValue("MapWorks", ObjKey, "TicBot", True)
        TicLft.Checked = RegGetValue("MapWorks", ObjKey, "TicLft", True)
        TicRgt.Checked = RegGetValue("MapWorks", ObjKey, "TicRgt", True)
        TicSiz.Text = RegGetValue("MapWorks", ObjKey, "TicSiz", "10.0")
        IntLin.Checked = RegGetValue("MapWorks", ObjKey, "IntLin", False)
        IntTic.Checked = RegGetValue("MapWorks", ObjKey, "IntTic", True)

        NumDec.Text = RegGetValue("MapWorks", ObjKey, "NumDec", "0")

        ' Lets MainForm_KeyDown see Escape even when a text box has focus.
        Me.KeyPreview = True

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles ShoHlp.Click

        ' Opens help using ObjKey as the topic.
        ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Same enabling and colouring as HorDrw_CheckedChanged, applied to the vertical interval,
    ''' prefix and suffix boxes.
    ''' </summary>
    Private Sub VerDrw_CheckedChanged(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles VerDrw.CheckedChanged

        VerInt.Enabled = VerDrw.Checked
        VerPre.Enabled = VerDrw.Checked
        VerSuf.Enabled = VerDrw.Checked

        If VerDrw.Checked = True Then
            VerInt.BackColor = System.Drawing.SystemColors.Window
            VerPre.BackColor = System.Drawing.SystemColors.Window
            VerSuf.BackColor = System.Drawing.SystemColors.Window
        Else
            VerInt.BackColor = Me.BackColor
            VerPre.BackColor = Me.BackColor
            VerSuf.BackColor = Me.BackColor
        End If

    End Sub


End Class
