' Stand-in for the host's add-in API (SAS.EG.AddIns): the interfaces and enums that the task
' add-ins implement and call, with only the members they use. The host is not rebuilt here.
Namespace AddIns

    Public Enum ShowType
        EXECUTE_SHOW = 0
        showTask = EXECUTE_SHOW
    End Enum

    Public Enum ShowResult
        OK = 1
        showResultOK = OK
        CANCEL = 2
        showResultCanceled = CANCEL
    End Enum

    Public Enum OutputData
        Never = 0
        LIBREF_MEMBER_OVERWRITE_ALLOWED = 1
    End Enum

    Public Enum VariableGroup
        VariableGroupCharacter = 0
        VariableGroupNumeric = 1
    End Enum

    Public Interface ISASTaskDataColumn
        ReadOnly Property Name() As String
        ReadOnly Property Label() As String
        ReadOnly Property Format() As String
        ReadOnly Property Informat() As String
        ReadOnly Property Length() As Integer
        ReadOnly Property Group() As VariableGroup
    End Interface

    Public Interface ISASTaskDataAccessor
        Sub Open()
        Sub Close()
        ReadOnly Property ColumnCount() As Integer
        Function ColumnInfoByIndex(ByVal index As Integer) As ISASTaskDataColumn
        Function ColumnInfoByName(ByVal name As String) As ISASTaskDataColumn
    End Interface

    Public Interface ISASTaskData
        ReadOnly Property Library() As String
        ReadOnly Property Member() As String
        ReadOnly Property Accessor() As ISASTaskDataAccessor
    End Interface

    Public Interface ISASTaskConsumer
        ReadOnly Property ActiveData() As ISASTaskData
    End Interface

    Public Interface ISASTaskAddIn
        ReadOnly Property AddInDescription() As String
        ReadOnly Property AddInName() As String
        Function Connect(ByVal Consumer As ISASTaskConsumer) As Boolean
        Sub Disconnect()
        WriteOnly Property Language() As String
        Function Languages(ByRef Items As String()) As Integer
        ReadOnly Property VisibleInManager() As Boolean
    End Interface

    Public Interface ISASTaskDescription
        Inherits ISASTaskAddIn
        ReadOnly Property Clsid() As String
        ReadOnly Property FriendlyName() As String
        ReadOnly Property GeneratesListOutput() As Boolean
        ReadOnly Property GeneratesSasCode() As Boolean
        ReadOnly Property IconAssembly() As String
        ReadOnly Property IconName() As String
        ReadOnly Property MajorVersion() As Integer
        ReadOnly Property MinorVersion() As Integer
        ReadOnly Property NumericColsRequired() As Integer
        ReadOnly Property ProcsUsed() As String
        ReadOnly Property ProductsOptional() As String
        ReadOnly Property ProductsRequired() As String
        ReadOnly Property RequiresData() As Boolean
        ReadOnly Property StandardCategory() As Boolean
        ReadOnly Property TaskCategory() As String
        ReadOnly Property TaskDescription() As String
        ReadOnly Property TaskName() As String
        ReadOnly Property TaskType() As ShowType
        ReadOnly Property Validation() As String
        ReadOnly Property WhatIsDescription() As String
    End Interface

    Public Interface ISASTask
        Inherits ISASTaskDescription
        Function Initialize() As Boolean
        Property Label() As String
        ReadOnly Property OutputDataCount() As Integer
        Function OutputDataInfo(ByVal Index As Integer, ByRef Source As String, ByRef Label As String) As OutputData
        ReadOnly Property RunLog() As String
        ReadOnly Property SasCode() As String
        Function Show(ByVal Owner As IWin32Window) As ShowResult
        Sub Terminate()
        Property XmlState() As String
    End Interface

End Namespace
