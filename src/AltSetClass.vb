''' <summary>
''' Holds the label and drawing options as plain read/write properties, each stored in its own
''' private field with no validation, change notification or checks between properties. The
''' System.ComponentModel attributes let a PropertyGrid show every option under a single "Settings"
''' category, using the DisplayName and Description in place of the property name. Until something
''' assigns them, the fields keep their language defaults: booleans are False, numbers are zero and
''' the layer name is Nothing.
''' </summary>
Friend Class AltSetClass

  ''' <summary>
  ''' The four side flags are independent of each other, so any combination can be set at once,
  ''' including all four or none.
  ''' </summary>
  Private _CrdLft As Boolean
  <System.ComponentModel.DisplayName("Coordinates Left"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Label Coordinates on Left Side.")>
  Public Property CrdLft() As Boolean
    Get
      Return _CrdLft
    End Get
    Set(value As Boolean)
      _CrdLft = value
    End Set
  End Property

  Private _CrdRgt As Boolean
  <System.ComponentModel.DisplayName("Coordinates Right"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Label Coordinates on Right Side.")>
  Public Property CrdRgt() As Boolean
    Get
      Return _CrdRgt
    End Get
    Set(value As Boolean)
      _CrdRgt = value
    End Set
  End Property

  Private _CrdTop As Boolean
  <System.ComponentModel.DisplayName("Coordinates Top"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Label Coordinates on Top Side.")>
  Public Property CrdTop() As Boolean
    Get
      Return _CrdTop
    End Get
    Set(value As Boolean)
      _CrdTop = value
    End Set
  End Property

  Private _CrdBot As Boolean
  <System.ComponentModel.DisplayName("Coordinates Bottom"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Label Coordinates on Bottom Side.")>
  Public Property CrdBot() As Boolean
    Get
      Return _CrdBot
    End Get
    Set(value As Boolean)
      _CrdBot = value
    End Set
  End Property

  ''' <summary>
  ''' This field backs CrdRot despite the different spelling, so a rename of either must keep the
  ''' getter and setter pointing here.
  ''' </summary>
  Private _CorRot As Boolean
  <System.ComponentModel.DisplayName("Coordinates Rotate"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Rotate Labels on Top/Bottom.")>
  Public Property CrdRot() As Boolean
    Get
      Return _CorRot
    End Get
    Set(value As Boolean)
      _CorRot = value
    End Set
  End Property

  ''' <summary>
  ''' Left unset, this stays 0, which the description marks as ByBlock; 256 means ByLayer, and any
  ''' other integer is stored without a check.
  ''' </summary>
  Private _DrwCol As Integer
  <System.ComponentModel.DisplayName("Draw Geometry Color"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Draw Color Number (0=ByBlock, 256=ByLayer).")>
  Public Property DrwCol() As Integer
    Get
      Return _DrwCol
    End Get
    Set(value As Integer)
      _DrwCol = value
    End Set
  End Property

  Private _DrwTic As Boolean
  <System.ComponentModel.DisplayName("Draw Tic Marks"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Draw Tic Marks (Instead of Lines).")>
  Public Property DrwTic() As Boolean
    Get
      Return _DrwTic
    End Get
    Set(value As Boolean)
      _DrwTic = value
    End Set
  End Property

  ''' <summary>
  ''' Both size properties accept any Double, including zero or negative values, because the setters
  ''' store the value exactly as given.
  ''' </summary>
  Private _TicSiz As Double
  <System.ComponentModel.DisplayName("Draw Tic Size"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Tic Leg Size.")>
  Public Property TicSiz() As Double
    Get
      Return _TicSiz
    End Get
    Set(value As Double)
      _TicSiz = value
    End Set
  End Property

  Private _TxtSiz As Double
  <System.ComponentModel.DisplayName("Label Text Size"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Label Text Size.")>
  Public Property TxtSiz() As Double
    Get
      Return _TxtSiz
    End Get
    Set(value As Double)
      _TxtSiz = value
    End Set
  End Property

  ''' <summary>
  ''' This starts as Nothing rather than an empty string, so code that reads LayNam should expect no
  ''' value until one is assigned.
  ''' </summary>
  Private _LayNam As String
  <System.ComponentModel.DisplayName("Draw Layer Name"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Layer for Geometry.")>
  Public Property LayNam() As String
    Get
      Return _LayNam
    End Get
    Set(value As String)
      _LayNam = value
    End Set
  End Property

  ''' <summary>
  ''' The setter only stores the flag; nothing in this class acts on it.
  ''' </summary>
  Private _LayLok As Boolean
  <System.ComponentModel.DisplayName("Draw Layer Lock"), System.ComponentModel.Category("Settings"), System.ComponentModel.Description("Lock Layer to Protect.")>
  Public Property LayLok() As Boolean
    Get
      Return _LayLok
    End Get
    Set(value As Boolean)
      _LayLok = value
    End Set
  End Property

End Class
