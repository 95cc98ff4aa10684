' Handles part of the main window's toolbar and menu commands for a 2D frame model: resetting
' stored preferences, opening help and web pages, switching grid, axes, ruler and snap drawing
' options, showing cursor coordinates, and arming the drawing control's input modes for frame
' elements, supports, springs, loads, labels and dimension lines. Most mode handlers share one
' sequence on UserControl11.Flags: remember the target flag, call CancelActions, put the flag
' back, then either invert it or set it to True, and prompt the user through ShowUserInfo. The
' points and nodes themselves are picked later by the drawing control. The material and section
' deletion routines remove the selected rows that the model does not use, refill the grid, report
' the names still in use and reselect a nearby row. Option Compare Text makes every string
' equality test in this file ignore case, which matters for the toolbar tag check and for matching
' names against used materials and sections.
Option Compare Text

Imports StructuralModel
Imports DrawControl
Imports CommonClasses
Imports GeneralTools
Imports SectionAnalysis
Imports System.IO
Imports System.ComponentModel
Imports Results
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Identifies directories and files used to save settings
    Public UserViewOptionsFileName As String
    ''' <summary>
    ''' Paths of the stored units file and the recent-projects file. ResetToFactoryDefaultSettings
    ''' deletes each of these files that exists, so the paths must be set before a reset runs.
    ''' </summary>
    Public UnitsFileName As String
    Public RecentProjectsFileName As String

    ''' <summary>
    ''' The status strip and its second label show the cursor coordinates that WriteMouseCords
    ''' writes.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Checkable buttons whose state is copied onto the active drawing control. Button 8 sets the
    ''' grid, 9 the ruler, 10 snap-to-grid and 13 the axes, and ToolStripTextBox1 holds the grid
    ''' spacing.
    ''' </summary>
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox


#Region "** Private declarations **"

#End Region

