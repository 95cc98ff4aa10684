''' <summary>
''' The view preferences (Settings > Preferences...): colours, fonts, sizes and the grid distance of
''' a copy of the given options, in a property grid; Options is the copy.
''' </summary>
Public Class PreferencesForm
    Inherits DataDialog

    Public ReadOnly Options As CommonClasses.UserViewOptions
    Friend ReadOnly Grid As New PropertyGrid With {.Size = New Size(540, 600)}
    Private ReadOnly LengthUnit As CommonClasses.UnitsEnums.Length

    Public Sub New(options As CommonClasses.UserViewOptions, lengthUnit As CommonClasses.UnitsEnums.Length)
        Text = "Preferences"
        Me.Options = options.Clone
        Me.LengthUnit = lengthUnit
        Grid.SelectedObject = Me.Options
        Table.Controls.Add(Grid, 0, 0)
    End Sub

    ''' <summary>
    ''' The grid distance follows the rule of the toolbar's grid-distance box.
    ''' </summary>
    Protected Overrides Sub Accept()
        If Not Form1.GridDistanceIsValid(Options.GridDistance, LengthUnit) Then Refuse(Grid, "Grid distance should be above 1 mm and at most 100 m!")
    End Sub

End Class
