Imports System.IO

''' <summary>
''' The start-up chooser (also "New from template"): a blank model or one of the templates that the
''' program ships in its Templates folder. OK hands back the chosen model in Model; CheckBox1 is
''' "Show at startup".
''' </summary>
Public Class TemplateForm
    Inherits Form

    Public ProgramMode As Program_Mode
    Public Model As StructuralModel.StructuralModel
    Public isDemo As Boolean
    ''' <summary>
    ''' Load reads this folder, so a caller can point it elsewhere before showing the dialog; when
    ''' the folder does not exist, only "Blank model" is listed.
    ''' </summary>
    Public TemplatesFolder As String = Application.StartupPath & "\Templates"

    Friend WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Friend ReadOnly CheckBox1 As New CheckBox With {.Text = "Show at startup", .AutoSize = True, .Location = New Point(10, 14)}
    Friend WithEvents Button1 As New Button With {.Text = "OK"}
    Friend ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Private ReadOnly Panel1 As New Panel With {.Dock = DockStyle.Bottom, .Height = 50}
    ''' <summary>
    ''' The list runs one behind the ListBox: item 0 is "Blank model", and item i is templateFiles(i
    ''' - 1). It stays empty when the folder is missing.
    ''' </summary>
    Private templateFiles As New List(Of String)

    Public Sub New()
        Text = "New model"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(380, 260)
        Button1.Location = New Point(205, 12)
        Button2.Location = New Point(290, 12)
        Panel1.Controls.AddRange({CheckBox1, Button1, Button2})
        Controls.Add(ListBox1)
        Controls.Add(Panel1)
        AcceptButton = Button1
        CancelButton = Button2
    End Sub

    Private Sub TemplateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ListBox1.Items.Add("Blank model")
        If Directory.Exists(TemplatesFolder) Then
            ' Only *.2df files are listed, sorted by full path, so the order stays the same from
            ' one start to the next.
            templateFiles = Directory.GetFiles(TemplatesFolder, "*.2df").OrderBy(Function(f) f).ToList
        End If
        For Each f In templateFiles
            ListBox1.Items.Add(Path.GetFileNameWithoutExtension(f))
        Next
        ' Starting on "Blank model" means that pressing OK at once returns without reading any
        ' file.
        ListBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Index 0 leaves Model as the caller set it. For example, the third item (index 2) reads
        ' templateFiles(1).
        If ListBox1.SelectedIndex > 0 Then
            Try
                Model = Form1.ReadModel(templateFiles(ListBox1.SelectedIndex - 1))
            Catch ex As Exception
                MessageBox.Show("The template could not be opened: " & ex.Message, "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Leaving without setting DialogResult keeps the dialog open, so the user can pick
                ' another entry.
                Exit Sub
            End Try
        End If
        ' Setting DialogResult closes the modal dialog and hands OK back to the caller.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ' A double click acts as OK on whatever row is selected, the blank model included.
        Button1.PerformClick()
    End Sub
End Class
