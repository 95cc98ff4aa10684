' Holds the display settings for a drawing view: colors, fonts, pixel distances, line thicknesses,
' a grid spacing and a two-way choice for positive diagrams. Each value sits in a private field
' behind a property whose setter stores it and then raises a change notification through the
' inherited OnPropertyChanged. The constructor calls ResetToDefaultValues, so for most members the
' values a new instance carries come from that method rather than from the field initializers.
' Clone builds a copy through a fresh instance and the property setters, DeepEquals compares two
' instances value by value, and ConvertData rescales the grid spacing when length units change.
Option Strict On
Option Explicit On
Option Infer Off
Imports GeneralTools

''' <summary>
''' Runtime serialization formatters write the private fields rather than the properties;
''' Drawing.Color, Drawing.Font, Integer, Double and the enum below are all serializable types, so
''' each field declared here can be written and read back.
''' </summary>
<System.Serializable> _
Public Class UserViewOptions
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of UserViewOptions)

    ''' <summary>
    ''' Field initializers run before the constructor body, and the constructor calls
    ''' ResetToDefaultValues, so each color in this block is overwritten straight away by the value
    ''' assigned there; these initial values are only visible while construction is still under way.
    ''' </summary>
    Private _Node_Color As Drawing.Color = Drawing.Color.Blue
    Private _Selected_Node_Color As Drawing.Color = Drawing.Color.Pink
    Private _Grid_Color As Drawing.Color = Drawing.Color.LightGreen
    Private _Supports_Color As Drawing.Color = Drawing.Color.Green
    Private _Reactions_Color As Drawing.Color = Drawing.Color.Red
    Private _NodalLoadArrow_Color As Drawing.Color = Drawing.Color.Green
    Private _NodalLoadText_Color As Drawing.Color = Drawing.Color.Red
    Private _Axes_Color As Drawing.Color = Drawing.Color.Blue
    Private _Axes_TextColor As Drawing.Color = Drawing.Color.Blue

    ''' <summary>
    ''' The reset does not assign this diameter, so 8 is the value a new instance actually starts
    ''' with, and a later call to ResetToDefaultValues leaves whatever value is current.
    ''' </summary>
    Private _Node_CircleDiameter As Integer = 8

    ''' <summary>
    ''' These six colors are overwritten by the reset as well; for the two diagram colors the reset
    ''' assigns the same named colors, so only those two keep exactly the value written here.
    ''' </summary>
    Private _ColorCurrentPoint As Drawing.Color = Drawing.Color.Blue
    Private _ColorZoomWindow As Drawing.Color = Drawing.Color.Black
    Private _DiagramMaxValuesColor As Drawing.Color = Drawing.Color.Red
    Private _DiagramMinValuesColor As Drawing.Color = Drawing.Color.Green
    Private _ColorSelection As Drawing.Color = Drawing.Color.Black
    Private _RulerColor As Drawing.Color = Drawing.Color.Silver

    ''' <summary>
    ''' Every font field in the class except _FrameReleasesFont is replaced during construction by a
    ''' new Font object created in ResetToDefaultValues, so the instances created by these
    ''' initializers are replaced before any caller sees them.
    ''' </summary>
    Private _SupportsFont As Drawing.Font = New Drawing.Font("Arial", 10)

    Private _RulerUnitsFont As Drawing.Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
    Private _ReactionsFont As Drawing.Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
    ''' <summary>
    ''' Replaced during construction by an opaque color built with FromArgb, so Snow is not what a
    ''' new instance reports.
    ''' </summary>
    Private _RulerUnitsColor As Drawing.Color = Drawing.Color.Snow
    ''' <summary>
    ''' This initializer gives the size in pixels, while the reset uses the three-argument Font
    ''' constructor, whose unit is points, so a constructed instance ends up with a 12 point axes
    ''' font rather than a 14 pixel one.
    ''' </summary>
    Private _AxesFont As Drawing.Font = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)


    ''' <summary>
    ''' Stored in positiveDiagram and serialized as its underlying Integer, so renumbering Above and
    ''' Below would change how previously saved settings are read back.
    ''' </summary>
    Public Enum DrawPositiveDiagram As Integer
        Above = 0
        Below = 1
    End Enum

    ''' <summary>
    ''' Below is also what the reset assigns, so the initializer and the reset agree on this choice.
    ''' </summary>
    Private _positiveDiagram As DrawPositiveDiagram = DrawPositiveDiagram.Below
    ''' <summary>
    ''' Assigned only by this initializer, Clone and the property setter; the reset does not touch
    ''' it, so 15 is the starting value and a reset keeps the current one.
    ''' </summary>
    Private _EPSILON_Pixels As Integer = 15
    ''' <summary>
    ''' Unlike the pixel values, this spacing is a length in the current unit system; ConvertData is
    ''' what rescales it, and the reset leaves it alone, so a reset keeps the user's spacing and
    ''' unit.
    ''' </summary>
    Private _GridDistance As Double = 1.0
    ''' <summary>
    ''' The snap radius of 4 and the zoom step of 50 match the values ResetToDefaultValues assigns.
    ''' </summary>
    Private _SnapCircleRadiusPixels As Integer = 4
    Private _ZoomStep_pixels As Integer = 50
    ''' <summary>
    ''' Both thicknesses start at 2, the same value the reset assigns at the end of
    ''' ResetToDefaultValues.
    ''' </summary>
    Private _DeformedShapeThickness As Integer = 2
    Private _ForceDiagramThickness As Integer = 2

    ''' <summary>
    ''' Each font and color from here to the end of the field list is reassigned by the reset,
    ''' except _FrameReleasesFont, so the values in this block mostly last only until the
    ''' constructor body runs.
    ''' </summary>
    Private _DimensionLineTextFont As Drawing.Font = New Drawing.Font("Arial", 8)
    Private _LabelTextFont As Drawing.Font = New Drawing.Font("Arial", 9)
    Private _FrameTextFont As Drawing.Font = New Drawing.Font("Arial", 8)
    ''' <summary>
    ''' The reset replaces this Courier New font with an Arial bold one of the same size, so Courier
    ''' New is never what a constructed instance holds.
    ''' </summary>
    Private _NodeTextFont As Drawing.Font = New Drawing.Font("Courier New", 8, Drawing.FontStyle.Bold)
    Private _NodeTextColor As Drawing.Color = Drawing.Color.DarkBlue
    ''' <summary>
    ''' This 14 pixel font and the nodal load font below become 11 point bold Arial after the reset.
    ''' </summary>
    Private _FrameLoadFont As Drawing.Font = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Private _NodalLoadFont As Drawing.Font = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Private _FrameLoadTextColor As Drawing.Color = Drawing.Color.Red
    Private _FrameLocalAxesColor As Drawing.Color = Drawing.Color.Blue
    ''' <summary>
    ''' After construction this becomes a 10 point Arial font instead of the 9 point Courier New
    ''' given here.
    ''' </summary>
    Private _FrameLocalAxesFont As Drawing.Font = New Drawing.Font("Courier New", 9, Drawing.FontStyle.Regular)
    ''' <summary>
    ''' The one font the reset never assigns, so this 9 point regular Arial is the effective default
    ''' for frame releases.
    ''' </summary>
    Private _FrameReleasesFont As Drawing.Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
    Private _InformationTextFont As Drawing.Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
    Private _FrameReleasesColor As Drawing.Color = Drawing.Color.DarkGreen
    ''' <summary>
    ''' The reset raises this from 7 to 10 points, so the value here is not the one a new instance
    ''' reports.
    ''' </summary>
    Private _FrameValuesFont As Drawing.Font = New Drawing.Font("Arial", 7)
    Private _RigidOffsetsColor As Drawing.Color = Drawing.Color.Blue
    Private _FrameLoadArrowColor As Drawing.Color = Drawing.Color.Green
    Private _BackgroundColor1 As Drawing.Color = Drawing.Color.LightCyan
    Private _BackgroundColor2 As Drawing.Color = Drawing.Color.White
    Private _LabelLineColor As Drawing.Color = Drawing.Color.Blue
    Private _LabelSelectedLineColor As Drawing.Color = Drawing.Color.DarkRed
    Private _LabelTextColor As Drawing.Color = Drawing.Color.Blue
    Private _LabelSelectedTextColor As Drawing.Color = Drawing.Color.DarkRed
    Private _DimLineColor As Drawing.Color = Drawing.Color.Green
    Private _SelectedDimLineColor As Drawing.Color = Drawing.Color.DarkRed
    Private _DimLineTextColor As Drawing.Color = Drawing.Color.Green
    Private _SelectedDimLineTextColor As Drawing.Color = Drawing.Color.DarkRed
    Private _FrameTextColor As Drawing.Color = Drawing.Color.DarkBlue
    Private _InformationTextColor As Drawing.Color = Drawing.Color.Blue
    Private _FrameElementFillColor1 As Drawing.Color = Drawing.Color.Yellow
    Private _FrameElementFillColor2 As Drawing.Color = Drawing.Color.Red
    Private _FrameElementAxisColor As Drawing.Color = Drawing.Color.DarkKhaki
    Private _FrameElementBorderColor As Drawing.Color = Drawing.Color.DarkKhaki
    Private _SelectedFrameColor As Drawing.Color = Drawing.Color.DarkOliveGreen
    Private _MouseOverFrameColor As Drawing.Color = Drawing.Color.DarkGreen

    ''' <summary>
    ''' Each property follows one pattern: the setter stores the value and then passes its own name
    ''' as a string to OnPropertyChanged. The old and new values are never compared, so assigning an
    ''' unchanged value still raises a notification, and no setter checks ranges or Nothing. The
    ''' string has to match the property name exactly, because listeners receive only that text.
    ''' </summary>
    Public Property Node_Color() As Drawing.Color
        Get
            Return _Node_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _Node_Color = value
            OnPropertyChanged("Node_Color")
        End Set
    End Property
    Public Property Selected_Node_Color() As Drawing.Color
        Get
            Return _Selected_Node_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _Selected_Node_Color = value
            OnPropertyChanged("Selected_Node_Color")
        End Set
    End Property
    Public Property Grid_Color() As Drawing.Color
        Get
            Return _Grid_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _Grid_Color = value
            OnPropertyChanged("Grid_Color")
        End Set
    End Property
    Public Property Supports_Color() As Drawing.Color
        Get
            Return _Supports_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _Supports_Color = value
            OnPropertyChanged("Supports_Color")
        End Set
    End Property
    Public Property Reactions_Color() As Drawing.Color
        Get
            Return _Reactions_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _Reactions_Color = value
            OnPropertyChanged("Reactions_Color")
        End Set
    End Property
    Public Property NodalLoadArrow_Color() As Drawing.Color
        Get
            Return _NodalLoadArrow_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _NodalLoadArrow_Color = value
            OnPropertyChanged("NodalLoadArrow_Color")
        End Set
    End Property
    Public Property NodalLoadText_Color() As Drawing.Color
        Get
            Return _NodalLoadText_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _NodalLoadText_Color = value
            OnPropertyChanged("NodalLoadText_Color")
        End Set
    End Property
    Public Property Axes_Color() As Drawing.Color
        Get
            Return _Axes_Color
        End Get
        Set(ByVal value As Drawing.Color)
            _Axes_Color = value
            OnPropertyChanged("Axes_Color")
        End Set
    End Property
    Public Property Axes_TextColor() As Drawing.Color
        Get
            Return _Axes_TextColor
        End Get
        Set(ByVal value As Drawing.Color)
            _Axes_TextColor = value
            OnPropertyChanged("Axes_TextColor")
        End Set
    End Property
    ''' <summary>
    ''' Any Integer is accepted, including zero or a negative diameter; nothing here limits the
    ''' range.
    ''' </summary>
    Public Property Node_CircleDiameter() As Integer
        Get
            Return _Node_CircleDiameter
        End Get
        Set(ByVal value As Integer)
            _Node_CircleDiameter = value
            OnPropertyChanged("Node_CircleDiameter")
        End Set
    End Property
    Public Property ColorCurrentPoint() As Drawing.Color
        Get
            Return _ColorCurrentPoint
        End Get
        Set(ByVal value As Drawing.Color)
            _ColorCurrentPoint = value
            OnPropertyChanged("ColorCurrentPoint")
        End Set
    End Property
    Public Property ColorZoomWindow() As Drawing.Color
        Get
            Return _ColorZoomWindow
        End Get
        Set(ByVal value As Drawing.Color)
            _ColorZoomWindow = value
            OnPropertyChanged("ColorZoomWindow")
        End Set
    End Property
    Public Property DiagramMaxValuesColor() As Drawing.Color
        Get
            Return _DiagramMaxValuesColor
        End Get
        Set(ByVal value As Drawing.Color)
            _DiagramMaxValuesColor = value
            OnPropertyChanged("DiagramMaxValuesColor")
        End Set
    End Property
    Public Property DiagramMinValuesColor() As Drawing.Color
        Get
            Return _DiagramMinValuesColor
        End Get
        Set(ByVal value As Drawing.Color)
            _DiagramMinValuesColor = value
            OnPropertyChanged("DiagramMinValuesColor")
        End Set
    End Property
    Public Property ColorSelection() As Drawing.Color
        Get
            Return _ColorSelection
        End Get
        Set(ByVal value As Drawing.Color)
            _ColorSelection = value
            OnPropertyChanged("ColorSelection")
        End Set
    End Property
    Public Property RulerColor() As Drawing.Color
        Get
            Return _RulerColor
        End Get
        Set(ByVal value As Drawing.Color)
            _RulerColor = value
            OnPropertyChanged("RulerColor")
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the reference it is given rather than a copy, so the caller and this object
    ''' share the Font, and disposing it elsewhere affects this instance too. Nothing is accepted
    ''' here, but Clone calls Clone on every font and DeepEquals calls Equals on the other
    ''' instance's fonts, so a font set to Nothing makes those calls throw.
    ''' </summary>
    Public Property SupportsFont() As Drawing.Font
        Get
            Return _SupportsFont
        End Get
        Set(ByVal value As Drawing.Font)
            _SupportsFont = value
            OnPropertyChanged("SupportsFont")
        End Set
    End Property
    Public Property RulerUnitsFont() As Drawing.Font
        Get
            Return _RulerUnitsFont
        End Get
        Set(ByVal value As Drawing.Font)
            _RulerUnitsFont = value
            OnPropertyChanged("RulerUnitsFont")
        End Set
    End Property
    Public Property ReactionsFont() As Drawing.Font
        Get
            Return _ReactionsFont
        End Get
        Set(ByVal value As Drawing.Font)
            _ReactionsFont = value
            OnPropertyChanged("ReactionsFont")
        End Set
    End Property
    Public Property RulerUnitsColor() As Drawing.Color
        Get
            Return _RulerUnitsColor
        End Get
        Set(ByVal value As Drawing.Color)
            _RulerUnitsColor = value
            OnPropertyChanged("RulerUnitsColor")
        End Set
    End Property
    Public Property AxesFont() As Drawing.Font
        Get
            Return _AxesFont
        End Get
        Set(ByVal value As Drawing.Font)
            _AxesFont = value
            OnPropertyChanged("AxesFont")
        End Set
    End Property
    ''' <summary>
    ''' With Option Strict on, callers must pass a DrawPositiveDiagram, but a value produced by
    ''' CType from some other Integer is stored as it is, because the setter performs no check.
    ''' </summary>
    Public Property positiveDiagram() As DrawPositiveDiagram
        Get
            Return _positiveDiagram
        End Get
        Set(ByVal value As DrawPositiveDiagram)
            _positiveDiagram = value
            OnPropertyChanged("positiveDiagram")
        End Set
    End Property
    ''' <summary>
    ''' Stored without any range check, like the other pixel values; only the initializer and Clone
    ''' ever assign it inside this class.
    ''' </summary>
    Public Property EPSILON_Pixels() As Integer
        Get
            Return _EPSILON_Pixels
        End Get
        Set(ByVal value As Integer)
            _EPSILON_Pixels = value
            OnPropertyChanged("EPSILON_Pixels")
        End Set
    End Property
    ''' <summary>
    ''' ConvertData writes through this setter, so a unit change also raises the GridDistance
    ''' notification for any listeners.
    ''' </summary>
    Public Property GridDistance() As Double
        Get
            Return _GridDistance
        End Get
        Set(ByVal value As Double)
            _GridDistance = value
            OnPropertyChanged("GridDistance")
        End Set
    End Property
    Public Property SnapCircleRadiusPixels() As Integer
        Get
            Return _SnapCircleRadiusPixels
        End Get
        Set(ByVal value As Integer)
            _SnapCircleRadiusPixels = value
            OnPropertyChanged("SnapCircleRadiusPixels")
        End Set
    End Property
    Public Property ZoomStep_pixels() As Integer
        Get
            Return _ZoomStep_pixels
        End Get
        Set(ByVal value As Integer)
            _ZoomStep_pixels = value
            OnPropertyChanged("ZoomStep_pixels")
        End Set
    End Property
    Public Property DeformedShapeThickness() As Integer
        Get
            Return _DeformedShapeThickness
        End Get
        Set(ByVal value As Integer)
            _DeformedShapeThickness = value
            OnPropertyChanged("DeformedShapeThickness")
        End Set
    End Property
    Public Property ForceDiagramThickness() As Integer
        Get
            Return _ForceDiagramThickness
        End Get
        Set(ByVal value As Integer)
            _ForceDiagramThickness = value
            OnPropertyChanged("ForceDiagramThickness")
        End Set
    End Property


    ''' <summary>
    ''' Each assignment below goes through a property setter, so on a live instance a reset raises
    ''' one notification per assignment. GridDistance, EPSILON_Pixels, Node_CircleDiameter and
    ''' FrameReleasesFont are not assigned, so they keep their current values, and the constructor
    ''' depends on this method to supply the real defaults for everything else.
    ''' </summary>
    Public Sub ResetToDefaultValues()
        'The default values are used especially when de Serializing because De Serialization call 
        'Saving and Loading ad of version 2 only save colors modified by the user.

        'Then if an older version of user settings file is de Serialized the essential colors 
        'like node colors, grid color, etc.will be black (or whatever default color is).


        SnapCircleRadiusPixels = CType(4, Integer)
        ' Snap radius 4 and zoom step 50 are the same values the field initializers give, so a
        ' reset restores the starting state for these two.
        ZoomStep_pixels = CType(50, Integer)
        ' DimensionLineTextFont and LabelTextFont are assigned again further down with equal
        ' arguments, so the later Font objects are the ones kept and each of these properties
        ' notifies twice per reset.
        DimensionLineTextFont = New Drawing.Font("Arial", 8.0!)
        LabelTextFont = New Drawing.Font("Arial", 9.0!)
        ' Qualified with the class name because the enum is nested inside UserViewOptions; the
        ' value matches the field initializer.
        positiveDiagram = UserViewOptions.DrawPositiveDiagram.Below
        ' FromArgb takes alpha, red, green and blue in that order, and an alpha of 255 makes the
        ' color fully opaque. Each inner CType to Byte makes the compiler reject a constant
        ' outside 0 to 255, and the outer CType widens it to the Integer that FromArgb expects.
        ' Here A=255, R=0, G=0, B=255.
        Axes_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Axes_TextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        ' Traced through the arguments: alpha 255, red 204, green 251, blue 255, giving an opaque
        ' color with every channel near its maximum.
        BackgroundColor1 = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        BackgroundColor2 = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer))
        ' Colors from FromArgb carry no known-color name, so this value differs for the = and <>
        ' operators from any named color with the same four components.
        ColorCurrentPoint = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        ColorSelection = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ColorZoomWindow = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DimLineColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DimLineTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        FrameElementAxisColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(74, Byte), Integer))
        FrameElementBorderColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        FrameElementFillColor1 = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(64, Byte), Integer))
        FrameElementFillColor2 = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(0, Byte), Integer))
        FrameLoadArrowColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        FrameLoadTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        FrameLocalAxesColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        FrameReleasesColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        FrameTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        ' Equal red, green and blue of 205 on full alpha give an opaque gray, and the ruler color
        ' below does the same with 121 for each channel.
        Grid_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer))
        InformationTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        LabelLineColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        LabelSelectedLineColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        LabelSelectedTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        LabelTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        MouseOverFrameColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        NodalLoadArrow_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        NodalLoadText_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ' Worked through: alpha 255, red 128, green 0, blue 128; the selected node color two lines
        ' below differs only in its blue component, 64 instead of 128.
        Node_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        NodeTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        ' Reactions_Color and the two diagram colors use named colors, unlike the FromArgb values
        ' around them; a named Color and a FromArgb Color with identical components are unequal
        ' for the <> checks DeepEquals uses, so the kind of assignment matters as well as the
        ' components.
        Reactions_Color = Drawing.Color.Red
        RigidOffsetsColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(179, Byte), Integer))
        RulerColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))

        ' Red, green and blue are all 0 at alpha 255, replacing the Snow value the field
        ' initializer gave.
        RulerUnitsColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Selected_Node_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        SelectedDimLineColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        SelectedDimLineTextColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        SelectedFrameColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(47, Byte), Integer))
        Supports_Color = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))

        ' Both diagram colors repeat the named colors from their field initializers, so for these
        ' two the reset changes nothing on a fresh instance.
        DiagramMaxValuesColor = Drawing.Color.Red
        DiagramMinValuesColor = Drawing.Color.Green

        ' The three-argument Font constructor measures size in points, so 12.0! here is 12 points,
        ' while the field initializer gave 14 pixels; both fonts are bold.
        AxesFont = New Drawing.Font("Arial Narrow", 12.0!, Drawing.FontStyle.Bold)
        DimensionLineTextFont = New Drawing.Font("Arial", 8.0!)
        ' Frame load and nodal load fonts both become 11 point bold Arial, replacing 14 pixel
        ' initializers.
        FrameLoadFont = New Drawing.Font("Arial", 11.0!, Drawing.FontStyle.Bold)
        FrameLocalAxesFont = New Drawing.Font("Arial", 10.0!)
        FrameTextFont = New Drawing.Font("Arial", 8.0!)
        ' Ten points here against the 7 points in the field initializer, so a reset always
        ' enlarges this font relative to its initial field value.
        FrameValuesFont = New Drawing.Font("Arial", 10.0!)
        InformationTextFont = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        LabelTextFont = New Drawing.Font("Arial", 9.0!)
        NodalLoadFont = New Drawing.Font("Arial", 11.0!, Drawing.FontStyle.Bold)
        ' Switches the node text font from Courier New to Arial while keeping the bold style and
        ' the 8 point size.
        NodeTextFont = New Drawing.Font("Arial", 8.0!, Drawing.FontStyle.Bold)
        ReactionsFont = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        RulerUnitsFont = New Drawing.Font("Arial Narrow", 9.0!)
        SupportsFont = New Drawing.Font("Arial", 10.0!)

        ' The thicknesses become 2 regardless of their previous values.
        DeformedShapeThickness = 2
        ' This is the final statement, so both thicknesses are already 2 once any notification
        ' raised by this assignment reaches a listener.
        ForceDiagramThickness = 2
    End Sub

    Public Property DimensionLineTextFont() As Drawing.Font
        Get
            Return _DimensionLineTextFont
        End Get
        Set(ByVal value As Drawing.Font)
            _DimensionLineTextFont = value
            OnPropertyChanged("DimensionLineTextFont")
        End Set
    End Property
    Public Property LabelTextFont() As Drawing.Font
        Get
            Return _LabelTextFont
        End Get
        Set(ByVal value As Drawing.Font)
            _LabelTextFont = value
            OnPropertyChanged("LabelTextFont")
        End Set
    End Property
    Public Property FrameTextFont() As Drawing.Font
        Get
            Return _FrameTextFont
        End Get
        Set(value As Drawing.Font)
            _FrameTextFont = value
            OnPropertyChanged("FrameTextFont")
        End Set
    End Property
    Public Property NodeTextFont() As Drawing.Font
        Get
            Return _NodeTextFont
        End Get
        Set(value As Drawing.Font)
            _NodeTextFont = value
            OnPropertyChanged("NodeTextFont")
        End Set
    End Property
    Public Property NodeTextColor() As Drawing.Color
        Get
            Return _NodeTextColor
        End Get
        Set(value As Drawing.Color)
            _NodeTextColor = value
            OnPropertyChanged("NodeTextColor")
        End Set
    End Property
    Public Property FrameLoadFont() As Drawing.Font
        Get
            Return _FrameLoadFont
        End Get
        Set(ByVal value As Drawing.Font)
            _FrameLoadFont = value
            OnPropertyChanged("FrameLoadFont")
        End Set
    End Property
    Public Property NodalLoadFont() As Drawing.Font
        Get
            Return _NodalLoadFont
        End Get
        Set(ByVal value As Drawing.Font)
            _NodalLoadFont = value
            OnPropertyChanged("NodalLoadFont")
        End Set
    End Property
    Public Property FrameLoadTextColor() As Drawing.Color
        Get
            Return _FrameLoadTextColor
        End Get
        Set(value As Drawing.Color)
            _FrameLoadTextColor = value
            OnPropertyChanged("FrameLoadTextColor")
        End Set
    End Property
    Public Property FrameLocalAxesColor() As Drawing.Color
        Get
            Return _FrameLocalAxesColor
        End Get
        Set(value As Drawing.Color)
            _FrameLocalAxesColor = value
            OnPropertyChanged("FrameLocalAxesColor")
        End Set
    End Property
    Public Property FrameLocalAxesFont() As Drawing.Font
        Get
            Return _FrameLocalAxesFont
        End Get
        Set(value As Drawing.Font)
            _FrameLocalAxesFont = value
            OnPropertyChanged("FrameLocalAxesFont")
        End Set
    End Property
    Public Property FrameReleasesFont() As Drawing.Font
        Get
            Return _FrameReleasesFont
        End Get
        Set(value As Drawing.Font)
            _FrameReleasesFont = value
            OnPropertyChanged("FrameReleasesFont")
        End Set
    End Property
    Public Property InformationTextFont() As Drawing.Font
        Get
            Return _InformationTextFont
        End Get
        Set(value As Drawing.Font)
            _InformationTextFont = value
            OnPropertyChanged("InformationTextFont")
        End Set
    End Property
    Public Property FrameReleasesColor() As Drawing.Color
        Get
            Return _FrameReleasesColor
        End Get
        Set(value As Drawing.Color)
            _FrameReleasesColor = value
            OnPropertyChanged("FrameReleasesColor")
        End Set
    End Property
    Public Property FrameValuesFont() As Drawing.Font
        Get
            Return _FrameValuesFont
        End Get
        Set(value As Drawing.Font)
            _FrameValuesFont = value
            OnPropertyChanged("FrameValuesFont")
        End Set
    End Property
    Public Property RigidOffsetsColor() As Drawing.Color
        Get
            Return _RigidOffsetsColor
        End Get
        Set(value As Drawing.Color)
            _RigidOffsetsColor = value
            OnPropertyChanged("RigidOffsetsColor")
        End Set
    End Property
    Public Property FrameLoadArrowColor() As Drawing.Color
        Get
            Return _FrameLoadArrowColor
        End Get
        Set(value As Drawing.Color)
            _FrameLoadArrowColor = value
            OnPropertyChanged("FrameLoadArrowColor")
        End Set
    End Property
    Public Property BackgroundColor1() As Drawing.Color
        Get
            Return _BackgroundColor1
        End Get
        Set(ByVal value As Drawing.Color)
            _BackgroundColor1 = value
            OnPropertyChanged("BackgroundColor1")
        End Set
    End Property
    Public Property BackgroundColor2() As Drawing.Color
        Get
            Return _BackgroundColor2
        End Get
        Set(value As Drawing.Color)
            _BackgroundColor2 = value
            OnPropertyChanged("BackgroundColor2")
        End Set
    End Property
    Public Property LabelLineColor() As Drawing.Color
        Get
            Return _LabelLineColor
        End Get
        Set(value As Drawing.Color)
            _LabelLineColor = value
            OnPropertyChanged("LabelLineColor")
        End Set
    End Property
    Public Property LabelSelectedLineColor() As Drawing.Color
        Get
            Return _LabelSelectedLineColor
        End Get
        Set(value As Drawing.Color)
            _LabelSelectedLineColor = value
            OnPropertyChanged("LabelSelectedLineColor")
        End Set
    End Property
    Public Property LabelTextColor() As Drawing.Color
        Get
            Return _LabelTextColor
        End Get
        Set(value As Drawing.Color)
            _LabelTextColor = value
            OnPropertyChanged("LabelTextColor")
        End Set
    End Property
    Public Property LabelSelectedTextColor() As Drawing.Color
        Get
            Return _LabelSelectedTextColor
        End Get
        Set(value As Drawing.Color)
            _LabelSelectedTextColor = value
            OnPropertyChanged("LabelSelectedTextColor")
        End Set
    End Property
    Public Property DimLineColor() As Drawing.Color
        Get
            Return _DimLineColor
        End Get
        Set(value As Drawing.Color)
            _DimLineColor = value
            OnPropertyChanged("DimLineColor")
        End Set
    End Property
    Public Property SelectedDimLineColor() As Drawing.Color
        Get
            Return _SelectedDimLineColor
        End Get
        Set(value As Drawing.Color)
            _SelectedDimLineColor = value
            OnPropertyChanged("SelectedDimLineColor")
        End Set
    End Property
    Public Property DimLineTextColor() As Drawing.Color
        Get
            Return _DimLineTextColor
        End Get
        Set(value As Drawing.Color)
            _DimLineTextColor = value
            OnPropertyChanged("DimLineTextColor")
        End Set
    End Property
    Public Property SelectedDimLineTextColor() As Drawing.Color
        Get
            Return _SelectedDimLineTextColor
        End Get
        Set(value As Drawing.Color)
            _SelectedDimLineTextColor = value
            OnPropertyChanged("SelectedDimLineTextColor")
        End Set
    End Property
    Public Property FrameTextColor() As Drawing.Color
        Get
            Return _FrameTextColor
        End Get
        Set(value As Drawing.Color)
            _FrameTextColor = value
            OnPropertyChanged("FrameTextColor")
        End Set
    End Property
    Public Property InformationTextColor() As Drawing.Color
        Get
            Return _InformationTextColor
        End Get
        Set(value As Drawing.Color)
            _InformationTextColor = value
            OnPropertyChanged("InformationTextColor")
        End Set
    End Property
    Public Property FrameElementFillColor1() As Drawing.Color
        Get
            Return _FrameElementFillColor1
        End Get
        Set(ByVal value As Drawing.Color)
            _FrameElementFillColor1 = value
            OnPropertyChanged("FrameElementFillColor1")
        End Set
    End Property
    Public Property FrameElementFillColor2() As Drawing.Color
        Get
            Return _FrameElementFillColor2
        End Get
        Set(value As Drawing.Color)
            _FrameElementFillColor2 = value
            OnPropertyChanged("FrameElementFillColor2")
        End Set
    End Property
    Public Property FrameElementAxisColor() As Drawing.Color
        Get
            Return _FrameElementAxisColor
        End Get
        Set(value As Drawing.Color)
            _FrameElementAxisColor = value
            OnPropertyChanged("FrameElementAxisColor")
        End Set
    End Property
    Public Property FrameElementBorderColor() As Drawing.Color
        Get
            Return _FrameElementBorderColor
        End Get
        Set(value As Drawing.Color)
            _FrameElementBorderColor = value
            OnPropertyChanged("FrameElementBorderColor")
        End Set
    End Property
    Public Property SelectedFrameColor() As Drawing.Color
        Get
            Return _SelectedFrameColor
        End Get
        Set(value As Drawing.Color)
            _SelectedFrameColor = value
            OnPropertyChanged("SelectedFrameColor")
        End Set
    End Property

    Public Property MouseOverFrameColor() As Drawing.Color
        Get
            Return _MouseOverFrameColor
        End Get
        Set(value As Drawing.Color)
            _MouseOverFrameColor = value
            OnPropertyChanged("MouseOverFrameColor")
        End Set
    End Property

    ''' <summary>
    ''' GridDistance is the only value rescaled; pixel sizes, thicknesses, colors and fonts stay as
    ''' they are. Only the Length members of the two Units arguments are read, and the converted
    ''' value is written back through the setter, so a change notification follows.
    ''' </summary>
    Public Sub ConvertData(ByVal oldUnits As Units, ByVal newUnits As Units)
        GridDistance = UnitsConverter.ConvertLength(GridDistance, oldUnits.Length, newUnits.Length)
    End Sub

    ''' <summary>
    ''' Copies every setting onto a new instance: value types by assignment and each font by
    ''' Font.Clone, so the copy owns separate Font objects. Because v is built with New, its
    ''' constructor first runs ResetToDefaultValues, and every property is then overwritten here,
    ''' raising a notification on the copy for each one.
    ''' </summary>
    Public Function Clone() As UserViewOptions
        Dim v As New UserViewOptions
        With v
            .positiveDiagram = positiveDiagram
            .GridDistance = GridDistance
            .SnapCircleRadiusPixels = SnapCircleRadiusPixels
            .ZoomStep_pixels = ZoomStep_pixels
            .EPSILON_Pixels = EPSILON_Pixels
            ' Font.Clone returns Object, hence the DirectCast; the copy can be disposed without
            ' touching this instance's font. A font property holding Nothing here throws
            ' NullReferenceException.
            .DimensionLineTextFont = DirectCast(DimensionLineTextFont.Clone, Drawing.Font)
            .LabelTextFont = DirectCast(LabelTextFont.Clone, Drawing.Font)
            ' Color is a structure, so plain assignment copies its components together with any
            ' known-color name, which keeps the copy equal to the original under the <> checks in
            ' DeepEquals.
            .BackgroundColor1 = BackgroundColor1
            .BackgroundColor2 = BackgroundColor2
            .LabelLineColor = LabelLineColor
            .LabelSelectedLineColor = LabelSelectedLineColor
            .LabelTextColor = LabelTextColor
            .LabelSelectedTextColor = LabelSelectedTextColor
            .DimLineColor = DimLineColor
            .SelectedDimLineColor = SelectedDimLineColor
            .DimLineTextColor = DimLineTextColor
            .SelectedDimLineTextColor = SelectedDimLineTextColor
            .InformationTextColor = InformationTextColor
            .FrameTextColor = FrameTextColor
            .FrameTextFont = DirectCast(FrameTextFont.Clone, Drawing.Font)
            .FrameLoadFont = DirectCast(FrameLoadFont.Clone, Drawing.Font)
            .Node_Color = Node_Color
            .Selected_Node_Color = Selected_Node_Color
            .Grid_Color = Grid_Color
            .Supports_Color = Supports_Color
            .Reactions_Color = Reactions_Color
            .NodalLoadArrow_Color = NodalLoadArrow_Color
            .NodalLoadText_Color = NodalLoadText_Color
            .Axes_Color = Axes_Color
            .Axes_TextColor = Axes_TextColor
            ' Copied explicitly because the reset run by the new instance's constructor never
            ' assigns this diameter, so it would otherwise stay at the initializer value of 8.
            .Node_CircleDiameter = Node_CircleDiameter
            .ColorCurrentPoint = ColorCurrentPoint
            .ColorZoomWindow = ColorZoomWindow
            .ColorSelection = ColorSelection
            .RulerColor = RulerColor
            .SupportsFont = DirectCast(SupportsFont.Clone, Drawing.Font)
            .RulerUnitsFont = DirectCast(RulerUnitsFont.Clone, Drawing.Font)
            .RulerUnitsColor = RulerUnitsColor
            .FrameLoadTextColor = FrameLoadTextColor
            .FrameLocalAxesColor = FrameLocalAxesColor
            .FrameLocalAxesFont = DirectCast(FrameLocalAxesFont.Clone, Drawing.Font)
            ' FrameReleasesFont is likewise skipped by the reset, so this line is the only way the
            ' copy receives the original's font rather than the initializer's 9 point Arial.
            .FrameReleasesFont = DirectCast(FrameReleasesFont.Clone, Drawing.Font)
            .FrameReleasesColor = FrameReleasesColor
            .RigidOffsetsColor = RigidOffsetsColor
            .FrameLoadArrowColor = FrameLoadArrowColor
            .FrameElementFillColor1 = FrameElementFillColor1
            .FrameElementFillColor2 = FrameElementFillColor2
            .FrameElementAxisColor = FrameElementAxisColor
            .FrameElementBorderColor = FrameElementBorderColor
            .SelectedFrameColor = SelectedFrameColor
            .MouseOverFrameColor = MouseOverFrameColor
            .FrameValuesFont = DirectCast(FrameValuesFont.Clone, Drawing.Font)
            .NodeTextFont = DirectCast(NodeTextFont.Clone, Drawing.Font)
            .NodeTextColor = NodeTextColor
            .NodalLoadFont = DirectCast(NodalLoadFont.Clone, Drawing.Font)
            .ReactionsFont = DirectCast(ReactionsFont.Clone, Drawing.Font)
            .InformationTextFont = DirectCast(InformationTextFont.Clone, Drawing.Font)
            .AxesFont = DirectCast(AxesFont.Clone, Drawing.Font)
            .DiagramMaxValuesColor = DiagramMaxValuesColor
            .DiagramMinValuesColor = DiagramMinValuesColor

            ' Assigned last so that both thicknesses follow the original instead of the 2 the
            ' constructor's reset leaves.
            .DeformedShapeThickness = DeformedShapeThickness
            .ForceDiagramThickness = ForceDiagramThickness
        End With
        Return v
    End Function

    ''' <summary>
    ''' Colors and numbers are compared with &lt;&gt;, where a named and an unnamed color with
    ''' identical components count as different. Fonts are compared with Font.Equals, which compares
    ''' font attributes rather than references, so a cloned font still matches its source. v must
    ''' not be Nothing, and v's fonts must not be Nothing, since Equals is called on them; a font of
    ''' Nothing on this side only makes that comparison false.
    ''' </summary>
    Public Function DeepEquals(v As UserViewOptions) As Boolean Implements IDeepEquals(Of UserViewOptions).DeepEquals
        With v
            ' OrElse stops at the first difference, so the order only decides how many comparisons
            ' run. Example: two newly constructed instances match everywhere and the method
            ' returns True; after one of them sets Grid_Color to another color, the check on
            ' Grid_Color makes it return False.
            If .GridDistance <> GridDistance OrElse
            .positiveDiagram <> positiveDiagram OrElse
            .SnapCircleRadiusPixels <> SnapCircleRadiusPixels OrElse
            .ZoomStep_pixels <> ZoomStep_pixels OrElse
            Not .DimensionLineTextFont.Equals(DimensionLineTextFont) OrElse
            Not .LabelTextFont.Equals(LabelTextFont) OrElse
            .BackgroundColor1 <> BackgroundColor1 OrElse
            .BackgroundColor2 <> BackgroundColor2 OrElse
            .Grid_Color <> Grid_Color OrElse
            .Supports_Color <> Supports_Color OrElse
            .Reactions_Color <> Reactions_Color OrElse
            .NodalLoadArrow_Color <> NodalLoadArrow_Color OrElse
            .NodalLoadText_Color <> NodalLoadText_Color OrElse
            .Axes_Color <> Axes_Color OrElse
            .Axes_TextColor <> Axes_TextColor OrElse
            .LabelLineColor <> LabelLineColor OrElse
            .FrameTextColor <> FrameTextColor OrElse
            Not .FrameTextFont.Equals(FrameTextFont) OrElse
            Not .FrameLoadFont.Equals(FrameLoadFont) OrElse
            .LabelSelectedLineColor <> LabelSelectedLineColor OrElse
            .LabelTextColor <> LabelTextColor OrElse
            .LabelSelectedTextColor <> LabelSelectedTextColor OrElse
            .DimLineColor <> DimLineColor OrElse
            .SelectedDimLineColor <> SelectedDimLineColor OrElse
            .DimLineTextColor <> DimLineTextColor OrElse
            .SelectedDimLineTextColor <> SelectedDimLineTextColor OrElse
            .InformationTextColor <> InformationTextColor OrElse
            .Node_Color <> Node_Color OrElse
            .Selected_Node_Color <> Selected_Node_Color OrElse
            .Node_CircleDiameter <> Node_CircleDiameter OrElse
            .ColorCurrentPoint <> ColorCurrentPoint OrElse
            .ColorZoomWindow <> ColorZoomWindow OrElse
            .ColorSelection <> ColorSelection OrElse
            .RulerColor <> RulerColor OrElse
            Not .SupportsFont.Equals(SupportsFont) OrElse
            Not .RulerUnitsFont.Equals(RulerUnitsFont) OrElse
            .RulerUnitsColor <> RulerUnitsColor OrElse
            .FrameLoadTextColor <> FrameLoadTextColor OrElse
            .FrameLocalAxesColor <> FrameLocalAxesColor OrElse
            Not .FrameLocalAxesFont.Equals(FrameLocalAxesFont) OrElse
            Not .FrameReleasesFont.Equals(FrameReleasesFont) OrElse
            .FrameReleasesColor <> FrameReleasesColor OrElse
            .RigidOffsetsColor <> RigidOffsetsColor OrElse
            .FrameLoadArrowColor <> FrameLoadArrowColor OrElse
            .FrameElementFillColor1 <> FrameElementFillColor1 OrElse
            .FrameElementFillColor2 <> FrameElementFillColor2 OrElse
            .FrameElementAxisColor <> FrameElementAxisColor OrElse
            .FrameElementBorderColor <> FrameElementBorderColor OrElse
            .SelectedFrameColor <> SelectedFrameColor OrElse
            .MouseOverFrameColor <> MouseOverFrameColor OrElse
            Not .FrameValuesFont.Equals(FrameValuesFont) OrElse
            Not .NodeTextFont.Equals(NodeTextFont) OrElse
            .NodeTextColor <> NodeTextColor OrElse
            Not .NodalLoadFont.Equals(NodalLoadFont) OrElse
            Not .ReactionsFont.Equals(ReactionsFont) OrElse
            Not .InformationTextFont.Equals(InformationTextFont) OrElse
            Not .AxesFont.Equals(AxesFont) OrElse
            .DiagramMaxValuesColor <> DiagramMaxValuesColor OrElse
            .DiagramMinValuesColor <> DiagramMinValuesColor OrElse
              .DeformedShapeThickness <> DeformedShapeThickness OrElse
              .ForceDiagramThickness <> ForceDiagramThickness Then
                ' Reached as soon as one compared value differs, without evaluating the rest of
                ' the condition.
                Return False
            End If
        End With

        ' Reached only when every comparison in the condition found equal values;
        ' v.Clone().DeepEquals(v) lands here because Clone copies each compared value and the
        ' cloned fonts compare equal.
        Return True
    End Function

    ''' <summary>
    ''' Field initializers run first, then this call overwrites most of them, so
    ''' ResetToDefaultValues defines the values a new instance starts with, apart from the four
    ''' members it never assigns.
    ''' </summary>
    Public Sub New()
        ResetToDefaultValues()
    End Sub
End Class
