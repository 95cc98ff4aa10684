' Holds a project's descriptive header: the client, project name and number, date, company, the
' people involved, and the model name, description, revision and issue. Every value except the
' date is a string, each setter raises a change notification, and no member here feeds a
' calculation. New stamps the current date and time. Clone copies all twelve values into a new
' instance, and DeepEquals requires all twelve to be equal.
Option Strict On
Imports Microsoft.VisualBasic
Imports System

<Serializable()> _
Public Class ProjectInformation
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of ProjectInformation)


    Private _ClientName As String
    ''' <summary>
    ''' New projects are named Untitled until the name is set, while every other text field starts
    ''' as Nothing.
    ''' </summary>
    Private _ProjectName As String = "Untitled"
    Private _ProjectNumber As String
    ''' <summary>
    ''' Backing field of the _Date property; a bare Date name would be the VB type keyword.
    ''' </summary>
    Private __Date As Date
    Private _CompanyName As String

    Private _Engineer As String
    Private _Checker As String
    Private _Supervisor As String

    Private _ModelName As String
    Private _ModelDescription As String
    Private _RevisionNumber As String
    Private _IssueNumber As String
    Public Property ClientName() As String
        Get
            Return _ClientName
        End Get
        Set(ByVal value As String)
            _ClientName = value
            MyBase.OnPropertyChanged("ClientName")
        End Set
    End Property

    Public Property ProjectName() As String
        Get
            Return _ProjectName
        End Get
        Set(ByVal value As String)
            _ProjectName = value
            MyBase.OnPropertyChanged("ProjectName")
        End Set
    End Property
    Public Property ProjectNumber() As String
        Get
            Return _ProjectNumber
        End Get
        Set(ByVal value As String)
            _ProjectNumber = value
            MyBase.OnPropertyChanged("ProjectNumber")
        End Set
    End Property
    ''' <summary>
    ''' Change notifications for this property use the name _Date, matching the property.
    ''' </summary>
    Public Property _Date() As Date
        Get
            Return __Date
        End Get
        Set(ByVal value1 As Date)
            __Date = value1
            MyBase.OnPropertyChanged("_Date")
        End Set
    End Property
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal value As String)
            _CompanyName = value
            MyBase.OnPropertyChanged("CompanyName")
        End Set
    End Property
    Public Property Engineer() As String
        Get
            Return _Engineer
        End Get
        Set(ByVal value As String)
            _Engineer = value
            MyBase.OnPropertyChanged("Engineer")
        End Set
    End Property

    Public Property Checker() As String
        Get
            Return _Checker
        End Get
        Set(ByVal value As String)
            _Checker = value
            MyBase.OnPropertyChanged("Checker")
        End Set
    End Property
    Public Property Supervisor() As String
        Get
            Return _Supervisor
        End Get
        Set(ByVal value As String)
            _Supervisor = value
            MyBase.OnPropertyChanged("Supervisor")
        End Set
    End Property
    Public Property ModelName() As String
        Get
            Return _ModelName
        End Get
        Set(ByVal value As String)
            _ModelName = value
            MyBase.OnPropertyChanged("ModelName")
        End Set
    End Property

    Public Property ModelDescription() As String
        Get
            Return _ModelDescription
        End Get
        Set(ByVal value As String)
            _ModelDescription = value
            MyBase.OnPropertyChanged("ModelDescription")
        End Set
    End Property

    Public Property RevisionNumber() As String
        Get
            Return _RevisionNumber
        End Get
        Set(ByVal value As String)
            _RevisionNumber = value
            MyBase.OnPropertyChanged("RevisionNumber")
        End Set
    End Property

    Public Property IssueNumber() As String
        Get
            Return _IssueNumber
        End Get
        Set(ByVal value As String)
            _IssueNumber = value
            MyBase.OnPropertyChanged("IssueNumber")
        End Set
    End Property

    Public Sub New()
        ' Now includes the time of day, so two instances created moments apart are not DeepEquals
        ' until the date is copied across, as Clone does.
        _Date = Now
    End Sub

    Public Function Clone() As ProjectInformation
        Dim res As New ProjectInformation
        With res
            .Checker = Checker
            .ClientName = ClientName
            .CompanyName = CompanyName
            .Engineer = Engineer
            .IssueNumber = IssueNumber
            .ModelDescription = ModelDescription
            .ModelName = ModelName
            .ProjectName = ProjectName
            .ProjectNumber = ProjectNumber
            ' Copying the date keeps the clone DeepEquals to the original instead of stamped with
            ' its own creation time.
            ._Date = _Date
            .RevisionNumber = RevisionNumber
            .Supervisor = Supervisor
        End With
        Return res
    End Function

    Public Function DeepEquals(v As ProjectInformation) As Boolean Implements GeneralTools.IDeepEquals(Of ProjectInformation).DeepEquals
        With v
            ' VB's string <> treats Nothing and an empty string as equal, so an unset field
            ' matches a cleared one. Dates are compared to the tick, with the time of day
            ' included.
            If .Checker <> Checker OrElse _
                    .ClientName <> ClientName OrElse _
                    .CompanyName <> CompanyName OrElse _
                    .Engineer <> Engineer OrElse _
                    .IssueNumber <> IssueNumber OrElse _
                   .ModelDescription <> ModelDescription OrElse _
                    .ModelName <> ModelName OrElse _
                    .ProjectName <> ProjectName OrElse _
                    .ProjectNumber <> ProjectNumber OrElse _
                    ._Date <> _Date OrElse _
                    .RevisionNumber <> RevisionNumber OrElse _
                    .Supervisor <> Supervisor Then Return False
        End With
        Return True
    End Function
End Class
