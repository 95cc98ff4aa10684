' Holds the drawing control's current interaction mode as a set of Boolean switches, one per tool
' or editing step. ActionHasStarted ORs most of these switches to tell whether any tool is active,
' and SingleSelection is its inverse. CancelActions resets every switch and then raises
' ActionCanceled. The nodal load, spring and uniform frame and cable load modes are properties
' whose setters raise ShowInputForm, with the kind of input needed, whenever they are set to True.
' No setter clears the other switches, so several can be True at once unless the caller cancels
' first.
Option Strict On
Option Explicit On

Public Class Flags
    ''' <summary>
    ''' Pan, delete and zoom window are the only mode flags that both Clear and CancelActions reset.
    ''' </summary>
    Public bPan As Boolean = False
    Public bDelete As Boolean = False
    Public ZoomWindow As Boolean = False
    ''' <summary>
    ''' ActionHasStarted does not read this flag, so a move alone still leaves SingleSelection True,
    ''' and only CancelActions resets it.
    ''' </summary>
    Public bMove As Boolean = False
    Public bAddingFrameFixed As Boolean = False
    Public bAddingFramePinnedFixed As Boolean = False
    Public bAddingFrameFixedPinned As Boolean = False
    Public bAddingFramePinnedPinned As Boolean = False
    ''' <summary>
    ''' This flag counts as a started action on its own, even when none of the four frame end-type
    ''' flags above is set.
    ''' </summary>
    Public bAddingFrame_FirstPointSpecified As Boolean = False
    Public bAddingCable_FirstPointSpecified As Boolean = False
    Public bAddingCable As Boolean = False
    Public bAddingLabel As Boolean = False
    Public bAddingLabel_FirstPointSpecified As Boolean = False
    Public InsertCustomDimensionLine_Linear_Horizontal As Boolean = False
    Public InsertCustomDimensionLine_Linear_Vertical As Boolean = False
    Public InsertCustomDimensionLine_Linear As Boolean = False
    Public InsertCustomDimensionLine_Radial As Boolean = False
    Public ModifyDimLine As Boolean = False
    Public ModifyLabel_LabelLocation As Boolean = False
    Public ModifyLabel_LabelText As Boolean = False
    Public ModifyLabel_ArrowLocation As Boolean = False
    Public bAddingHorizontalRoller As Boolean = False
    Public bAddingVerticalRoller As Boolean = False
    Public bAddingHinged As Boolean = False
    Public bAddingFixed As Boolean = False
    Public bAddingHorizontalFixedRoller As Boolean = False
    Public bAddingVerticalFixedRoller As Boolean = False
    Public bClearSupports As Boolean = False
    ''' <summary>
    ''' Only the property setters below raise this event, and only on a True assignment, so
    ''' resetting through CancelActions never asks for input.
    ''' </summary>
    Public Event ShowInputForm(args As InputFormArgs)
    ''' <summary>
    ''' Raised as the last step of CancelActions, so handlers already see every flag cleared.
    ''' </summary>
    Public Event ActionCanceled()
    Private _bAddingVerticalNodalLoad As Boolean = False
    Public Property bAddingVerticalNodalLoad() As Boolean
        Get
            Return _bAddingVerticalNodalLoad
        End Get
        Set(ByVal value As Boolean)
            _bAddingVerticalNodalLoad = value
            ' The backing field is set before the event fires, so a handler reading the flag sees
            ' True. Assigning True again while it is already True raises the event again.
            If value Then RaiseEvent ShowInputForm(InputFormArgs.NodalForce)
        End Set
    End Property
    Private _bAddingHorizontalNodalLoad As Boolean = False
    Public Property bAddingHorizontalNodalLoad() As Boolean
        Get
            Return _bAddingHorizontalNodalLoad
        End Get
        Set(ByVal value As Boolean)
            _bAddingHorizontalNodalLoad = value
            ' Horizontal and vertical nodal loads both pass NodalForce, so a handler must read the
            ' two flags to tell the direction apart.
            If value Then RaiseEvent ShowInputForm(InputFormArgs.NodalForce)
        End Set
    End Property
    Private _bAddingNodalMoment As Boolean = False
    Public Property bAddingNodalMoment() As Boolean
        Get
            Return _bAddingNodalMoment
        End Get
        Set(ByVal value As Boolean)
            _bAddingNodalMoment = value
            If value Then RaiseEvent ShowInputForm(InputFormArgs.NodalMoment)
        End Set
    End Property
    Private _bAddingHorizontalSpring As Boolean = False
    Public Property bAddingHorizontalSpring() As Boolean
        Get
            Return _bAddingHorizontalSpring
        End Get
        Set(ByVal value As Boolean)
            _bAddingHorizontalSpring = value
            ' The horizontal and vertical springs share TranslationalSpring, and only the flags
            ' distinguish them.
            If value Then RaiseEvent ShowInputForm(InputFormArgs.TranslationalSpring)
        End Set
    End Property
    Private _bAddingVerticalSpring As Boolean = False
    Public Property bAddingVerticalSpring() As Boolean
        Get
            Return _bAddingVerticalSpring
        End Get
        Set(ByVal value As Boolean)
            _bAddingVerticalSpring = value
            If value Then RaiseEvent ShowInputForm(InputFormArgs.TranslationalSpring)
        End Set
    End Property
    Private _bAddingRotationalSpring As Boolean = False
    Public Property bAddingRotationalSpring() As Boolean
        Get
            Return _bAddingRotationalSpring
        End Get
        Set(ByVal value As Boolean)
            _bAddingRotationalSpring = value
            If value Then RaiseEvent ShowInputForm(InputFormArgs.RotationalSpring)
        End Set
    End Property
    Private _bAddingVerticalUniformFrameLoad As Boolean = False
    Public Property bAddingVerticalUniformFrameLoad() As Boolean
        Get
            Return _bAddingVerticalUniformFrameLoad
        End Get
        Set(ByVal value As Boolean)
            _bAddingVerticalUniformFrameLoad = value
            ' The vertical and horizontal uniform frame loads both pass FrameLoad, and the two
            ' uniform cable loads below both pass CableLoad.
            If value Then RaiseEvent ShowInputForm(InputFormArgs.FrameLoad)
        End Set
    End Property
    Private _bAddingHorizontalUniformFrameLoad As Boolean = False
    Public Property bAddingHorizontalUniformFrameLoad() As Boolean
        Get
            Return _bAddingHorizontalUniformFrameLoad
        End Get
        Set(ByVal value As Boolean)
            _bAddingHorizontalUniformFrameLoad = value
            If value Then RaiseEvent ShowInputForm(InputFormArgs.FrameLoad)
        End Set
    End Property
    ''' <summary>
    ''' This custom frame load is a plain field, so setting it raises no ShowInputForm, unlike the
    ''' uniform frame loads around it.
    ''' </summary>
    Public bAddingCustomFrameLoad As Boolean = False
    Private _bAddingVerticalUniformCableLoad As Boolean = False
    Public Property bAddingVerticalUniformCableLoad() As Boolean
        Get
            Return _bAddingVerticalUniformCableLoad
        End Get
        Set(ByVal value As Boolean)
            _bAddingVerticalUniformCableLoad = value
            If value Then RaiseEvent ShowInputForm(InputFormArgs.CableLoad)
        End Set
    End Property
    Private _bAddingHorizontalUniformCableLoad As Boolean = False
    Public Property bAddingHorizontalUniformCableLoad() As Boolean
        Get
            Return _bAddingHorizontalUniformCableLoad
        End Get
        Set(ByVal value As Boolean)
            _bAddingHorizontalUniformCableLoad = value
            If value Then RaiseEvent ShowInputForm(InputFormArgs.CableLoad)
        End Set
    End Property
    ''' <summary>
    ''' This flag counts both as a started action and as adding properties to nodes, but setting it
    ''' raises no event.
    ''' </summary>
    Public bClearFrameNodalLoads As Boolean = False

    Private _bCopyingAssignsNode As Boolean = False
    ''' <summary>
    ''' This is a plain pass-through property that raises no event. ActionHasStarted counts it, so
    ''' while it is True SingleSelection is False.
    ''' </summary>
    Public Property bCopyingAssignsNode() As Boolean
        Get
            Return _bCopyingAssignsNode
        End Get
        Set(ByVal value As Boolean)
            _bCopyingAssignsNode = value
        End Set
    End Property

    Private _FoundSourceNodeCopyAssigns As Boolean = False
    ''' <summary>
    ''' ActionHasStarted does not read this flag, and only CancelActions resets it. Clear leaves it
    ''' as it is.
    ''' </summary>
    Public Property FoundSourceNodeCopyAssigns() As Boolean
        Get
            Return _FoundSourceNodeCopyAssigns
        End Get
        Set(ByVal value As Boolean)
            _FoundSourceNodeCopyAssigns = value
        End Set
    End Property

    Private _bCopyingAssignsFrame As Boolean = False
    Public Property bCopyingAssignsFrame() As Boolean
        Get
            Return _bCopyingAssignsFrame
        End Get
        Set(ByVal value As Boolean)
            _bCopyingAssignsFrame = value
        End Set
    End Property

    Private _FoundSourceFrameCopyAssigns As Boolean = False
    Public Property FoundSourceFrameCopyAssigns() As Boolean
        Get
            Return _FoundSourceFrameCopyAssigns
        End Get
        Set(ByVal value As Boolean)
            _FoundSourceFrameCopyAssigns = value
        End Set
    End Property


    Private _RubberStarted As Boolean = False
    ''' <summary>
    ''' The rubber band flag is not part of ActionHasStarted, and both Clear and CancelActions reset
    ''' it.
    ''' </summary>
    Public Property RubberStarted() As Boolean
        Get
            Return _RubberStarted
        End Get
        Set(ByVal value As Boolean)
            _RubberStarted = value
        End Set
    End Property

    Private _DrawBoxedSelection As Boolean = False
    ''' <summary>
    ''' Because ActionHasStarted counts this flag, a boxed selection in progress makes
    ''' SingleSelection False.
    ''' </summary>
    Public Property DrawBoxedSelection() As Boolean
        Get
            Return _DrawBoxedSelection
        End Get
        Set(ByVal value As Boolean)
            _DrawBoxedSelection = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when ActionHasStarted is False. For example, with bPan True or
    ''' bAddingFixed True the result is False.
    ''' </summary>
    Public ReadOnly Property SingleSelection() As Boolean
        Get
            If ActionHasStarted() Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resets only zoom window, box selection, pan, delete and the rubber band. Adding, modifying,
    ''' copying and move flags keep their values, and no ActionCanceled event is raised.
    ''' </summary>
    Public Sub Clear()
        ZoomWindow = False
        DrawBoxedSelection = False

        bPan = False

        bDelete = False
        RubberStarted = False
    End Sub
    Public Function ActionHasStarted() As Boolean
        ' Uses the non-short-circuit Or, so every operand is read, and the getters involved have
        ' no side effects. The result ignores bMove, RubberStarted and the two FoundSource flags,
        ' so those never block SingleSelection.
        Return bPan Or bDelete Or ZoomWindow Or bAddingCable_FirstPointSpecified Or bAddingCable Or
            bAddingFrameFixed Or bAddingFramePinnedFixed Or bAddingFrameFixedPinned Or bAddingFramePinnedPinned Or bAddingFrame_FirstPointSpecified Or
            bAddingLabel Or bAddingLabel_FirstPointSpecified Or
            InsertCustomDimensionLine_Linear_Horizontal Or InsertCustomDimensionLine_Linear_Vertical Or InsertCustomDimensionLine_Linear Or
            InsertCustomDimensionLine_Radial Or ModifyDimLine Or ModifyLabel_LabelLocation Or ModifyLabel_LabelText Or ModifyLabel_ArrowLocation Or
            bAddingHorizontalRoller Or bAddingVerticalRoller Or bAddingHinged Or bAddingFixed Or bAddingHorizontalFixedRoller Or bAddingVerticalFixedRoller Or bClearSupports Or
            bAddingVerticalNodalLoad Or bAddingHorizontalNodalLoad Or bAddingNodalMoment Or bAddingHorizontalSpring Or bAddingVerticalSpring Or bAddingRotationalSpring Or
            bAddingVerticalUniformFrameLoad Or bAddingHorizontalUniformFrameLoad Or bAddingCustomFrameLoad Or bAddingVerticalUniformCableLoad Or bAddingHorizontalUniformCableLoad Or
            bClearFrameNodalLoads Or DrawBoxedSelection Or bCopyingAssignsNode Or bCopyingAssignsFrame

    End Function

    ''' <summary>
    ''' Resets every flag that ActionHasStarted reads, plus the move flag, the rubber band and the
    ''' copy source flags.
    ''' </summary>
    Public Sub CancelActions()
        bPan = False
        bDelete = False
        ZoomWindow = False

        ' bMove is reset here even though ActionHasStarted never reads it.
        bMove = False
        bAddingCable = False
        bAddingCable_FirstPointSpecified = False
        bAddingFrameFixed = False
        bAddingFramePinnedFixed = False
        bAddingFrameFixedPinned = False
        bAddingFramePinnedPinned = False
        bAddingFrame_FirstPointSpecified = False
        bAddingLabel = False
        bAddingLabel_FirstPointSpecified = False
        InsertCustomDimensionLine_Linear_Horizontal = False
        InsertCustomDimensionLine_Linear_Vertical = False
        InsertCustomDimensionLine_Linear = False
        InsertCustomDimensionLine_Radial = False
        ModifyDimLine = False
        ModifyLabel_LabelLocation = False
        ModifyLabel_ArrowLocation = False
        ModifyLabel_LabelText = False

        bAddingHorizontalRoller = False
        bAddingVerticalRoller = False
        bAddingHinged = False
        bAddingFixed = False
        bAddingHorizontalFixedRoller = False
        bAddingVerticalFixedRoller = False
        bClearSupports = False
        ' Assigning False through these properties stores the value only, because the setters
        ' raise ShowInputForm only for True.
        bAddingVerticalNodalLoad = False
        bAddingHorizontalNodalLoad = False
        bAddingNodalMoment = False
        bAddingHorizontalSpring = False
        bAddingVerticalSpring = False
        bAddingRotationalSpring = False
        bAddingVerticalUniformFrameLoad = False
        bAddingHorizontalUniformFrameLoad = False
        bAddingCustomFrameLoad = False
        bAddingVerticalUniformCableLoad = False
        bAddingHorizontalUniformCableLoad = False
        bClearFrameNodalLoads = False
        RubberStarted = False
        DrawBoxedSelection = False
        bCopyingAssignsNode = False
        bCopyingAssignsFrame = False
        ' The FoundSource flags are cleared here and nowhere else in the class, so a new copy
        ' action starts without a source found.
        FoundSourceNodeCopyAssigns = False
        FoundSourceFrameCopyAssigns = False
        ' The event is raised after all resets, so a listener that checks ActionHasStarted gets
        ' False.
        RaiseEvent ActionCanceled()
    End Sub
    ''' <summary>
    ''' True for the support, spring and nodal load modes and for the two clear modes. Frame and
    ''' cable loads, drawing, dimension and label tools are excluded. Every flag read here is also
    ''' read by ActionHasStarted, so whenever this is True, ActionHasStarted is True.
    ''' </summary>
    Public ReadOnly Property AddingPropertiesToNodes() As Boolean
        Get
            Return bAddingHorizontalRoller Or bAddingVerticalRoller Or bAddingHinged Or bAddingFixed Or bAddingHorizontalFixedRoller Or bAddingVerticalFixedRoller Or
            bAddingHorizontalSpring Or bAddingVerticalSpring Or bAddingRotationalSpring Or bClearSupports Or
            bAddingVerticalNodalLoad Or bAddingHorizontalNodalLoad Or bAddingNodalMoment Or bClearFrameNodalLoads
        End Get
    End Property

End Class
