Imports CompareTask = EGAddinsVB.EGAddinsVB.Compare.Compare

Public Class CompareTests

    ''' <summary>
    ''' Connects the task to class.csv in the test output folder before restoring, so the active
    ''' data is WORK.CLASS: the stub consumer gives library WORK and the file's base name in upper
    ''' case.
    ''' </summary>
    Private Shared Function Restored(ByVal state As String) As CompareTask
        Dim task As New CompareTask
        task.Connect(New EGHost.CsvConsumer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "class.csv")))
        task.XmlState = state
        Return task
    End Function

    ''' <summary>
    ''' Writes the four settings in the order the task saves them; the round-trip test compares this
    ''' text with the saved state exactly, so the element order matters.
    ''' </summary>
    Private Shared Function State(ByVal reference As String, ByVal withVar As String, ByVal allStats As String, ByVal brief As String) As String
        Return "<CompareColumns><ReferenceVariable>" & reference & "</ReferenceVariable><WithVariable>" & withVar &
            "</WithVariable><AllStats>" & allStats & "</AllStats><BriefSummary>" & brief & "</BriefSummary></CompareColumns>"
    End Function

    <Fact>
    Public Sub SasCodeWritesProcCompareWithEachOptionOnlyWhenSet()
        ' Only an option that is true is written, BRIEFSUMMARY here and ALLSTATS below, and the "
        ' ;" line ends the PROC COMPARE statement before VAR.
        Assert.Equal(String.Join(Environment.NewLine, "PROC COMPARE DATA=WORK.CLASS", " BRIEFSUMMARY", " ;VAR Height;", "WITH Weight;", "RUN;", ""),
                     Restored(State("Height", "Weight", "false", "true")).SasCode)
        Assert.Equal(String.Join(Environment.NewLine, "PROC COMPARE DATA=WORK.CLASS", " ALLSTATS", " ;VAR Age;", "WITH Height;", "RUN;", ""),
                     Restored(State("Age", "Height", "true", "false")).SasCode)
    End Sub

    <Fact>
    Public Sub XmlStateRoundTripsAndOtherTextKeepsTheSettings()
        ' The task is never connected here, so XmlState is built from the four properties alone.
        Dim task As New CompareTask With {.ReferenceVar = "Age", .WithVar = "Weight", .AllStats = True, .BriefSummary = True}
        Dim saved As String = task.XmlState
        Assert.Equal(State("Age", "Weight", "true", "true"), saved)
        Dim copy As CompareTask = Restored(saved)
        Assert.Equal({"Age", "Weight"}, {copy.ReferenceVar, copy.WithVar})
        Assert.True(copy.AllStats AndAlso copy.BriefSummary)

        ' Text under another root element leaves all four settings as they were, ReferenceVariable
        ' included.
        copy.XmlState = "<Compare><ReferenceVariable>Name</ReferenceVariable></Compare>"
        Assert.Equal(saved, copy.XmlState)
    End Sub

    <Fact>
    Public Sub DialogShowsTheRestoredColumnsAndWritesChangesIntoTheTask()
        Dim task As CompareTask = Restored(State("Height", "Weight", "false", "true"))
        Dim seen As New List(Of Object)
        Dim result As ShowResult = Drive(Function() task.Show(Nothing),
            Sub(dialog)
                Dim selector As SAS.EG.Controls.SASVariableSelector = Find(Of SAS.EG.Controls.SASVariableSelector)(dialog, "varSelector")
                Dim ok As Button = Find(Of Button)(dialog, "btnOK")
                ' Right after the dialog opens, each role holds one restored column and OK is
                ' enabled: 1, 1, True.
                seen.AddRange({selector.GetNumberOfAssignedVariables("Reference column"), selector.GetNumberOfAssignedVariables("Compare with"), ok.Enabled})

                Dim roles As TreeView = Find(Of TreeView)(selector, "treeRoles")
                roles.SelectedNode = roles.Nodes("Compare with").Nodes("Weight")
                ' Removing Weight writes into the task at once: WithVar becomes "" and OK is
                ' disabled, the expected "" and False.
                Find(Of Button)(selector, "btnRemove").PerformClick()
                seen.AddRange({task.WithVar, ok.Enabled})

                ' Assigning Age raises VariableAssigned, so WithVar becomes Age and OK is enabled
                ' again; checking chkVerboseOutput turns BriefSummary off, giving "Age", True,
                ' False, True.
                selector.AssignVariable("Compare with", "Age")
                Find(Of CheckBox)(dialog, "chkVerboseOutput").Checked = True
                Find(Of CheckBox)(dialog, "chkAllStats").Checked = True
                seen.AddRange({task.WithVar, ok.Enabled, task.BriefSummary, task.AllStats})
                Find(Of Button)(dialog, "btnCancel").PerformClick()
            End Sub)

        Assert.Equal(New Object() {1, 1, True, "", False, "Age", True, False, True}, seen.ToArray())
        ' Cancel gives showResultCanceled, which the enum sets equal to CANCEL.
        Assert.Equal(ShowResult.showResultCanceled, result)
    End Sub

End Class
