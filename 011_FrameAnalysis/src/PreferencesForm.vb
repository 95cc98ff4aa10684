''' <summary>
''' The view preferences (Settings > Preferences...): colours, fonts, sizes and the grid distance of
''' a copy of the given options, in a property grid; Options is the copy.
''' </summary>
Public Class PreferencesForm
    Inherits DataDialog

    Public ReadOnly Options As CommonClasses.UserViewOptions
    Friend ReadOnly Grid As New PropertyGrid With {.Size = New Size(540, 600)}

    Public Sub New(options As CommonClasses.UserViewOptions)
        Text = "Preferences"
        Me.Options = options.Clone
        Grid.SelectedObject = Me.Options
        Table.Controls.Add(Grid, 0, 0)
        Table.SetColumnSpan(Grid, 3)
    End Sub

End Class
