' Declares menu and toolbar items of the main form, picks the drawing control that belongs to the
' selected tab, and keeps the window title in step with the open file name and the unsaved-changes
' flag. Both the file-name and change-flag setters store their value first and then rebuild the
' title, so the title follows any assignment to either. Option Compare Text makes string
' comparisons in this file ignore case.
Option Compare Text

Imports CommonClasses
Imports GeometricEntities
Imports GeneralTools
Imports Results
Imports StructuralModel
Imports DrawControl

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the class attach to these items through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem69 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton56 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FrameTooltipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddNewResponseSpectrumFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewTimeHistoryFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem71 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddNewLoadCaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewLoadCombinationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinearStaticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NonlinearStaticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandardToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromFileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserDefinedToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RampToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TriangularToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SawtoothToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CosineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserDefinedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResponseSpectrumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeHistoryToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton57 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem72 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem73 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem74 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NetworkglobalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalNetworkLicenseSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private ReadOnly Property GetActiveControl As UserControl1
        Get
            ' The tab index maps straight to one drawing control. Any other index, such as -1 when
            ' no tab is selected, matches no case, so the property returns Nothing and callers
            ' must allow for that.
            Select Case TabControl2.SelectedIndex
                Case 0
                    Return UserControl11
                Case 1
                    Return UserControl12
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Assigning this flag, even to its current value, redraws the title so the unsaved marker
    ''' appears or disappears at once.
    ''' </summary>
    Private Property ChangesTookPlace As Boolean
        Get
            Return _ChangesTookPlace
        End Get
        Set(value As Boolean)
            ' The backing field is stored before updateFormText runs, because that method reads
            ' the flag through this property.
            _ChangesTookPlace = value
            updateFormText()
        End Set
    End Property

    'property for current filename and displayed mainform text
    Public Property currentFileName As String
        Get
            Return _currentFileName
        End Get
        Set(value As String)
            ' The field is set before the refresh because updateFormText reads _currentFileName
            ' directly.
            _currentFileName = value
            updateFormText()
        End Set
    End Property

    Private Sub updateFormText()

        ' In Visual Basic a Nothing string compares equal to "", so a file name that was never set
        ' also shows the bare title.
        Select Case _currentFileName
            Case Is = ""
                Me.Text = MainformText
            Case Else
                ' With file name "model" and unsaved changes the title becomes MainformText & " -
                ' [model*]". Once the flag is cleared it becomes " - [model]", with the star
                ' placed inside the brackets.
                If ChangesTookPlace Then
                    Me.Text = MainformText & " - [" & _currentFileName & "*]"
                Else
                    Me.Text = MainformText & " - [" & _currentFileName & "]"
                End If
        End Select
    End Sub

End Class
