Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

' The project file: the model as its classes are made to be stored, through the BinaryFormatter
' that the program also uses for its own settings files.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend Shared Function ReadModel(fileName As String) As StructuralModel.StructuralModel
        Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
            Return CType(New BinaryFormatter().Deserialize(stream), StructuralModel.StructuralModel)
        End Using
    End Function

    Private Sub WriteModel(fileName As String)
        Using stream As New FileStream(fileName, FileMode.Create)
            Dim formatter As New BinaryFormatter
            formatter.Serialize(stream, Model)
        End Using
    End Sub

    Public Sub OpenFile(fileName As String, isSample As Boolean)
        Model = ReadModel(fileName)
        ActionsAfterLoadingModel()
        Model.SyncFramesCablesAndNodesWithLoads()
        SendUnitsTypeToControls()
        UserControl11.FullZoom(True)
        UserControl12.FullZoom(True)
        currentFileName = If(isSample, "", fileName)
        ChangesTookPlace = False
        UndoRedoList.Clear()
        UndoRedoListChanges.Clear()
        FillUndoRedoList(Model.Clone(False), "")
        EnableDisableUndoRedoButtons()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If currentFileName = "" Then
            SaveAsToolStripMenuItem_Click(sender, e)
            Exit Sub
        End If
        WriteModel(currentFileName)
        ChangesTookPlace = False
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        saveAs_okCLicked = SaveFileDialog1.ShowDialog(Me) = DialogResult.OK
        If Not saveAs_okCLicked Then Exit Sub
        WriteModel(SaveFileDialog1.FileName)
        currentFileName = SaveFileDialog1.FileName
        ChangesTookPlace = False
    End Sub

End Class
