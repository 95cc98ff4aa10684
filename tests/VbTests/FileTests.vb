Imports System.IO

' The File menu and undo/redo from the program's start (tests/StartHelper/FileScenarios.vb).
Public Class FileTests

    ''' <summary>
    ''' The scenarios print the model in this text form, and the tests look for it as a substring of
    ''' their output.
    ''' </summary>
    Private Const Truss As String = "nodes (0,0)XY (2,2) (4,0)Y frames 1-2 2-3"

    ' Makes the truss and saves it at the exit prompt in a first run, then runs the scenario in a second start.
    Private Shared Function AfterSaving(scenario As String) As String
        ' Both runs share the same new home, so the second start finds the project and recent list
        ' the first one saved.
        Dim home = ProgramHost.NewHome()
        Try
            Dim first = ProgramHost.RunScenario("FileScenarios.MakeSaveAndExit", home)
            Assert.Contains("saved: True", first)
            Assert.Contains("model: " & Truss, first)
            Assert.Contains("closed: True", first)
            ' The second run's output is evaluated before the Finally deletes the home folder, and
            ' the folder is removed even when an assert fails.
            Return ProgramHost.RunScenario(scenario, home)
        Finally
            Directory.Delete(home, True)
        End Try
    End Function

    <Fact>
    Public Sub SaveCloseStartAgainOpen_GivesTheSameModel()
        Dim output = AfterSaving("FileScenarios.OpenSaved")
        ' The title must end with the saved file's path in brackets, under a projects folder.
        Assert.Matches("title: .* - \[.*/projects/truss\.2df\]", output)
        Assert.Contains("model: " & Truss, output)
    End Sub

    <Fact>
    Public Sub AnalysedProject_SavedAndOpened_ShowsItsResultsAgain()
        Dim output = ProgramHost.RunScenario("FileScenarios.AnalyseSaveAndOpen")
        Assert.Contains("new: results tab False", output)
        Assert.Contains("opened: results tab True, delete results shown True, cases Load case 1|Self weight, analysed True", output)
    End Sub

    <Fact>
    Public Sub OpenRecentProject_OpensTheSavedProject()
        Dim output = AfterSaving("FileScenarios.OpenRecent")
        ' Carriage returns are stripped so the trailing line feed matches whatever line ending the
        ' helper writes; the line feed right after the path means the recent list holds only these
        ' two entries.
        Assert.Matches("recent: Untitled, \[.*/projects/truss\.2df\]" & vbLf, output.Replace(vbCr, ""))
        Assert.Matches("title: .*truss\.2df\]", output)
        Assert.Contains("model: " & Truss, output)
    End Sub

    <Fact>
    Public Sub SaveAs_WritesTheModelUnderTheNewName()
        Dim output = ProgramHost.RunScenario("FileScenarios.SaveAsNewName")
        Assert.Matches("files: True True, title: .*/projects/b\.2df\]", output)
        Assert.Contains("b reads back as the model: True", output)
        ' b.2df is listed before a.2df, so the latest file saved comes first.
        Assert.Matches("recent: Untitled, \[.*/b\.2df\] \| Untitled, \[.*/a\.2df\]", output)
    End Sub

    <Fact>
    Public Sub New_AsksToSaveOnlyAfterChanges_AndDiscardsThem()
        Dim output = ProgramHost.RunScenario("FileScenarios.NewDiscards")
        ' Splitting on "message: " and skipping the text before the first one leaves one piece per
        ' message shown, and Single requires exactly one save prompt.
        Assert.Single(output.Split(New String() {"message: "}, StringSplitOptions.None).Skip(1))
        ' The prompt follows straight after the model before New, so it is shown while the changes
        ' are still there.
        Assert.Contains("before: " & Truss & vbLf & "message: Do you want to save changes to a new file?", output.Replace(vbCr, ""))
        ' After the changes are discarded, the model has no nodes or frames but keeps its two
        ' materials.
        Assert.Contains("after: nodes  frames , materials 2", output)
    End Sub

    <Fact>
    Public Sub ExportToTextThenImport_GivesTheSameModel()
        Dim output = ProgramHost.RunScenario("FileScenarios.ExportImport")
        Assert.Contains("imported: " & Truss, output)
        Assert.Contains("exported again, the same text: True", output)
    End Sub

    <Fact>
    Public Sub CapturePicture_SavesAnImageOfTheCanvas()
        Dim output = ProgramHost.RunScenario("FileScenarios.CapturePicture")
        ' The back-references \1 and \2 force the picture's width and height to equal the
        ' canvas's.
        Assert.Matches("picture: True (\d+)x(\d+), canvas \1x\2", output)
        Assert.Contains("frame drawn: True, empty points alike: True", output)
        ' The line feed after 1 stops a larger count such as 10 from also matching.
        Assert.Contains("saved, opened, a click selects: 1" & vbLf, output.Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub OpenSampleProject_FromTheSamplesANewUserGets()
        Dim output = ProgramHost.RunScenario("FileScenarios.OpenSample")
        Assert.Contains("samples: Pratt truss bridge.2df | Roof truss.2df", output)
        Assert.Contains("title: 2D Frame Analysis, Truss Edition, project: Roof truss", output)
        Assert.Contains("model: nodes (0,0)XY (4,0) (8,0)Y (2,1) (4,2) (6,1) frames", output)
        Assert.Contains("loads: 0 0 0 -10 -10 -10", output)
    End Sub

    <Fact>
    Public Sub NewFromTemplate_OpensTheChosenTemplate()
        Dim output = ProgramHost.RunScenario("FileScenarios.NewFromTemplate")
        Assert.Contains("templates: Blank model | Pratt truss | Warren truss", output)
        Assert.Contains("model: nodes (0,0)XY (3,0) (6,0) (9,0) (12,0)Y (3,3) (6,3) (9,3) frames 1-2 2-3 3-4 4-5 1-6", output)
    End Sub

    <Fact>
    Public Sub UndoTwiceRedoOnce_AfterThreeEdits()
        Dim output = ProgramHost.RunScenario("FileScenarios.UndoRedo")
        Assert.Contains("start: undo False/False, redo False/False", output)
        Assert.Contains("after 3 edits: nodes (0,0)XY (2,2) (4,0) frames 1-2 2-3, undo True/True, redo False/False", output)
        ' Two undos after three edits must give the model exactly as it was after the first edit,
        ' and redo becomes available.
        Assert.Contains("undone twice: nodes (0,0) (2,2) frames 1-2, as after the first edit: True, undo True/True, redo True/True", output)
        ' One redo then gives the state after the second edit, and both undo and redo stay
        ' available.
        Assert.Contains("redone once: nodes (0,0) (2,2) (4,0) frames 1-2 2-3, as after the second edit: True, undo True/True, redo True/True", output)
    End Sub

    <Fact>
    Public Sub Exit_AsksToSaveChanges_AndWritesTheSettingsFiles()
        ' Carriage returns are removed once here, so the multi-line Contains checks below can
        ' match on line feeds alone.
        Dim output = ProgramHost.RunScenario("FileScenarios.ExitAsksToSave").Replace(vbCr, "")
        Assert.Contains("settings files before: 0", output)
        ' Answering the first prompt leaves the window open, and no settings files are written.
        Assert.Contains("message: Do you want to save changes to a new file?" & vbLf & "closed: False", output)
        ' The second prompt closes the program, which then writes all three settings files.
        Assert.Contains("message: Do you want to save changes to a new file?" & vbLf & "closed: True, settings files: 3", output)
    End Sub

End Class
