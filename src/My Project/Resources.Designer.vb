' The add-in's resources module (My.Resources): the toolbar images that the forms' designer code reads by name.
' Each image is a blank 16x16 placeholder, My Project\Resources\NAME.png, embedded as TorneTix.Resources.
Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' A strongly-typed resource module for looking up the images by name.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        ''' The cached ResourceManager instance used by this module.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorneTix.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Overrides the current thread's CurrentUICulture for all resource lookups through this module.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ACCEPT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACCEPT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ADD_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ADD_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ALICEN_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALICEN_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ALILFT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALILFT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ALIRGT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALIRGT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property APPLY_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APPLY_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARROWLT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWLT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ATTACH_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ATTACH_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AUDIOF_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AUDIOF_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BROWSER_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BROWSER_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BULLETS_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BULLETS_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CAD_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CAD_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CANCEL_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CANCEL_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CHECK0_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK0_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CHECK1_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK1_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CHECK2_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK2_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CHECK3_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK3_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CHECK4_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK4_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CIRCLE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CIRCLE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COG_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COG_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLADDLFT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADDLFT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLADDRGT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADDRGT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLDELLFT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELLFT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLDELRGT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELRGT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLINSMID_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLINSMID_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLORDIA_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLORDIA_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COLUMNS_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLUMNS_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property COPY_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COPY_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CUT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CUT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DATA_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DATA_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DELETE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DELETE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DOWNLOAD_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DOWNLOAD_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ETCETERA_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ETCETERA_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EXCEL_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXCEL_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EXPORT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXPORT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EXTCEN_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXTCEN_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FIND_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FIND_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FIRST_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FIRST_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FNTBLD_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTBLD_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FNTITA_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTITA_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FNTUND_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTUND_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FOLADD_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOLADD_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FORM_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FORM_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GRAPH_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRAPH_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GRID_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRID_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GROUP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GROUP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GUID_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GUID_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HELP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HELP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HILITE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HILITE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMAGE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMAGE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMPORT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMPORT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property INDENT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INDENT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property INFO_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INFO_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property INSTEXT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INSTEXT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property KMLFILE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KMLFILE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LAST_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LAST_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LAYERS_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LAYERS_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LIMITS_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LIMITS_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LINK_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LINK_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MARK_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MARK_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MINUS_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MINUS_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NEW_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NEW_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NEXT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NEXT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NUMBER_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NUMBER_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OPEN_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OPEN_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OUTDENT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OUTDENT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PAINT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAINT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PASTE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PASTE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PICKHOL_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKHOL_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PICKOBJ_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKOBJ_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PICKPNT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKPNT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PLAY_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLAY_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PLUS_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLUS_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property POLYLOOP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POLYLOOP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property POLYOPEN_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POLYOPEN_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property POWER_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POWER_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PREV_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PREV_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PRINT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRINT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PROP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PROP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RECTANG_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RECTANG_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RECTDASH_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RECTDASH_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REDO_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDO_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REFRESH_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFRESH_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENAME_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENAME_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REVERSE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REVERSE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWADDBOT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWADDBOT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWADDTOP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWADDTOP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWDELBOT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELBOT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWDELTOP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELTOP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWINSMID_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWINSMID_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWMOVBOT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVBOT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWMOVDNN_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVDNN_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWMOVTOP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVTOP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ROWMOVUPP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVUPP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SAVE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SCALE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SCALE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SELECT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SELECT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SORTASC_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SORTASC_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SORTDES_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SORTDES_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SPEAK_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SPEAK_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property STOP_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("STOP_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SURFTIN_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SURFTIN_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SYNCH_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SYNCH_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TAG_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TAG_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TRACK_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRACK_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UNDO_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UNDO_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UPDATE_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UPDATE_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WORD_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WORD_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZOOMEXT_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMEXT_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZOOMOBJ_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMOBJ_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZOOMRES_DK() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMRES_DK", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
