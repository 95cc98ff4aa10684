Imports FrameAnalysis

''' <summary>
''' Starts the program's main window as its own start does, in a process of its own, so that the
''' command line holds no project file: answers the demo notice and the template chooser (unticking
''' "Show at startup"), writes what the window then shows, switches the units to US and closes the
''' window. FrameAnalysisStartTests runs it with a fresh HOME and reads what it writes.
''' </summary>
Module StartHelper

    Private Function Rows(grid As DataGridView) As String
        Return String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
    End Function

    Sub Main()
        Dim scenario = Environment.GetEnvironmentVariable("FRAMEANALYSIS_SCENARIO")
        If Not String.IsNullOrEmpty(scenario) Then
            RunScenario(scenario)
            Return
        End If
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form).ToList
                    If TypeOf f Is DemoSplashScreen Then
                        Console.WriteLine("demo notice: " & CType(f, DemoSplashScreen).machineID)
                        f.DialogResult = DialogResult.OK
                    ElseIf TypeOf f Is TemplateForm Then
                        Console.WriteLine("template chooser")
                        CType(f, TemplateForm).CheckBox1.Checked = False
                        f.DialogResult = DialogResult.OK
                    End If
                Next
            End Sub
        answer.Start()

        Dim form As New Form1
        AddHandler form.Shown,
            Sub()
                Console.WriteLine("materials: " & Rows(form.DataGridView1))
                Console.WriteLine("sections: " & Rows(form.DataGridView3))
                Console.WriteLine("load cases: " & Rows(form.DataGridView6))
                Console.WriteLine("units: " & form.TextBox2.Text)
                Console.WriteLine("canvas has the model: " & (form.UserControl11.Model Is form.Model))
                Dim closing As New Timer With {.Interval = 1500}
                AddHandler closing.Tick,
                    Sub()
                        closing.Stop()
                        form.Model.units.Set_US_Units()
                        form.Close()
                    End Sub
                closing.Start()
            End Sub
        Application.Run(form)
    End Sub

End Module
