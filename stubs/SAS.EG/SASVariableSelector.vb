' Stand-in for the host's variable selector control (SAS.EG.Controls.SASVariableSelector), with
' only the members the add-ins call. It lists the available columns on the left and the roles,
' each with its assigned columns, on the right: pick a column and a role and press Add, or pick an
' assigned column and press Remove.
Namespace Controls

    Public Enum VARTYPE
        VARTYPE_NUMERIC
        VARTYPE_CHARACTER
    End Enum

    Public Enum VARSORT
        VARSORT_ORDER_LIST
    End Enum

    Public Class RoleVariableEventArgs
        Inherits EventArgs
        Public ReadOnly RoleName As String
        Public ReadOnly VarName As String

        Public Sub New(ByVal roleName As String, ByVal varName As String)
            Me.RoleName = roleName
            Me.VarName = varName
        End Sub
    End Class

    Public Class VariableAssignedEventArgs
        Inherits RoleVariableEventArgs
        Public Sub New(ByVal roleName As String, ByVal varName As String)
            MyBase.New(roleName, varName)
        End Sub
    End Class

    Public Class VariableDeassignedEventArgs
        Inherits RoleVariableEventArgs
        Public Sub New(ByVal roleName As String, ByVal varName As String)
            MyBase.New(roleName, varName)
        End Sub
    End Class

    Public Class SASVariableSelector
        Inherits UserControl

        Public Class AddVariableParams
            Public Name As String
            Public Label As String
            Public Format As String
            Public Informat As String
            Public MaxLength As Integer
            Public Type As VARTYPE
        End Class

        Public Enum ROLETYPE
            ROLETYPE_VARS_ANY
        End Enum

        Public Class AddRoleParams
            Public Name As String
            Public Type As ROLETYPE
            Public MinNumVars As Integer
            Public MaxNumVars As Integer
            Public Unique As Boolean
        End Class

        Public Event VariableAssigned(ByVal sender As Object, ByVal e As VariableAssignedEventArgs)
        Public Event VariableDeassigned(ByVal sender As Object, ByVal e As VariableDeassignedEventArgs)

        Public Property CacheDirtyFlag As Boolean
        Public Property CachePath As String
        ' Columns are listed in the order they were added (VARSORT_ORDER_LIST).
        Public Property SortVariablesBy As VARSORT
        Public Property SortVariablesOrder As SortOrder

        Private ReadOnly lblColumns As New Label With {.Dock = DockStyle.Fill}
        Private ReadOnly lblRoles As New Label With {.Dock = DockStyle.Fill}
        Private ReadOnly lstColumns As New ListBox With {.Name = "lstColumns", .Dock = DockStyle.Fill, .IntegralHeight = False}
        Private ReadOnly treeRoles As New TreeView With {.Name = "treeRoles", .Dock = DockStyle.Fill, .HideSelection = False}
        Private WithEvents btnAdd As New Button With {.Name = "btnAdd", .Text = "Add >"}
        Private WithEvents btnRemove As New Button With {.Name = "btnRemove", .Text = "< Remove"}
        Private ReadOnly roles As New Dictionary(Of String, AddRoleParams)

        Public Sub New()
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
            buttons.Controls.Add(btnAdd)
            buttons.Controls.Add(btnRemove)
            Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .RowCount = 2}
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 100))
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
            grid.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
            grid.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            grid.Controls.Add(lblColumns, 0, 0)
            grid.Controls.Add(lblRoles, 2, 0)
            grid.Controls.Add(lstColumns, 0, 1)
            grid.Controls.Add(buttons, 1, 1)
            grid.Controls.Add(treeRoles, 2, 1)
            Controls.Add(grid)
        End Sub

        Public Property ColumnsToAssignTitle As String
            Get
                Return lblColumns.Text
            End Get
            Set(ByVal value As String)
                lblColumns.Text = value
            End Set
        End Property

        Public Property ColumnRolesTitle As String
            Get
                Return lblRoles.Text
            End Get
            Set(ByVal value As String)
                lblRoles.Text = value
            End Set
        End Property

        Public Sub AddVariable(ByVal params As AddVariableParams)
            lstColumns.Items.Add(params.Name)
        End Sub

        Public Sub AddRole(ByVal params As AddRoleParams)
            roles(params.Name) = params
            treeRoles.Nodes.Add(params.Name, params.Name)
        End Sub

        ''' <summary>
        ''' Puts the column into the role, then raises VariableAssigned. A column that is not listed,
        ''' a full role, or a column already in a Unique role is left alone.
        ''' </summary>
        Public Sub AssignVariable(ByVal roleName As String, ByVal varName As String)
            Dim role As AddRoleParams = roles(roleName)
            Dim roleNode As TreeNode = treeRoles.Nodes(roleName)
            If Not lstColumns.Items.Contains(varName) OrElse roleNode.Nodes.Count >= role.MaxNumVars Then Return
            If role.Unique AndAlso roleNode.Nodes.ContainsKey(varName) Then Return
            roleNode.Nodes.Add(varName, varName)
            roleNode.Expand()
            RaiseEvent VariableAssigned(Me, New VariableAssignedEventArgs(roleName, varName))
        End Sub

        ''' <summary>Throws for a role that was never added.</summary>
        Public Function GetNumberOfAssignedVariables(ByVal roleName As String) As Integer
            Dim role As AddRoleParams = roles(roleName)
            Return treeRoles.Nodes(roleName).Nodes.Count
        End Function

        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
            Dim roleNode As TreeNode = treeRoles.SelectedNode
            If roleNode Is Nothing OrElse lstColumns.SelectedItem Is Nothing Then Return
            If roleNode.Parent IsNot Nothing Then roleNode = roleNode.Parent
            AssignVariable(roleNode.Name, CStr(lstColumns.SelectedItem))
        End Sub

        Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
            Dim varNode As TreeNode = treeRoles.SelectedNode
            If varNode Is Nothing OrElse varNode.Parent Is Nothing Then Return
            Dim roleName As String = varNode.Parent.Name
            varNode.Remove()
            RaiseEvent VariableDeassigned(Me, New VariableDeassignedEventArgs(roleName, varNode.Name))
        End Sub

    End Class

End Namespace
