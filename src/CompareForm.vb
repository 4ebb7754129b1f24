Imports SAS.EG.Controls.SASVariableSelector
Imports SAS.EG.AddIns

''' <summary>
''' Dialog for the task. Selections and options are written into the task model as soon as they
''' change, not when OK is pressed.
''' </summary>
Public Class CompareForm
    Inherits System.Windows.Forms.Form

    Private _consumer As ISASTaskConsumer
    ''' <summary>
    ''' Consumer and TaskModel must both be set before the form loads, because the Load handler uses
    ''' both.
    ''' </summary>
    Public WriteOnly Property Consumer() As ISASTaskConsumer
        Set(ByVal Value As ISASTaskConsumer)
            _consumer = Value
        End Set
    End Property

    ' Task Model class definition
    Private _taskModel As Global.EGAddinsVB.EGAddinsVB.Compare.Compare
    Public WriteOnly Property TaskModel() As Global.EGAddinsVB.EGAddinsVB.Compare.Compare
        Set(ByVal Value As Global.EGAddinsVB.EGAddinsVB.Compare.Compare)
            _taskModel = Value
        End Set
    End Property

    'REFERENCE_STATEMENT_START{
    ''' <summary>
    ''' These strings serve both as the selector's role keys and as the values matched against
    ''' RoleName in the event handlers, so they must stay identical everywhere.
    ''' </summary>
    Dim refRole As String = "Reference column"
    Dim withRole As String = "Compare with"

    Private Sub CompareForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ***************************************
        ' This SASVariableSelector is attached to an active data set (input data set) to 
        ' retrieve all the variables contained in the data set
        '   this is done by using the ConsumerData that is contained in the 
        ' 	It then adds this variable to the list of available variables in the SASVariableSelector
        varSelector.ColumnsToAssignTitle = "Available columns:"
        varSelector.ColumnRolesTitle = "Columns to compare:"

        ' All variables are added to SASVariableSelector
        Dim i As Integer
        Dim var As ISASTaskDataColumn
        Dim data As ISASTaskData
        data = _consumer.ActiveData
        data.Accessor.Open()
        For i = 0 To data.Accessor.ColumnCount - 1
            var = data.Accessor.ColumnInfoByIndex(i)
            ' Get the name and convert to a variable info object 
            Dim varInfo As SAS.EG.Controls.SASVariableSelector.AddVariableParams
            varInfo = GetVarParms(var)
            ' add it to the selector
            varSelector.AddVariable(varInfo)
        Next i

        Dim role1 As New SAS.EG.Controls.SASVariableSelector.AddRoleParams
        role1.Name = refRole
        role1.Type = SAS.EG.Controls.SASVariableSelector.ROLETYPE.ROLETYPE_VARS_ANY
        ' MinNumVars and MaxNumVars are both 1, so each role takes exactly one column, which is
        ' what the VAR and WITH statements expect.
        role1.MinNumVars = 1
        role1.MaxNumVars = 1
        role1.Unique = True
        varSelector.AddRole(role1)

        Dim role2 As New SAS.EG.Controls.SASVariableSelector.AddRoleParams
        role2.Name = withRole
        role2.Type = SAS.EG.Controls.SASVariableSelector.ROLETYPE.ROLETYPE_VARS_ANY
        role2.MinNumVars = 1
        role2.MaxNumVars = 1
        role2.Unique = True
        varSelector.AddRole(role2)
        '}REFERENCE_STATEMENT_END

        ' populate the dialog with the options (just a bool in this case)
        chkAllStats.Checked = _taskModel.AllStats

        ' The checkbox is the inverse of BriefSummary: checked means the detailed summary.
        chkVerboseOutput.Checked = Not _taskModel.BriefSummary

        ' Setup the initial state
        If _taskModel.ReferenceVar <> "" Then
            Try
                var = data.Accessor.ColumnInfoByName(_taskModel.ReferenceVar)
                If var IsNot Nothing Then
                    varSelector.AssignVariable(refRole, _taskModel.ReferenceVar)
                End If

            Catch ex As Exception
                'message couldn't find var, so do nothing
            End Try
        End If

        If _taskModel.WithVar <> "" Then
            Try
                var = data.Accessor.ColumnInfoByName(_taskModel.WithVar)
                If var IsNot Nothing Then
                    varSelector.AssignVariable(withRole, _taskModel.WithVar)
                End If

            Catch ex As Exception
                'message couldn't find var, so do nothing
            End Try
        End If

        ' Update the controls (we just reloaded data)
        UpdateControls()

    End Sub

    ' The accessor stays open while the dialog is up, because the restore step above and
    ' AreVarsSameType look columns up through it.
    Private Sub CompareForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' remember to close the accessor
        _consumer.ActiveData.Accessor.Close()
    End Sub


    Private Function GetVarParms(ByVal colInfo As ISASTaskDataColumn) As SAS.EG.Controls.SASVariableSelector.AddVariableParams
        Dim varParms As New SAS.EG.Controls.SASVariableSelector.AddVariableParams

        ' Get the details we need from the ISASTaskDataColumn
        varParms.Name = colInfo.Name
        varParms.Label = colInfo.Label
        varParms.Format = colInfo.Format
        varParms.Informat = colInfo.Informat
        varParms.MaxLength = colInfo.Length
        ' Any group other than numeric is shown as a character column.
        If (colInfo.Group = VariableGroup.VariableGroupNumeric) Then
            varParms.Type = SAS.EG.Controls.VARTYPE.VARTYPE_NUMERIC
        Else
            varParms.Type = SAS.EG.Controls.VARTYPE.VARTYPE_CHARACTER
        End If

        Return varParms

    End Function


    Private Sub UpdateControls()

        ' when the var assigned changes we need to update 
        ' At time the role may not be set because we are populating
        ' so trap problems.

        'REFERENCE_STATEMENT_START{
        Try
            ' This reads the selector, not the task model, so it gives the right answer even
            ' before the model is updated.
            If _
             (varSelector.GetNumberOfAssignedVariables(refRole) = 1 And _
             varSelector.GetNumberOfAssignedVariables(withRole) = 1) _
             Then
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If

        Catch ex As Exception
            'role most likely isn't set yet, so disable OK button
            btnOK.Enabled = False
        End Try
        '}REFERENCE_STATEMENT_END

    End Sub


    ''' <summary>
    ''' This compares only numeric against non-numeric. Two character columns of different lengths
    ''' count as the same type.
    ''' </summary>
    Private Function AreVarsSameType(ByVal var1 As String, ByVal var2 As String) As Boolean

        Dim colInfo1 As ISASTaskDataColumn
        Dim colInfo2 As ISASTaskDataColumn

        Dim varOneIsNumeric As Boolean
        Dim varTwoIsNumeric As Boolean

        varOneIsNumeric = _consumer.ActiveData.Accessor.ColumnInfoByName(var1).Group = VariableGroup.VariableGroupNumeric
        varTwoIsNumeric = _consumer.ActiveData.Accessor.ColumnInfoByName(var2).Group = VariableGroup.VariableGroupNumeric

        If (varOneIsNumeric = varTwoIsNumeric) Then
            Return True
        End If

        Return False
    End Function


    '**********************************************
    ' Event Handlers
    '*********************************************
    Private Sub varSelector_VariableAssigned(ByVal sender As Object, _
    ByVal ea As SAS.EG.Controls.VariableAssignedEventArgs) _
    Handles varSelector.VariableAssigned

        UpdateControls()
        ' Save variable assigned to appropriate variable in model.
        If ea.RoleName = refRole Then
            _taskModel.ReferenceVar = ea.VarName
        ElseIf ea.RoleName = withRole Then
            _taskModel.WithVar = ea.VarName
        End If

        If _taskModel.ReferenceVar <> "" And _
        _taskModel.WithVar <> "" Then
            ' This only warns. The assignment stays and OK remains enabled.
            If AreVarsSameType(_taskModel.ReferenceVar, _taskModel.WithVar) = False Then
                MessageBox.Show("These two columns are of different types.  Please select different columns to compare.", "Mismatched column types")
            End If

        End If


    End Sub

    Private Sub varSelector_VariableDeassigned(ByVal sender As Object, _
    ByVal ea As SAS.EG.Controls.VariableDeassignedEventArgs) _
    Handles varSelector.VariableDeassigned

        UpdateControls()
        ' Save variable assigned to appropriate variable in model.
        If ea.RoleName = refRole Then
            ' Reset to "" so that the both-assigned check and the restore step in Load treat the
            ' role as empty.
            _taskModel.ReferenceVar = ""
        ElseIf ea.RoleName = withRole Then
            _taskModel.WithVar = ""
        End If

    End Sub

    Private Sub chkVerboseOutput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVerboseOutput.CheckedChanged
        _taskModel.BriefSummary = Not chkVerboseOutput.Checked
    End Sub

    Private Sub chkAllStats_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllStats.CheckedChanged
        _taskModel.AllStats = chkAllStats.Checked
    End Sub
End Class
