''' <summary>
''' Project information (Model.ProjectInfo): the dialog edits a copy of the given information and
''' hands it back in ProjectInfo on OK.
''' </summary>
Public Class ProjectInformationForm
    Inherits DataDialog

    Public ProjectInfo As StructuralModel.ProjectInformation
    ''' <summary>
    ''' The text boxes by the name of the property each one edits.
    ''' </summary>
    Friend ReadOnly Boxes As New Dictionary(Of String, TextBox)
    Friend ReadOnly DateBox As DateTimePicker

    Public Sub New(info As StructuralModel.ProjectInformation)
        Text = "Project information"
        ProjectInfo = info.Clone
        For Each field In {"ProjectName|Project name", "ProjectNumber|Project number", "ClientName|Client", "CompanyName|Company",
                           "Engineer|Engineer", "Checker|Checker", "Supervisor|Supervisor", "ModelName|Model name",
                           "ModelDescription|Model description", "RevisionNumber|Revision number", "IssueNumber|Issue number"}
            Dim parts = field.Split("|"c)
            Boxes(parts(0)) = AddRow(parts(1), New TextBox With {.Text = CStr(CallByName(ProjectInfo, parts(0), CallType.Get))})
        Next
        DateBox = AddRow("Date", New DateTimePicker With {.Value = ProjectInfo._Date})
    End Sub

    Protected Overrides Sub Accept()
        For Each box In Boxes
            CallByName(ProjectInfo, box.Key, CallType.Let, box.Value.Text)
        Next
        ProjectInfo._Date = DateBox.Value
    End Sub

End Class
