' Models a material whose stress–strain response on each side of zero strain is one quadratic
' curve. The curve starts at the origin with a given initial modulus and ends at a given strain
' and stress. Every property setter raises a change notification and then rebuilds the inherited
' Segments list through CreateStressStrainCurve. While isSymmetric is True, setting a
' positive-side value also writes its mirrored value to the negative side, which triggers further
' rebuilds. Clone copies the settings through these same setters, and DeepEquals checks the base
' material before each flag and curve parameter.
Imports System.Xml.Serialization
Imports GeneralTools

<Serializable()> Public Class ParabolicMaterial
    Inherits Parameters.OtherMaterial


    Implements GeneralTools.IDeepEquals(Of Parameters.ParabolicMaterial)


#Region "Properties"

    ' Symmetric
    Private _isSymmetric As Boolean = True
    Public Property isSymmetric() As Boolean
        Get
            Return Me._isSymmetric
        End Get
        Set(ByVal value As Boolean)
            Me._isSymmetric = value
            ' Turning symmetry on forces both branches on and overwrites the negative-side
            ' modulus, stress and strain with the positive-side values, negated where needed;
            ' turning it off leaves every value as it is. Each assignment runs its own setter, so
            ' the curve is rebuilt several times before the final rebuild below.
            If value = True Then
                Me.canTakeTension = True
                Me.canTakeCompression = True
                Me.Einit_neg = Me.Einit_pos
                Me.StressAt_emin = -Me.StressAt_emax
                Me.emin = -Me.emax
            End If
            Me.OnPropertyChanged("isSymmetric")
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
 


    Private _Einit_pos As Double
    Public Property Einit_pos() As Double
        Get
            Return Me._Einit_pos
        End Get
        Set(ByVal value As Double)
            Me._Einit_pos = value
            Me.OnPropertyChanged("Einit_pos")
            ' Mirroring runs only from the positive side: the negative-side setters never consult
            ' isSymmetric, so assigning them sets that side on its own even while the flag is
            ' True.
            If Me.isSymmetric = True Then Me.Einit_neg = Me.Einit_pos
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


    Private _Einit_neg As Double
    Public Property Einit_neg() As Double
        Get
            Return Me._Einit_neg
        End Get
        Set(ByVal value As Double)
            Me._Einit_neg = value
            Me.OnPropertyChanged("Einit_neg")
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


#End Region


#Region "Methods"

    Public Function Clone() As Parameters.ParabolicMaterial
        Dim mat As New Parameters.ParabolicMaterial
        With mat
            ' units is copied before any curve setter runs, because each setter rebuilds the curve
            ' and converts the moduli with Me.units.
            .units = units.Clone
            .NameUI = Me.NameUI
            .Notes = Me.Notes
            .AssignedToEntity = Me.AssignedToEntity
            .Color = Me.Color
            .Type = Me.Type
            .AllowStrainsOutsideCurve = Me.AllowStrainsOutsideCurve
            ' Each setter below clears Segments and rebuilds it, so these copied segments are
            ' replaced; the clone ends with the curve generated from the copied parameters.
            For Each segment As Parameters.Material_Segment In Me.Segments
                .Segments.Add(segment.Clone)
            Next

            .canTakeCompression = Me.canTakeCompression
            .canTakeTension = Me.canTakeTension
            ' For a symmetric source, the later setters mirror again, so the clone's Einit_neg and
            ' StressAt_emin come from Einit_pos and StressAt_emax. emin is copied directly because
            ' it is set after emax.
            .isSymmetric = Me.isSymmetric
            .Einit_neg = Me.Einit_neg
            .Einit_pos = Me.Einit_pos
            .emax = Me.emax
            .emin = Me.emin
            .IsDefault = Me.IsDefault
            .StressAt_emin = Me.StressAt_emin
            .StressAt_emax = Me.StressAt_emax
        End With

        Return mat
    End Function


    Public Overrides Sub CreateStressStrainCurve()

        ' Segments is rebuilt from scratch on every call and stays empty if both branches are off;
        ' compression is added before tension.
        Me.Segments.Clear()

        'Compression branches

        Dim segItem As Material_Segment

        With Me.Segments

            Dim E0, a, b, c, x As Double

            If Me.canTakeCompression = True Then
                ' Each branch is stress = a·ε² + b·ε: it passes through the origin with slope b,
                ' the modulus converted to stress units, and a makes it reach (emin,
                ' StressAt_emin). Example: E0 = 2000, emin = -0.002, StressAt_emin = -3 gives a =
                ' (-3 + 4) / 0.000004 = 250000.
                E0 = UnitsConverter.ConvertStress(Me.Einit_neg, Me.units.ElastisityModulus, Me.units.Stress)
                ' An emin of zero makes this divisor zero, so Double arithmetic yields an infinite
                ' or NaN coefficient rather than an error.
                a = (Me.StressAt_emin - E0 * Me.emin) / Math.Pow(Me.emin, 2) 'Coeff of x^2
                b = E0                                        ' Coeff of x
                ' The segment also gets the curve's point at half the end strain; continuing the
                ' example, x = -0.001 and c = 0.25 - 2 = -1.75.
                x = Me.emin / 2
                c = a * Math.Pow(x, 2) + b * x
                segItem = New Material_Segment(Material_Segment.SegmentType.Quadratic,
                                            Me.emin, Me.StressAt_emin,
                                            0, 0,
                                            x, c, 0, 0)
                .Add(segItem)
            End If


            'Tension branches

            If Me.canTakeTension = True Then
                Dim Epos, d, e, f, y As Double
                ' The same construction for tension, running from the origin to (emax,
                ' StressAt_emax), with its half-strain point at emax / 2.
                Epos = UnitsConverter.ConvertStress(Me.Einit_pos, Me.units.ElastisityModulus, Me.units.Stress)
                d = (Me.StressAt_emax - Epos * Me.emax) / Math.Pow(Me.emax, 2) 'Coeff of x^2
                e = Epos                                        ' Coeff of x
                y = Me.emax / 2
                f = d * Math.Pow(y, 2) + e * y
                segItem = New Material_Segment(Material_Segment.SegmentType.Quadratic,
                                                0, 0,
                                                Me.emax, Me.StressAt_emax,
                                                y, f, 0, 0)
                .Add(segItem)
            End If
        End With

    End Sub


    Public Overloads Function DeepEquals(ByVal v As Parameters.ParabolicMaterial) As Boolean Implements IDeepEquals(Of ParabolicMaterial).DeepEquals


        ' Inherited fields are compared first. Then the flags and the six parameters use exact
        ' Double equality, so values that differ only by rounding count as unequal.
        If MyBase.DeepEquals(v) = False Then Return False
        If v.isSymmetric <> Me.isSymmetric OrElse v.canTakeTension <> Me.canTakeTension OrElse
           v.canTakeCompression <> Me.canTakeCompression Then Return False
        If v.Einit_pos <> Me.Einit_pos OrElse
           v.emax <> Me.emax OrElse
           v.StressAt_emax <> Me.StressAt_emax OrElse
           v.Einit_neg <> Me.Einit_neg OrElse
           v.emin <> Me.emin OrElse
           v.StressAt_emin <> Me.StressAt_emin Then Return False
        Return True


    End Function

#End Region

End Class
