Imports GeneralTools

''' <summary>
''' Material whose curve is three straight lines on each side: from the origin through
''' (e1_pos, StressAt_e1_pos) and (e2_pos, StressAt_e2_pos) to (emax, StressAt_emax) in tension;
''' the same through the _neg points to (emin, StressAt_emin) in compression. Every setter
''' rebuilds Segments, so the curve always reflects the latest values.
''' </summary>
<Serializable()> Public Class TrilinearMaterial
    Inherits Parameters.OtherMaterial
    Implements GeneralTools.IDeepEquals(Of Parameters.TrilinearMaterial)

#Region "Properties"

    ''' <summary>
    ''' Starts True: a new material is mirrored with both branches on. With all values at 0, its
    ''' curve is three zero-length segments per side.
    ''' </summary>
    Private _isSymmetric As Boolean = True
    Public Property isSymmetric() As Boolean
        Get
            Return Me._isSymmetric
        End Get
        Set(ByVal value As Boolean)
            Me._isSymmetric = value
            Me.OnPropertyChanged("isSymmetric")
            ' Turning symmetry on forces both branches on and copies the positive side, negated,
            ' onto the negative side. Turning it off leaves the negative values as they are.
            If value = True Then
                ' Every assignment below goes through its setter, so each raises a notification
                ' and rebuilds Segments. Enabling symmetry rebuilds the curve many times, ending
                ' with the call after End If.
                Me.canTakeTension = True
                Me.canTakeCompression = True
                Me.e1_neg = -Me.e1_pos
                Me.StressAt_e1_neg = -Me.StressAt_e1_pos
                Me.e2_neg = -Me.e2_pos
                Me.StressAt_e2_neg = -Me.StressAt_e2_pos
                Me.emin = -Me.emax
                Me.StressAt_emin = -Me.StressAt_emax
            End If
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _canTakeTension As Boolean = True
    Public Property canTakeTension() As Boolean
        Get
            Return Me._canTakeTension
        End Get
        Set(ByVal value As Boolean)
            Me._canTakeTension = value
            Me.OnPropertyChanged("canTakeTension")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _canTakeCompression As Boolean = True
    Public Property canTakeCompression() As Boolean
        Get
            Return Me._canTakeCompression
        End Get
        Set(ByVal value As Boolean)
            Me._canTakeCompression = value
            Me.OnPropertyChanged("canTakeCompression")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _e1_pos As Double
    Public Property e1_pos() As Double
        Get
            Return Me._e1_pos
        End Get
        Set(ByVal value As Double)
            ' Each positive-side setter mirrors into its negative counterpart while isSymmetric is
            ' True. For example, e1_pos = 0.001 gives e1_neg = -0.001.
            Me._e1_pos = value
            Me.OnPropertyChanged("e1_pos")
            If Me.isSymmetric = True Then Me.e1_neg = -Me.e1_pos
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_e1_pos As Double
    Public Property StressAt_e1_pos() As Double
        Get
            Return Me._StressAt_e1_pos
        End Get
        Set(ByVal value As Double)
            Me._StressAt_e1_pos = value
            Me.OnPropertyChanged("StressAt_e1_pos")
            If Me.isSymmetric = True Then Me.StressAt_e1_neg = -Me.StressAt_e1_pos
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _e2_pos As Double
    Public Property e2_pos() As Double
        Get
            Return Me._e2_pos
        End Get
        Set(ByVal value As Double)
            Me._e2_pos = value
            Me.OnPropertyChanged("e2_pos")
            If Me.isSymmetric = True Then Me.e2_neg = -Me.e2_pos
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_e2_pos As Double
    Public Property StressAt_e2_pos() As Double
        Get
            Return Me._StressAt_e2_pos
        End Get
        Set(ByVal value As Double)
            Me._StressAt_e2_pos = value
            Me.OnPropertyChanged("StressAt_e2_pos")
            If Me.isSymmetric = True Then Me.StressAt_e2_neg = -Me.StressAt_e2_pos
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _emax As Double
    Public Property emax() As Double
        Get
            Return Me._emax
        End Get
        Set(ByVal value As Double)
            Me._emax = value
            Me.OnPropertyChanged("emax")
            If Me.isSymmetric = True Then Me.emin = -Me.emax
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_emax As Double
    Public Property StressAt_emax() As Double
        Get
            Return Me._StressAt_emax
        End Get
        Set(ByVal value As Double)
            Me._StressAt_emax = value
            Me.OnPropertyChanged("StressAt_emax")
            If Me.isSymmetric = True Then Me.StressAt_emin = -Me.StressAt_emax
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _e1_neg As Double
    Public Property e1_neg() As Double
        Get
            Return Me._e1_neg
        End Get
        Set(ByVal value As Double)
            ' The negative-side setters skip the isSymmetric check, so a value set here stands
            ' until its positive partner is set while symmetric, or until symmetry is switched on
            ' again.
            Me._e1_neg = value
            Me.OnPropertyChanged("e1_neg")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_e1_neg As Double
    Public Property StressAt_e1_neg() As Double
        Get
            Return Me._StressAt_e1_neg
        End Get
        Set(ByVal value As Double)
            Me._StressAt_e1_neg = value
            Me.OnPropertyChanged("StressAt_e1_neg")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _e2_neg As Double
    Public Property e2_neg() As Double
        Get
            Return Me._e2_neg
        End Get
        Set(ByVal value As Double)
            Me._e2_neg = value
            Me.OnPropertyChanged("e2_neg")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_e2_neg As Double
    Public Property StressAt_e2_neg() As Double
        Get
            Return Me._StressAt_e2_neg
        End Get
        Set(ByVal value As Double)
            Me._StressAt_e2_neg = value
            Me.OnPropertyChanged("StressAt_e2_neg")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _emin As Double
    Public Property emin() As Double
        Get
            Return Me._emin
        End Get
        Set(ByVal value As Double)
            Me._emin = value
            Me.OnPropertyChanged("emin")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_emin As Double
    Public Property StressAt_emin() As Double
        Get
            Return Me._StressAt_emin
        End Get
        Set(ByVal value As Double)
            Me._StressAt_emin = value
            Me.OnPropertyChanged("StressAt_emin")
            Me.CreateStressStrainCurve()
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function Clone() As Parameters.TrilinearMaterial
        ' CopyTo brings over the base values and a copy of the segments. The first property set
        ' below discards those segments and rebuilds them from the clone's own values.
        Dim mat As New Parameters.TrilinearMaterial
        Me.CopyTo(mat)
        With mat
            ' isSymmetric is copied before the branch flags because setting it True turns both
            ' branches on. Copying the flags afterwards keeps a source that is symmetric but has
            ' one branch disabled.
            .isSymmetric = Me.isSymmetric
            .canTakeCompression = Me.canTakeCompression
            .canTakeTension = Me.canTakeTension
            .e1_pos = Me.e1_pos
            .StressAt_e1_pos = Me.StressAt_e1_pos
            .e2_pos = Me.e2_pos
            .StressAt_e2_pos = Me.StressAt_e2_pos
            .emax = Me.emax
            .StressAt_emax = Me.StressAt_emax
            ' The negative-side values come after the positive ones, so the source's compression
            ' points replace whatever the mirroring produced.
            .e1_neg = Me.e1_neg
            .StressAt_e1_neg = Me.StressAt_e1_neg
            .e2_neg = Me.e2_neg
            .StressAt_e2_neg = Me.StressAt_e2_neg
            .emin = Me.emin
            .StressAt_emin = Me.StressAt_emin
        End With
        Return mat
    End Function

    Public Overrides Sub CreateStressStrainCurve()
        ' Clearing first means a disabled branch loses its segments. With both branches off,
        ' Segments stays empty.
        Me.Segments.Clear()
        ' Eight numbers give three segments, because the loop in AddLinearSegments runs for i = 0,
        ' 2 and 4. Compression is listed from emin through e2_neg and e1_neg to 0, so with tension
        ' appended, Segments stays in increasing strain when emin < e2_neg < e1_neg < 0 < e1_pos <
        ' e2_pos < emax.
        If Me.canTakeCompression = True Then Me.AddLinearSegments(Me.emin, Me.StressAt_emin, Me.e2_neg, Me.StressAt_e2_neg, Me.e1_neg, Me.StressAt_e1_neg, 0, 0)
        If Me.canTakeTension = True Then Me.AddLinearSegments(0, 0, Me.e1_pos, Me.StressAt_e1_pos, Me.e2_pos, Me.StressAt_e2_pos, Me.emax, Me.StressAt_emax)
    End Sub

    Public Overloads Function DeepEquals(ByVal v As Parameters.TrilinearMaterial) As Boolean Implements IDeepEquals(Of TrilinearMaterial).DeepEquals
        ' The base comparison already covers the segment lists built from these values. The checks
        ' that follow compare the stored flags and points exactly, with no tolerance.
        If MyBase.DeepEquals(v) = False Then Return False
        If v.isSymmetric <> Me.isSymmetric OrElse v.canTakeTension <> Me.canTakeTension OrElse
           v.canTakeCompression <> Me.canTakeCompression Then Return False
        If v.e1_pos <> Me.e1_pos OrElse
           v.StressAt_e1_pos <> Me.StressAt_e1_pos OrElse
           v.e2_pos <> Me.e2_pos OrElse
           v.StressAt_e2_pos <> Me.StressAt_e2_pos OrElse
           v.emax <> Me.emax OrElse
           v.StressAt_emax <> Me.StressAt_emax OrElse
           v.e1_neg <> Me.e1_neg OrElse
           v.StressAt_e1_neg <> Me.StressAt_e1_neg OrElse
           v.e2_neg <> Me.e2_neg OrElse
           v.StressAt_e2_neg <> Me.StressAt_e2_neg OrElse
           v.emin <> Me.emin OrElse
           v.StressAt_emin <> Me.StressAt_emin Then Return False
        Return True
    End Function

#End Region

End Class