#Region " Resets to user options to factory defauls "

    ''' <summary>
    ''' Asks for confirmation, then deletes the saved view-option, recent-project and units files.
    ''' It switches the model to metric units and converts all data, restores default view options,
    ''' redraws both drawing controls and writes "false" to the stored startup preferences.
    ''' Answering No leaves everything unchanged.
    ''' </summary>
    Private Sub ResetToFactoryDefaultSettings()
        ' Captured so the reset leaves the project's modified flag as it was, whatever
        ' PossibleModelChange and the other update calls set it to. It is written back after the
        ' If block for both answers.
        Dim oldChangesTookPlace As Boolean = ChangesTookPlace
        Dim response As DialogResult = MessageBox.Show("Reset will delete all user settings (units, color, view options, toolbars etc.) to their default values, continue?", "Confirm reset", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If response = Windows.Forms.DialogResult.Yes Then

            ' Only files that exist are deleted, so a reset works even when none of these files
            ' has been written yet. Until they are saved again, the defaults apply.
            If File.Exists(UserViewOptionsFileName) Then File.Delete(UserViewOptionsFileName)
            If File.Exists(RecentProjectsFileName) Then File.Delete(RecentProjectsFileName)
            If File.Exists(UnitsFileName) Then File.Delete(UnitsFileName)
            ' The clone must be taken before Set_Metric_Units changes the units in place.
            ' ConvertAllData needs both the old and the new unit sets to rescale the stored
            ' values.
            Dim oldUnits As Units = Model.units.Clone
            Model.units.Set_Metric_Units()
            Model.units.ResetDisplayProperties()
            Model.ConvertAllData(oldUnits, Model.units)

            ' These assignments come after ResetToDefaultValues so they override it: grid spacing
            ' 1.0, two decimal places for unitless values, and trailing zeros kept.
            Model.UserViewOptions.ResetToDefaultValues()
            Model.UserViewOptions.GridDistance = 1.0
            Model.units.UnitlessValuesDisplay.DecimalPlaces = 2
            Model.units.UnitlessValuesDisplay.SupressTrailingZeros = False


            ' The forms are refilled and both views re-zoomed only after the conversion and the
            ' new view options, so they display the converted values.
            FillAllInformationData()
            UserControl11.FullZoom(True)
            UserControl11.Refresh()
            UserControl12.FullZoom(True)
            UserControl12.Refresh()
            ' Writes through the Visual Basic registry settings under the application name and the
            ' Preferences section. Each of the five stored preferences goes back to the string
            ' "false".
            SaveSetting("2D Frame Analysis", "Preferences", "Do not show model locked", "false")
            SaveSetting("2D Frame Analysis", "Preferences", "Do not Show Template Startup", "false")
            SaveSetting("2D Frame Analysis", "Preferences", "Do not check for updates at startup", "false")
            SaveSetting("2D Frame Analysis", "Preferences", "Auto hide Analysis form", "false")
            SaveSetting("2D Frame Analysis", "Preferences", "Do not show load combo deformed shape msg", "false")
            ' The flag is raised only while SendUnitsTypeToControls runs and is lowered straight
            ' after, so it does not stay set for later code.
            dontShowLoadComboMsg = True
            SendUnitsTypeToControls()
            dontShowLoadComboMsg = False
            ' Lets the rest of the form react to the converted model. Its effect on
            ' ChangesTookPlace is undone by the restore below.
            PossibleModelChange()
        End If
        ChangesTookPlace = oldChangesTookPlace
    End Sub

#End Region

    ''' <summary>
    ''' Pressing F1 on the form lands here. The help topic depends on which tab is selected.
    ''' </summary>
    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpRequest()
    End Sub

    ''' <summary>
    ''' Opens the compiled help file from the application's startup folder. Tab index 0 opens the
    ''' general topic and every other index opens the results-toolbar topic.
    ''' </summary>
    Private Sub HelpRequest()
        If TabControl2.SelectedIndex = 0 Then
            Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "GENERAL.html")
        Else
            Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Results-page-toolbar.html")
        End If
    End Sub

#Region " Drawing related toolstrip buttons "

    ''' <summary>
    ''' Opens the product web page in the default browser through the shell. The model is not
    ''' touched.
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem52.Click
        System.Diagnostics.Process.Start("https://www.lantarex.com/2d-frame-analysis.html")
    End Sub

    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        ' Runs the update check on request from the help menu. What the two flags mean is decided
        ' inside CheckForUpdates.
        CheckForUpdates(False, True)
    End Sub

    Private Sub ToolStripMenuItem55_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem55.Click
        ' Opens the worked-examples PDF through the shell's default handler for web addresses.
        System.Diagnostics.Process.Start("https://www.lantarex.com/Downloads/2D Frame Analysis - Worked Examples.pdf")
    End Sub

    ''' <summary>
    ''' This handler and the next two only open external pages through the shell. They do not touch
    ''' the model or the drawing state.
    ''' </summary>
    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        System.Diagnostics.Process.Start("https://www.facebook.com")
    End Sub

    Private Sub ToolStripMenuItem47_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem47.Click
        System.Diagnostics.Process.Start("https://www.youtube.com")
    End Sub

    Private Sub ToolStripMenuItem48_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem48.Click
        System.Diagnostics.Process.Start("https://twitter.com")
    End Sub

    ''' <summary>
    ''' Each drawing-option button copies its own Checked state instead of inverting a stored value,
    ''' so the button and the control always agree after a click. GetActiveControl chooses which of
    ''' the two drawing controls changes, and Refresh redraws it with the new setting.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton10.Click
        GetActiveControl.DrawingParams.SnapToGrid = ToolStripButton10.Checked
        GetActiveControl.Refresh()
    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        GetActiveControl.DrawingParams.DrawAxes = ToolStripButton13.Checked
        GetActiveControl.Refresh()
    End Sub

    ''' <summary>
    ''' The grid toggle also calls setBottomToolStripObjectVisibility, unlike the other drawing
    ''' options, so the bottom toolbar can update for the new grid state.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton8.Click
        GetActiveControl.DrawingParams.DrawGrid = ToolStripButton8.Checked
        GetActiveControl.Refresh()
        setBottomToolStripObjectVisibility()
    End Sub

    Private Sub ToolStripButton9_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton9.Click
        GetActiveControl.DrawingParams.DrawRuler = ToolStripButton9.Checked
        GetActiveControl.Refresh()
    End Sub

    ''' <summary>
    ''' Runs only after Validating has let focus leave, so CDbl here sees text that passed both the
    ''' numeric test and the range test. The spacing is stored on the model's shared view options
    ''' before the active view redraws.
    ''' </summary>
    Private Sub ToolStripTextBox1_Validated(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.Validated
        Model.UserViewOptions.GridDistance = CDbl(ToolStripTextBox1.Text)
        GetActiveControl.Refresh()
    End Sub

    ''' <summary>
    ''' Setting Cancel keeps focus in the box until the text is valid. OrElse skips CDbl when the
    ''' text is not numeric. The range test reads the value in the model's current length unit: 0.5
    ''' passes when the unit is metres but fails when it is millimetres, because 0.5 mm is not above
    ''' 1 mm.
    ''' </summary>
    Private Sub ToolStripTextBox1_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ToolStripTextBox1.Validating
        If Not IsNumeric(ToolStripTextBox1.Text) OrElse Not GridDistanceIsValid(CDbl(ToolStripTextBox1.Text), Model.units.Length) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' The grid distance rule of the toolbar box and the preferences: the spacing must be above
    ''' 1 mm and at most 100 m, whatever the display unit. With metres as the unit, 0.001 (1 mm)
    ''' and 150 are rejected and 0.5 is accepted.
    ''' </summary>
    Friend Shared Function GridDistanceIsValid(value As Double, unit As UnitsEnums.Length) As Boolean
        Return UnitsConverter.ConvertLength(value, unit, UnitsEnums.Length.mm) > 1 AndAlso UnitsConverter.ConvertLength(value, unit, UnitsEnums.Length.m) <= 100
    End Function

    ''' <summary>
    ''' Both drawing controls raise CordsChanged into the same writer, so the status bar shows
    ''' coordinates from whichever view the mouse is over.
    ''' </summary>
    Private Sub Control1_MouseCoordinates(x As Double, y As Double) Handles UserControl11.CordsChanged
        WriteMouseCords(x, y)
    End Sub

    Private Sub Control2_MouseCoordinates(x As Double, y As Double) Handles UserControl12.CordsChanged
        WriteMouseCords(x, y)
    End Sub

    ''' <summary>
    ''' Formats x and y as length values through the model's units, with the length unit string
    ''' placed straight after each number and the two parts joined by " , ". StatusStrip1.Refresh
    ''' repaints the strip at once instead of waiting for a queued paint while mouse events keep
    ''' arriving.
    ''' </summary>
    Private Sub WriteMouseCords(x As Double, y As Double)
        Dim s As String = "x= " & Model.units.ConvertToString(x, Units.ValueType.Length) & Model.units.Length_string & " , y= " & Model.units.ConvertToString(y, Units.ValueType.Length) & Model.units.Length_string
        ToolStripStatusLabel2.Text = s
        StatusStrip1.Refresh()
    End Sub

    Private Sub ToolStripButton64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton64.Click, DrawLabelToolStripMenuItem.Click
        ' The tool's own flag is saved before CancelActions and put back after it, so the
        ' inversion below acts on the state the tool had before the click. A first click turns the
        ' label tool on; a second click while it is on turns it off.
        Dim temp As Boolean = UserControl11.Flags.bAddingLabel
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingLabel = temp
        UserControl11.Flags.bAddingLabel = Not UserControl11.Flags.bAddingLabel

        ' The prompt appears only when the mode was switched on. Switching the mode off leaves the
        ' status message as it is.
        If UserControl11.Flags.bAddingLabel Then
            ShowUserInfo("Label: Specify arrow location.")
        End If

        ' Redraws the main drawing control so it reflects the new input mode.
        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle sequence, for horizontal linear dimension lines. It is reached from both the
    ''' toolbar button and the menu item.
    ''' </summary>
    Private Sub ToolStripButton36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton36.Click, DrawLinearDimensionLineToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.InsertCustomDimensionLine_Linear_Horizontal
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.InsertCustomDimensionLine_Linear_Horizontal = temp

        UserControl11.Flags.InsertCustomDimensionLine_Linear_Horizontal = Not UserControl11.Flags.InsertCustomDimensionLine_Linear_Horizontal

        If UserControl11.Flags.InsertCustomDimensionLine_Linear_Horizontal Then
            ShowUserInfo("Linear Horizontal Dimension Line: Specify start point.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Vertical counterpart of the handler above, with the same save, cancel, restore and invert
    ''' steps.
    ''' </summary>
    Private Sub ToolStripButton35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton35.Click, ToolStripMenuItem51.Click
        Dim temp As Boolean = UserControl11.Flags.InsertCustomDimensionLine_Linear_Vertical
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.InsertCustomDimensionLine_Linear_Vertical = temp
        UserControl11.Flags.InsertCustomDimensionLine_Linear_Vertical = Not UserControl11.Flags.InsertCustomDimensionLine_Linear_Vertical

        If UserControl11.Flags.InsertCustomDimensionLine_Linear_Vertical Then
            ShowUserInfo("Linear Vertical Dimension Line: Specify start point.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles the general linear dimension-line mode. The prompt asks for the start point, the
    ''' first of the points the control collects.
    ''' </summary>
    Private Sub ToolStripButton38_Click(sender As Object, e As EventArgs) Handles ToolStripButton38.Click, ToolStripMenuItem66.Click
        Dim temp As Boolean = UserControl11.Flags.InsertCustomDimensionLine_Linear
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.InsertCustomDimensionLine_Linear = temp
        UserControl11.Flags.InsertCustomDimensionLine_Linear = Not UserControl11.Flags.InsertCustomDimensionLine_Linear

        If UserControl11.Flags.InsertCustomDimensionLine_Linear Then
            ShowUserInfo("Linear Dimension Line: Specify start point.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles the radial dimension-line mode, whose first pick is the centre point rather than a
    ''' start point.
    ''' </summary>
    Private Sub ToolStripButton39_Click(sender As Object, e As EventArgs) Handles ToolStripButton39.Click, DrawRadialDimensionLineToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.InsertCustomDimensionLine_Radial
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.InsertCustomDimensionLine_Radial = temp
        UserControl11.Flags.InsertCustomDimensionLine_Radial = Not UserControl11.Flags.InsertCustomDimensionLine_Radial

        If UserControl11.Flags.InsertCustomDimensionLine_Radial Then
            ShowUserInfo("Radial Dimension Line: Specify center point.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles the mode in which the next dimension line the user picks is modified.
    ''' </summary>
    Private Sub ToolStripButton40_Click(sender As Object, e As EventArgs) Handles ToolStripButton40.Click, ToolStripMenuItem45.Click
        Dim temp As Boolean = UserControl11.Flags.ModifyDimLine
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.ModifyDimLine = temp
        UserControl11.Flags.ModifyDimLine = Not UserControl11.Flags.ModifyDimLine

        If UserControl11.Flags.ModifyDimLine Then
            ShowUserInfo("Choose dimension line to modify.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles the mode for moving a label's text. The following handler does the same for the
    ''' label's arrow.
    ''' </summary>
    Private Sub ToolStripButton66_Click(sender As Object, e As EventArgs) Handles ToolStripButton66.Click, ToolStripMenuItem38.Click
        Dim temp As Boolean = UserControl11.Flags.ModifyLabel_LabelLocation
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.ModifyLabel_LabelLocation = temp
        UserControl11.Flags.ModifyLabel_LabelLocation = Not UserControl11.Flags.ModifyLabel_LabelLocation

        If UserControl11.Flags.ModifyLabel_LabelLocation Then
            ShowUserInfo("Choose label to modify its text location.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Arrow-location counterpart of the label-text handler, sharing the same toggle sequence.
    ''' </summary>
    Private Sub ToolStripButton67_Click(sender As Object, e As EventArgs) Handles ToolStripButton67.Click, ToolStripMenuItem34.Click
        Dim temp As Boolean = UserControl11.Flags.ModifyLabel_ArrowLocation
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.ModifyLabel_ArrowLocation = temp
        UserControl11.Flags.ModifyLabel_ArrowLocation = Not UserControl11.Flags.ModifyLabel_ArrowLocation

        If UserControl11.Flags.ModifyLabel_ArrowLocation Then
            ShowUserInfo("Choose label to modify its arrow location.")
        End If

        UserControl11.Refresh()
    End Sub

    ''' <summary>
    ''' Only the item tagged tsbMoveSelected reacts, and under Option Compare Text the tag match
    ''' ignores case. Unlike the other tools, it flips bMove directly without CancelActions, so
    ''' other active modes are left as they are.
    ''' </summary>
    Private Sub ToolStrip3_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        If e.ClickedItem.Tag = "tsbMoveSelected" Then
            UserControl11.Flags.bMove = Not UserControl11.Flags.bMove
        End If
    End Sub

#End Region

#Region " Adding frame elements "

    ''' <summary>
    ''' Frame tools use the same toggle sequence but do not call Refresh. The four frame handlers
    ''' differ only in which fixed or pinned end combination they arm.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click, FixedFixedToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingFrameFixed
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingFrameFixed = temp

        UserControl11.Flags.bAddingFrameFixed = Not UserControl11.Flags.bAddingFrameFixed

        If UserControl11.Flags.bAddingFrameFixed Then
            ShowUserInfo("Choose starting point of frame element.")
        End If
    End Sub


    ''' <summary>
    ''' Toggles cable input like the frame tools, but shows no prompt.
    ''' </summary>
    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingCable
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingCable = temp

        UserControl11.Flags.bAddingCable = Not UserControl11.Flags.bAddingCable

    End Sub

    ''' <summary>
    ''' Fixed-pinned frame mode, reached from two menu items, with the same toggle and prompt as the
    ''' fixed-fixed tool.
    ''' </summary>
    Private Sub SdfsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SdfsToolStripMenuItem.Click, FixedPinnedToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingFrameFixedPinned
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingFrameFixedPinned = temp

        UserControl11.Flags.bAddingFrameFixedPinned = Not UserControl11.Flags.bAddingFrameFixedPinned

        If UserControl11.Flags.bAddingFrameFixedPinned Then
            ShowUserInfo("Choose starting point of frame element.")
        End If
    End Sub

    ''' <summary>
    ''' Pinned-fixed frame mode, with the same save, cancel, restore and invert sequence.
    ''' </summary>
    Private Sub DfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DfToolStripMenuItem.Click, PinnedFixedToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingFramePinnedFixed
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingFramePinnedFixed = temp

        UserControl11.Flags.bAddingFramePinnedFixed = Not UserControl11.Flags.bAddingFramePinnedFixed

        If UserControl11.Flags.bAddingFramePinnedFixed Then
            ShowUserInfo("Choose starting point of frame element.")
        End If

    End Sub

    ''' <summary>
    ''' Pinned-pinned frame mode, the last of the four frame end combinations.
    ''' </summary>
    Private Sub GfhToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GfhToolStripMenuItem.Click, PinnedPinnedToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingFramePinnedPinned
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingFramePinnedPinned = temp
        UserControl11.Flags.bAddingFramePinnedPinned = Not UserControl11.Flags.bAddingFramePinnedPinned

        If UserControl11.Flags.bAddingFramePinnedPinned Then
            ShowUserInfo("Choose starting point of frame element.")
        End If
    End Sub

#End Region

#Region " Adding supports "

    ''' <summary>
    ''' Support tools restore the saved flag and then overwrite it with True instead of inverting
    ''' it. A second click therefore keeps the mode on, and the prompt is shown on every click.
    ''' </summary>
    Private Sub ToolStripButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingHorizontalRoller
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHorizontalRoller = temp

        UserControl11.Flags.bAddingHorizontalRoller = True
        If UserControl11.Flags.bAddingHorizontalRoller Then
            ShowUserInfo("Choose node to apply support.")
        End If

    End Sub

    ''' <summary>
    ''' Vertical roller support mode. It is always switched on by the click.
    ''' </summary>
    Private Sub ToolStripButton17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton17.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingVerticalRoller
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingVerticalRoller = temp

        UserControl11.Flags.bAddingVerticalRoller = True
        If UserControl11.Flags.bAddingVerticalRoller Then
            ShowUserInfo("Choose node to apply support.")
        End If

    End Sub

    ''' <summary>
    ''' Hinged support mode, switched on the same way as the other supports.
    ''' </summary>
    Private Sub ToolStripButton24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton24.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingHinged
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHinged = temp

        UserControl11.Flags.bAddingHinged = True
        If UserControl11.Flags.bAddingHinged Then
            ShowUserInfo("Choose node to apply support.")
        End If
    End Sub

    ''' <summary>
    ''' Fixed support mode. The chosen node receives the support inside the drawing control.
    ''' </summary>
    Private Sub ToolStripButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton19.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingFixed
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingFixed = temp

        UserControl11.Flags.bAddingFixed = True
        If UserControl11.Flags.bAddingFixed Then
            ShowUserInfo("Choose node to apply support.")
        End If
    End Sub

    ''' <summary>
    ''' Horizontal fixed-roller mode. Here temp is inferred from the flag's type rather than
    ''' declared Boolean.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Dim temp = UserControl11.Flags.bAddingHorizontalFixedRoller
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHorizontalFixedRoller = temp

        UserControl11.Flags.bAddingHorizontalFixedRoller = True
        If UserControl11.Flags.bAddingHorizontalFixedRoller Then
            ShowUserInfo("Choose node to apply support.")
        End If

    End Sub

    ''' <summary>
    ''' Vertical fixed-roller mode, switched on unconditionally like the other support tools.
    ''' </summary>
    Private Sub ToolStripButton25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton25.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingVerticalFixedRoller
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingVerticalFixedRoller = temp

        UserControl11.Flags.bAddingVerticalFixedRoller = True
        If UserControl11.Flags.bAddingVerticalFixedRoller Then
            ShowUserInfo("Choose node to apply support.")
        End If
    End Sub

    ''' <summary>
    ''' Arms support removal. The next node the user picks loses its support, and repeated clicks
    ''' keep the mode on.
    ''' </summary>
    Private Sub ToolStripButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        Dim temp As Boolean = UserControl11.Flags.bClearSupports
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bClearSupports = temp

        UserControl11.Flags.bClearSupports = True
        If UserControl11.Flags.bClearSupports Then
            ShowUserInfo("Choose node to remove support.")
        End If
    End Sub

#End Region

#Region " Adding elastic springs "

    ''' <summary>
    ''' Spring tools follow the set-to-True sequence of the supports. The prompt names the spring
    ''' direction: horizontal here, then vertical and rotational.
    ''' </summary>
    Private Sub XSpringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XSpringToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingHorizontalSpring
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHorizontalSpring = temp

        UserControl11.Flags.bAddingHorizontalSpring = True
        If UserControl11.Flags.bAddingHorizontalSpring Then
            ShowUserInfo("Choose node to add horizontal spring.")
        End If
    End Sub

    ''' <summary>
    ''' Vertical spring mode, identical in sequence to the horizontal one.
    ''' </summary>
    Private Sub YSpringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YSpringToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingVerticalSpring
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingVerticalSpring = temp

        UserControl11.Flags.bAddingVerticalSpring = True
        If UserControl11.Flags.bAddingVerticalSpring Then
            ShowUserInfo("Choose node to add vertical spring.")
        End If
    End Sub

    ''' <summary>
    ''' Rotational spring mode, switched on on every click.
    ''' </summary>
    Private Sub ZSpringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZSpringToolStripMenuItem.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingRotationalSpring
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingRotationalSpring = temp

        UserControl11.Flags.bAddingRotationalSpring = True
        If UserControl11.Flags.bAddingRotationalSpring Then
            ShowUserInfo("Choose node to add rotational spring.")
        End If
    End Sub

#End Region

#Region " Adding loads "

    ''' <summary>
    ''' Load tools also set their flag to True on every click rather than toggling it. Nodal loads
    ''' prompt for a node, and uniform or custom loads prompt for a frame element.
    ''' </summary>
    Private Sub ToolStripButton21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton21.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingVerticalNodalLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingVerticalNodalLoad = temp
        UserControl11.Flags.bAddingVerticalNodalLoad = True
        If UserControl11.Flags.bAddingVerticalNodalLoad Then
            ShowUserInfo("Choose node to apply vertical nodal load.")
        End If
    End Sub

    ''' <summary>
    ''' Horizontal nodal load mode, set on like the vertical one.
    ''' </summary>
    Private Sub ToolStripButton22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton22.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingHorizontalNodalLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHorizontalNodalLoad = temp
        UserControl11.Flags.bAddingHorizontalNodalLoad = True
        If UserControl11.Flags.bAddingHorizontalNodalLoad Then
            ShowUserInfo("Choose node to apply horizontal nodal load.")
        End If
    End Sub

    ''' <summary>
    ''' Nodal moment mode. The next picked node receives the moment.
    ''' </summary>
    Private Sub ToolStripButton23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton23.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingNodalMoment
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingNodalMoment = temp
        UserControl11.Flags.bAddingNodalMoment = True
        If UserControl11.Flags.bAddingNodalMoment Then
            ShowUserInfo("Choose node to apply nodal moment.")
        End If
    End Sub

    ''' <summary>
    ''' Vertical uniform load on a frame element.
    ''' </summary>
    Private Sub ToolStripButton41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton41.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingVerticalUniformFrameLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingVerticalUniformFrameLoad = temp
        UserControl11.Flags.bAddingVerticalUniformFrameLoad = True
        If UserControl11.Flags.bAddingVerticalUniformFrameLoad Then
            ShowUserInfo("Choose frame element to apply vertical uniform load.")
        End If
    End Sub

    ''' <summary>
    ''' Cable load modes are switched on without any prompt to the user.
    ''' </summary>
    Private Sub ToolStripButton51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton51.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingVerticalUniformCableLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingVerticalUniformCableLoad = temp
        UserControl11.Flags.bAddingVerticalUniformCableLoad = True
    End Sub

    ''' <summary>
    ''' Horizontal uniform load on a frame element, with a prompt.
    ''' </summary>
    Private Sub ToolStripButton31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton31.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingHorizontalUniformFrameLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHorizontalUniformFrameLoad = temp
        UserControl11.Flags.bAddingHorizontalUniformFrameLoad = True
        If UserControl11.Flags.bAddingHorizontalUniformFrameLoad Then
            ShowUserInfo("Choose frame element to apply horizontal uniform load.")
        End If

    End Sub

    ''' <summary>
    ''' Horizontal cable load, switched on silently like the vertical cable load.
    ''' </summary>
    Private Sub ToolStripButton33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton33.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingHorizontalUniformCableLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingHorizontalUniformCableLoad = temp
        UserControl11.Flags.bAddingHorizontalUniformCableLoad = True
    End Sub

    ''' <summary>
    ''' Custom frame load mode. The picked element then receives a user-defined load.
    ''' </summary>
    Private Sub ToolStripButton32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton32.Click
        Dim temp As Boolean = UserControl11.Flags.bAddingCustomFrameLoad
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bAddingCustomFrameLoad = temp

        UserControl11.Flags.bAddingCustomFrameLoad = True
        If UserControl11.Flags.bAddingCustomFrameLoad Then
            ShowUserInfo("Choose frame element to apply custom load.")
        End If
    End Sub

    ''' <summary>
    ''' Clear-loads mode accepts either a frame element or a node as the next pick.
    ''' </summary>
    Private Sub ToolStripButton45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton45.Click
        Dim temp As Boolean = UserControl11.Flags.bClearFrameNodalLoads
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bClearFrameNodalLoads = temp

        UserControl11.Flags.bClearFrameNodalLoads = True
        If UserControl11.Flags.bClearFrameNodalLoads Then
            ShowUserInfo("Choose frame element or node to clear loads.")
        End If
    End Sub

#End Region

#Region " Delete Materials and Sections "

    ''' <summary>
    ''' Delegates to DeleteMaterialsFromGrid, so the button shares its guard and confirmation.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DeleteMaterialsFromGrid()
    End Sub

    ''' <summary>
    ''' Removes the selected materials that no element uses, refills the grid, and reports the
    ''' selected names that are still in use. Grid row indexes are used directly as indexes into
    ''' Model.Materials, so this relies on FillMaterials listing the materials in list order.
    ''' </summary>
    Private Sub DeleteMaterialsFromGrid()

        ' Refuses when exactly one material exists, before the user is asked for confirmation.
        If Model.Materials.Count = 1 Then
            MessageBox.Show("At least one material shall be available.", "Cannot delete material", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim response As DialogResult = MessageBox.Show("Are you sure, do you want to delete the selected material(s)?", "Confirm deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If response = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim childarray As New List(Of Integer)

        Dim allText As String = ""
        Dim TextCounter As Integer = 0

        ' Each selected row is matched by its first-column name against the used materials,
        ' ignoring case because of Option Compare Text. Each used match appends the name plus " ,"
        ' and raises the count. A row with no match is queued by its grid index, at most once.
        For Each datarow As DataGridViewRow In DataGridView1.SelectedRows 'get the selected indexes

            Dim MaterialToDelete As String = CStr(datarow.Cells(0).Value)
            Dim found As Boolean = False
            For Each m In Model.GetUsedMaterials.FindAll(Function(x) x.Name = MaterialToDelete)
                allText += MaterialToDelete & " ,"
                TextCounter += 1
                found = True
            Next

            If found = False Then
                If childarray.Contains(datarow.Index) = False Then
                    childarray.Add(datarow.Index)
                End If
            End If
        Next

        ' The first selected row and the scroll offset are read before any removal, because
        ' FillMaterials rebuilds the grid rows.
        Dim selectedindex As Integer = -1 'store parent index so that we can move it later
        Dim selectedScrollingIndex As Integer = 0
        If DataGridView1.SelectedRows.Count > 0 Then
            selectedindex = DataGridView1.SelectedRows(0).Index
            selectedScrollingIndex = DataGridView1.FirstDisplayedScrollingRowIndex
        End If

        ' Indexes are removed in ascending order, and each removal shifts the later items down by
        ' one, so the number already removed is subtracted. Selected rows 1, 3 and 4 become
        ' RemoveAt(1), RemoveAt(2) and RemoveAt(2).
        childarray.Sort()
        Dim arraindex As Integer = 0
        For Each foundindex In childarray
            Model.Materials.RemoveAt(foundindex - arraindex)
            'since the removeat changes the array rearrangment is needed
            arraindex = arraindex + 1
        Next
        FillMaterials()

        ' A nonzero count converts to True. Substring drops the trailing " ,", so used names A and
        ' B become "A ,B", and a count of one selects the singular wording.
        If TextCounter Then
            allText = allText.Substring(0, allText.Length - 2)
            If TextCounter = 1 Then
                Dim Msg As String = "Material " & allText & " cannot be deleted as it is used in the model."
                Dim Title As String = "Cannot delete material"
                MessageBox.Show(Msg, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim Msg As String = "Materials " & allText & " cannot be deleted as they are used in the model."
                Dim Title As String = "Cannot delete materials"
                MessageBox.Show(Msg, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        'move to next index
        If childarray.Count > 0 And selectedindex > -1 And DataGridView1.Rows.Count > 0 Then
            ' Reached only when something was removed and rows remain. The row just above the
            ' first selected one is chosen, capped at the last row: with a first selected row of 5
            ' and 3 rows left, Min(4, 2) selects row 2, and a first selected row of 0 selects row
            ' 0.
            If selectedindex <> 0 Then
                DataGridView1.Rows(Min(selectedindex - 1, DataGridView1.Rows.Count - 1)).Selected = True
                DataGridView1.FirstDisplayedScrollingRowIndex = 0
            Else
                DataGridView1.Rows(0).Selected = True
                DataGridView1.FirstDisplayedScrollingRowIndex = 0
            End If
            ' Puts back the scroll offset saved before deletion, capped at the last row, overriding the reset to 0 above.
            DataGridView1.FirstDisplayedScrollingRowIndex = Min(selectedScrollingIndex, DataGridView1.Rows.Count - 1)
        End If

        ' Called whenever the user confirmed, even when every selected material was in use and
        ' nothing was removed.
        PossibleModelChange()
    End Sub

    ''' <summary>
    ''' Section counterpart of DeleteMaterialsFromGrid. It works on Model.ElementSections,
    ''' DataGridView3 and FillSections with the same guard, confirmation, index shifting, messages
    ''' and reselection.
    ''' </summary>
    Private Sub DeleteSectionsFromGrid()

        ' The model must keep at least one section, so the request stops when exactly one exists.
        If Model.ElementSections.Count = 1 Then
            MessageBox.Show("At least one section shall be available.", "Cannot delete section", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim response As DialogResult = MessageBox.Show("Are you sure, do you want to delete the selected section(s)?", "Confirm deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If response = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim childarray As New List(Of Integer)

        Dim allText As String = ""
        Dim TextCounter As Integer = 0

        For Each datarow As DataGridViewRow In DataGridView3.SelectedRows 'get the selected indexes

            Dim SectionToDelete As String = CStr(datarow.Cells(0).Value)
            Dim found As Boolean = False
            ' Used sections are matched by name from the grid's first column, ignoring case. Only
            ' rows without a match are queued for removal.
            For Each m In Model.GetUsedElementSections.FindAll(Function(x) x.Name = SectionToDelete)
                allText += SectionToDelete & " ,"
                TextCounter += 1
                found = True
            Next
            If found = False Then
                If childarray.Contains(datarow.Index) = False Then
                    childarray.Add(datarow.Index)
                End If
            End If
        Next

        Dim selectedindex As Integer = -1 'store parent index so that we can move it later
        Dim selectedScrollingIndex As Integer = 0
        If DataGridView3.SelectedRows.Count > 0 Then
            selectedindex = DataGridView3.SelectedRows(0).Index
            selectedScrollingIndex = DataGridView3.FirstDisplayedScrollingRowIndex
        End If

        ' Ascending order with the running offset keeps each RemoveAt aimed at the intended
        ' section after earlier removals.
        childarray.Sort()
        Dim arraindex As Integer = 0
        For Each foundindex In childarray
            Model.ElementSections.RemoveAt(foundindex - arraindex)
            'since the removeat changes the array rearrangment is needed
            arraindex = arraindex + 1
        Next
        FillSections()
        ' The same trailing-separator trim and singular or plural wording as for materials.
        If TextCounter Then
            allText = allText.Substring(0, allText.Length - 2)
            If TextCounter = 1 Then
                Dim Msg As String = "Section " & allText & " cannot be deleted as it is used in the model."
                Dim Title As String = "Cannot delete section"
                MessageBox.Show(Msg, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim Msg As String = "Sections " & allText & " cannot be deleted as they are used in the model."
                Dim Title As String = "Cannot delete sections"
                MessageBox.Show(Msg, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        'move to next index
        If childarray.Count > 0 And selectedindex > -1 And DataGridView3.Rows.Count > 0 Then
            ' Selects the row above the first selected one, capped at the last remaining row, or
            ' row 0 when the first selection was at the top.
            If selectedindex <> 0 Then
                DataGridView3.Rows(Min(selectedindex - 1, DataGridView3.Rows.Count - 1)).Selected = True
                DataGridView3.FirstDisplayedScrollingRowIndex = 0
            Else
                DataGridView3.Rows(0).Selected = True
                DataGridView3.FirstDisplayedScrollingRowIndex = 0
            End If
            ' Puts back the scroll offset saved before deletion, capped at the last row, overriding the reset to 0 above.
            DataGridView3.FirstDisplayedScrollingRowIndex = Min(selectedScrollingIndex, DataGridView3.Rows.Count - 1)
        End If
        ' Signals a possible model change after every confirmed deletion attempt.
        PossibleModelChange()
    End Sub

#End Region

End Class
