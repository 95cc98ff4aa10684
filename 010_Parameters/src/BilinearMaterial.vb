Imports GeneralTools

''' <summary>
''' Material whose curve is two straight lines on each side: from the origin to the yield point
''' (ey_pos, StressAt_ey_pos), then on to (emax, StressAt_emax) in tension; the same through
''' (ey_neg, StressAt_ey_neg) to (emin, StressAt_emin) in compression. Every setter rebuilds
''' Segments, so the curve always reflects the latest values.
''' </summary>
<Serializable()> Public Class BilinearMaterial
    Inherits Parameters.OtherMaterial
    Implements GeneralTools.IDeepEquals(Of Parameters.BilinearMaterial)

#Region "Properties"

    ''' <summary>
    ''' The backing field starts True, so a new material is mirrored with both branches on and every
    ''' value 0. Its curve is then two zero-length compression segments and two tension segments,
    ''' all at (0, 0).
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
                ' Each of these assignments goes through a property setter, so each one raises its
                ' own change notification and rebuilds Segments. The rebuild after End If is what
                ' covers the case where value is False.
                Me.canTakeTension = True
                Me.canTakeCompression = True
                Me.ey_neg = -Me.ey_pos
                Me.StressAt_ey_neg = -Me.StressAt_ey_pos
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

    Private _ey_pos As Double
    Public Property ey_pos() As Double
        Get
            Return Me._ey_pos
        End Get
        Set(ByVal value As Double)
            ' While isSymmetric is True, each positive-side setter writes the negated value to its
            ' negative counterpart through that counterpart's setter. For example, ey_pos = 0.002
            ' also sets ey_neg = -0.002.
            Me._ey_pos = value
            Me.OnPropertyChanged("ey_pos")
            If Me.isSymmetric = True Then Me.ey_neg = -Me.ey_pos
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_ey_pos As Double
    Public Property StressAt_ey_pos() As Double
        Get
            Return Me._StressAt_ey_pos
        End Get
        Set(ByVal value As Double)
            Me._StressAt_ey_pos = value
            Me.OnPropertyChanged("StressAt_ey_pos")
            If Me.isSymmetric = True Then Me.StressAt_ey_neg = -Me.StressAt_ey_pos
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

    Private _ey_neg As Double
    Public Property ey_neg() As Double
        Get
            Return Me._ey_neg
        End Get
        Set(ByVal value As Double)
            ' The negative-side setters do not look at isSymmetric. A value written here lasts
            ' until its positive counterpart is set while symmetric, or until isSymmetric is set
            ' to True again.
            Me._ey_neg = value
            Me.OnPropertyChanged("ey_neg")
            Me.CreateStressStrainCurve()
        End Set
    End Property

    Private _StressAt_ey_neg As Double
    Public Property StressAt_ey_neg() As Double
        Get
            Return Me._StressAt_ey_neg
        End Get
        Set(ByVal value As Double)
            Me._StressAt_ey_neg = value
            Me.OnPropertyChanged("StressAt_ey_neg")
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

    Public Function Clone() As Parameters.BilinearMaterial
        ' CopyTo also copies the source's segments, but the first setter below clears Segments and
        ' rebuilds it. The clone's curve therefore comes from the copied values alone.
        Dim mat As New Parameters.BilinearMaterial
        Me.CopyTo(mat)
        With mat
            ' isSymmetric is copied first because setting it True forces both branches on. The
            ' branch flags copied next then restore the source's own flags, which can differ if a
            ' branch was switched off after symmetry was turned on.
            .isSymmetric = Me.isSymmetric
            .canTakeCompression = Me.canTakeCompression
            .canTakeTension = Me.canTakeTension
            .ey_pos = Me.ey_pos
            .StressAt_ey_pos = Me.StressAt_ey_pos
            .emax = Me.emax
            .StressAt_emax = Me.StressAt_emax
            ' The negative values are assigned after the positive ones, so they overwrite anything
            ' the mirroring wrote. An asymmetric source therefore keeps its own compression side.
            .ey_neg = Me.ey_neg
            .StressAt_ey_neg = Me.StressAt_ey_neg
            .emin = Me.emin
            .StressAt_emin = Me.StressAt_emin
        End With
        Return mat
    End Function

    Public Overrides Sub CreateStressStrainCurve()
        ' Clearing first means a disabled branch loses its segments. With both branches off,
        ' Segments stays empty.
        Me.Segments.Clear()
        ' The points are passed in increasing strain, and compression is added before tension, so
        ' Segments runs from emin up to emax. For example, with ey_pos 0.002/400 and emax
        ' 0.01/450, symmetric, the segments are (-0.01,-450)-(-0.002,-400), (-0.002,-400)-(0,0),
        ' (0,0)-(0.002,400) and (0.002,400)-(0.01,450).
        If Me.canTakeCompression = True Then Me.AddLinearSegments(Me.emin, Me.StressAt_emin, Me.ey_neg, Me.StressAt_ey_neg, 0, 0)
        If Me.canTakeTension = True Then Me.AddLinearSegments(0, 0, Me.ey_pos, Me.StressAt_ey_pos, Me.emax, Me.StressAt_emax)
    End Sub

    Public Overloads Function DeepEquals(ByVal v As Parameters.BilinearMaterial) As Boolean Implements IDeepEquals(Of BilinearMaterial).DeepEquals
        ' The base comparison includes the segment lists, so two materials whose stored values
        ' give different curves already differ there.
        If MyBase.DeepEquals(v) = False Then Return False
        If v.isSymmetric <> Me.isSymmetric OrElse v.canTakeTension <> Me.canTakeTension OrElse
           v.canTakeCompression <> Me.canTakeCompression Then Return False
        ' All comparisons are exact floating-point comparisons: 0.1 + 0.2 and 0.3 count as
        ' different.
        If v.ey_pos <> Me.ey_pos OrElse
           v.StressAt_ey_pos <> Me.StressAt_ey_pos OrElse
           v.emax <> Me.emax OrElse
           v.StressAt_emax <> Me.StressAt_emax OrElse
           v.ey_neg <> Me.ey_neg OrElse
           v.StressAt_ey_neg <> Me.StressAt_ey_neg OrElse
           v.emin <> Me.emin OrElse
           v.StressAt_emin <> Me.StressAt_emin Then Return False
        Return True
    End Function

#End Region

End Class
