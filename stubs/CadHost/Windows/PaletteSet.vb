' Stand-in for the CAD host (not the real host API): IntelliCAD.Windows, dockable palette windows.
Imports System.Windows.Forms

Namespace IntelliCAD.Windows

    <Flags>
    Public Enum PaletteSetStyles
        ShowPropertiesMenu = 2
        ShowAutoHideButton = 4
        ShowCloseButton = 8
        NameEditable = 16
        Snappable = 32
        ShowTabForSingle = 64
        UsePaletteNameAsTitleForSingle = 128
    End Enum

    <Flags>
    Public Enum DockSides
        None = 0
        Left = &H1000
        Top = &H2000
        Right = &H4000
        Bottom = &H8000
    End Enum

    ''' <summary>One page of a palette set: a user control shown in it.</summary>
    Partial Public Class Palette
        Public ReadOnly Property Name As String
        Public ReadOnly Property PaletteSet As PaletteSet
        Friend ReadOnly Control As Control

        Friend Sub New(name As String, control As Control, owner As PaletteSet)
            Me.Name = name : Me.Control = control : PaletteSet = owner
        End Sub
    End Class

    ''' <summary>
    ''' A palette window: a tool window holding the user controls added to it (one fills it, more
    ''' share it as tabs). Closing it hides it, as the host's palettes do.
    ''' </summary>
    Partial Public Class PaletteSet
        Private ReadOnly Frm As Form
        Private ReadOnly Pals As New List(Of Palette)
        Private Sty As PaletteSetStyles = PaletteSetStyles.ShowCloseButton

        Public ReadOnly Property Name As String
        Public ReadOnly Property Id As Guid
        ''' <summary>
        ''' Dock is only stored here and never moves the window, which stays a floating tool window;
        ''' in the host, setting Dock docks the palette set to that side.
        ''' </summary>
        Public Property Dock As DockSides = DockSides.None
        Public Property KeepFocus As Boolean

        Public Sub New(name As String, toolId As Guid)
            Me.New(name, "", toolId)
        End Sub

        Public Sub New(name As String, cmd As String, toolId As Guid)
            Me.Name = name : Id = toolId
            Frm = New Form() With {.Text = name, .FormBorderStyle = FormBorderStyle.SizableToolWindow, .ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual, .Size = New System.Drawing.Size(300, 400)}
            AddHandler Frm.FormClosing, Sub(S As Object, E As FormClosingEventArgs)
                                            If E.CloseReason = CloseReason.UserClosing Then E.Cancel = True : Frm.Hide()
                                        End Sub
        End Sub

        ''' <summary>Adds a user control as a palette; the controls fill the window, as tabs when more than one.</summary>
        Public Function Add(name As String, control As Control) As Palette
            Dim Pal As New Palette(name, control, Me)
            Pals.Add(Pal)
            Frm.Controls.Clear()
            If Pals.Count = 1 AndAlso (Sty And PaletteSetStyles.ShowTabForSingle) = 0 Then
                control.Dock = DockStyle.Fill
                Frm.Controls.Add(control)
            Else
                Dim Tab As New TabControl() With {.Dock = DockStyle.Fill}
                For Each P As Palette In Pals
                    Dim Pag As New TabPage(P.Name)
                    P.Control.Dock = DockStyle.Fill
                    Pag.Controls.Add(P.Control)
                    Tab.TabPages.Add(Pag)
                Next
                Frm.Controls.Add(Tab)
            End If
            Return Pal
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Pals.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Palette
            Get
                Return Pals(index)
            End Get
        End Property

        ''' <summary>Shows or hides the window.</summary>
        Public Property Visible As Boolean
            Get
                Return Frm.Visible
            End Get
            Set(value As Boolean)
                If value Then
                    Frm.Show()
                    If Not KeepFocus Then Frm.Activate()
                Else
                    Frm.Hide()
                End If
            End Set
        End Property

        Public Property Style As PaletteSetStyles
            Get
                Return Sty
            End Get
            Set(value As PaletteSetStyles)
                Sty = value
                ' Of the style flags, only ShowCloseButton changes the window here, and Add reads
                ' only ShowTabForSingle; the other flags have no effect in this stub, while the
                ' host shows the buttons and menus they name.
                Frm.ControlBox = (value And PaletteSetStyles.ShowCloseButton) <> 0
            End Set
        End Property

        Public Property Size As System.Drawing.Size
            Get
                Return Frm.Size
            End Get
            Set(value As System.Drawing.Size)
                Frm.Size = value
            End Set
        End Property

        Public Property MinimumSize As System.Drawing.Size
            Get
                Return Frm.MinimumSize
            End Get
            Set(value As System.Drawing.Size)
                Frm.MinimumSize = value
            End Set
        End Property
    End Class

End Namespace
