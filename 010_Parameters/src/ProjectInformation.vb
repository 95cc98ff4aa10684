' Holds a project's descriptive metadata as string and date properties, with no validation:
' client, names, numbers, people and a date. Each setter raises a change notification named after
' its property. The constructor stamps the date with the current time. Clone copies all twelve
' properties into a fresh instance, and DeepEquals compares the same twelve.
Imports System.Xml.Serialization
Imports GeneralTools

<Serializable()> Public Class ProjectInformation
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of Parameters.ProjectInformation)

#Region "Properties"

    Private _ClientName As String
    Public Property ClientName() As String
        Get
            Return Me._ClientName
        End Get
        Set(ByVal value As String)
            Me._ClientName = value
            Me.OnPropertyChanged("ClientName")
        End Set
    End Property

    ''' <summary>
    ''' ProjectName is the only string with a default; the other strings start as Nothing until
    ''' assigned.
    ''' </summary>
    Private _ProjectName As String = "Untitled"
    Public Property ProjectName() As String
        Get
            Return Me._ProjectName
        End Get
        Set(ByVal value As String)
            Me._ProjectName = value
            Me.OnPropertyChanged("ProjectName")
        End Set
    End Property


    Private _ProjectNumber As String
    Public Property ProjectNumber() As String
        Get
            Return Me._ProjectNumber
        End Get
        Set(ByVal value As String)
            Me._ProjectNumber = value
            Me.OnPropertyChanged("ProjectNumber")
        End Set
    End Property

    Private __Date As Date
    ''' <summary>
    ''' The notification below uses the property name _Date, not the backing field name, so bindings
    ''' to _Date are told of changes.
    ''' </summary>
    Public Property _Date() As Date
        Get
            Return Me.__Date
        End Get
        Set(ByVal value As Date)
            Me.__Date = value
            Me.OnPropertyChanged("_Date")
        End Set
    End Property


    Private _CompanyName As String
    Public Property CompanyName() As String
        Get
            Return Me._CompanyName
        End Get
        Set(ByVal value As String)
            Me._CompanyName = value
            Me.OnPropertyChanged("CompanyName")
        End Set
    End Property

    Private _Engineer As String
    Public Property Engineer() As String
        Get
            Return Me._Engineer
        End Get
        Set(ByVal value As String)
            Me._Engineer = value
            Me.OnPropertyChanged("Engineer")
        End Set
    End Property

    Private _Checker As String
    Public Property Checker() As String
        Get
            Return Me._Checker
        End Get
        Set(ByVal value As String)
            Me._Checker = value
            Me.OnPropertyChanged("Checker")
        End Set
    End Property

    Private _Supervisor As String
    Public Property Supervisor() As String
        Get
            Return Me._Supervisor
        End Get
        Set(ByVal value As String)
            Me._Supervisor = value
            Me.OnPropertyChanged("Supervisor")
        End Set
    End Property


    Private _ModelName As String
    Public Property ModelName() As String
        Get
            Return Me._ModelName
        End Get
        Set(ByVal value As String)
            Me._ModelName = value
            Me.OnPropertyChanged("ModelName")
        End Set
    End Property

    Private _ModelDescription As String
    Public Property ModelDescription() As String
        Get
            Return Me._ModelDescription
        End Get
        Set(ByVal value As String)
            Me._ModelDescription = value
            Me.OnPropertyChanged("ModelDescription")
        End Set
    End Property

    Private _RevisionNumber As String
    Public Property RevisionNumber() As String
        Get
            Return Me._RevisionNumber
        End Get
        Set(ByVal value As String)
            Me._RevisionNumber = value
            Me.OnPropertyChanged("RevisionNumber")
        End Set
    End Property

    Private _IssueNumber As String
    Public Property IssueNumber() As String
        Get
            Return Me._IssueNumber
        End Get
        Set(ByVal value As String)
            Me._IssueNumber = value
            Me.OnPropertyChanged("IssueNumber")
        End Set
    End Property


#End Region


#Region "Methods"

    ''' <summary>
    ''' Assigns through the property, so a _Date notification is raised during construction. Now
    ''' includes the time of day.
    ''' </summary>
    Public Sub New()
        Me._Date = Now
    End Sub

    Public Function Clone() As Parameters.ProjectInformation
        ' The new instance's constructor stamps the current time, which the _Date assignment below
        ' overwrites. Strings are immutable, so sharing the references keeps the copies
        ' independent.
        Dim p As New Parameters.ProjectInformation
        With p
            .Checker = Me.Checker
            .ClientName = Me.ClientName
            .CompanyName = Me.CompanyName
            .Engineer = Me.Engineer
            .IssueNumber = Me.IssueNumber
            .ModelDescription = Me.ModelDescription
            .ModelName = Me.ModelName
            .ProjectName = Me.ProjectName
            .ProjectNumber = Me.ProjectNumber
            ' Without this line the clone would keep its own creation time instead of the source's
            ' date.
            ._Date = Me._Date
            .RevisionNumber = Me.RevisionNumber
            .Supervisor = Me.Supervisor
        End With

        Return p

    End Function

    ''' <summary>
    ''' Compares only this class's twelve properties. A Nothing argument throws
    ''' NullReferenceException at the first member access.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.ProjectInformation) As Boolean Implements IDeepEquals(Of ProjectInformation).DeepEquals
        With v

            ' VB's = on strings treats Nothing and an empty string as equal and follows the
            ' project's Option Compare setting. The Date check is exact to the tick, so two
            ' instances stamped by separate constructors usually differ unless _Date was copied or
            ' set.
            If _
            Not .Checker = Me.Checker OrElse _
            Not .ClientName = Me.ClientName OrElse _
            Not .CompanyName = Me.CompanyName OrElse _
            Not .Engineer = Me.Engineer OrElse _
            Not .IssueNumber = Me.IssueNumber OrElse _
            Not .ModelDescription = Me.ModelDescription OrElse _
            Not .ModelName = Me.ModelName OrElse _
            Not .ProjectName = Me.ProjectName OrElse _
            Not .ProjectNumber = Me.ProjectNumber OrElse _
            Not ._Date = Me._Date OrElse _
            Not .RevisionNumber = Me.RevisionNumber OrElse _
            Not .Supervisor = Me.Supervisor _
            Then
                ' OrElse stops at the first differing property, so one mismatch is enough to
                ' return False.
                Return False
            End If

        End With

        Return True

    End Function

#End Region

End Class
