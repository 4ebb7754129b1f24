Imports System.IO
Imports System.Text
Imports System.Xml


Namespace EGAddinsVB.Compare
''' <summary>
''' Task model for the Compare Columns add-in. It holds the chosen columns and options, builds the
''' PROC COMPARE program from them, and saves and restores them through XmlState.
''' </summary>
Public Class Compare
    Implements SAS.EG.AddIns.ISASTaskAddIn
    Implements SAS.EG.AddIns.ISASTaskDescription
    Implements SAS.EG.AddIns.ISASTask

#Region "Member Variables"
    ''' <summary>
    ''' Set only by Connect. SasCode and Show both dereference it, so the host must call Connect
    ''' before either is used.
    ''' </summary>
    Private _consumer As SAS.EG.AddIns.ISASTaskConsumer
    ''' <summary>
    ''' An empty string means "no column assigned". The form tests for "" and sets it back to ""
    ''' when a column is removed from its role.
    ''' </summary>
    Private _referenceVar As String = ""
    Private _withVar As String = ""
    Private _briefSummary As Boolean = False
    Private _allStats As Boolean = False
#End Region

    ' public properties that can be saved in the server code
    Public Property ReferenceVar() As String
        Get
            Return _referenceVar
        End Get
        Set(ByVal Value As String)
            _referenceVar = Value
        End Set
    End Property

    Public Property WithVar() As String
        Get
            Return _withVar
        End Get
        Set(ByVal Value As String)
            _withVar = Value
        End Set
    End Property

    Public Property BriefSummary() As Boolean
        Get
            Return _briefSummary
        End Get
        Set(ByVal Value As Boolean)
            _briefSummary = Value
        End Set
    End Property

    Public Property AllStats() As Boolean
        Get
            Return _allStats
        End Get
        Set(ByVal Value As Boolean)
            _allStats = Value
        End Set
    End Property

#Region "ISASTaskAddIn implementation"

    ReadOnly Property AddInDescription() As String Implements SAS.EG.AddIns.ISASTaskAddIn.AddInDescription
        Get
            Return "Compare two columns in a single data set."
        End Get
    End Property

    ReadOnly Property AddInName() As String Implements SAS.EG.AddIns.ISASTaskAddIn.AddInName
        Get
            Return "Compare Columns"
        End Get
    End Property

    Function Connect(ByVal inConsumer As SAS.EG.AddIns.ISASTaskConsumer) As Boolean Implements SAS.EG.AddIns.ISASTaskAddIn.Connect
        ' Called by the Enterprise Guide to initialize this task.
        ' Here we save a reference to the IConsumer interface of the 
        ' EG application to an internal variable for latter use.
        _consumer = inConsumer
        Return True
    End Function

    Sub Disconnect() Implements SAS.EG.AddIns.ISASTaskAddIn.Disconnect
        'do nothing here
    End Sub

    ' the Add-In is a English only task so there really is no need to implement language.
    WriteOnly Property Language() As String Implements SAS.EG.AddIns.ISASTaskAddIn.Language
        Set(ByVal Value As String)
            ' Even if we specified multiple languages support in Languages property, 
            ' this method will be called only once per Add-In at runtime. However, 
            ' its value depends on the user regional settings that are active at the 
            ' time of the initialization of an EG application instance.
            ' In this method, it must notify EG to use specified RM object for loading 
            ' resource and format strings used by the Add-In providing the assembly object 
            ' a satellite assembly object for the correponding language.
        End Set
    End Property

    Function Languages(ByRef Items() As String) As Integer Implements SAS.EG.AddIns.ISASTaskAddIn.Languages
        ' Only English language support is specified.
        Items = New String() {"en-US"}
        Return Items.Length
    End Function

    ReadOnly Property VisibleInManager() As Boolean Implements SAS.EG.AddIns.ISASTaskAddIn.VisibleInManager
        Get
            Return True
        End Get
    End Property

#End Region

#Region "ISASTaskDescription implementation"

    ReadOnly Property Clsid() As String Implements SAS.EG.AddIns.ISASTaskDescription.Clsid
        Get
            Return "7c02a543-9187-40ef-a835-b59420ce6fb9"
        End Get
    End Property

    ReadOnly Property FriendlyName() As String Implements SAS.EG.AddIns.ISASTaskDescription.FriendlyName
        Get
            Return "Compare Columns"
        End Get
    End Property

    ReadOnly Property GeneratesListOutput() As Boolean Implements SAS.EG.AddIns.ISASTaskDescription.GeneratesListOutput
        Get
            Return True
        End Get
    End Property

    ReadOnly Property GeneratesSasCode() As Boolean Implements SAS.EG.AddIns.ISASTaskDescription.GeneratesSasCode
        Get
            Return True
        End Get
    End Property

    ReadOnly Property IconAssembly() As String Implements SAS.EG.AddIns.ISASTaskDescription.IconAssembly
        Get
            Return Reflection.Assembly.GetExecutingAssembly().Location
        End Get
    End Property

    ReadOnly Property IconName() As String Implements SAS.EG.AddIns.ISASTaskDescription.IconName
        Get
            ' This is a manifest resource name, so it must match the name of the icon embedded in
            ' the assembly that IconAssembly points to.
            Return "EGAddinsVB.compare.ico"
        End Get
    End Property

    ReadOnly Property MajorVersion() As Integer Implements SAS.EG.AddIns.ISASTaskDescription.MajorVersion
        Get
            Return 1
        End Get
    End Property

    ReadOnly Property MinorVersion() As Integer Implements SAS.EG.AddIns.ISASTaskDescription.MinorVersion
        Get
            Return 0
        End Get
    End Property

    ReadOnly Property NumericColsRequired() As Integer Implements SAS.EG.AddIns.ISASTaskDescription.NumericColsRequired
        Get
            Return 0
        End Get
    End Property

    'Needed for Cookbook Generator so it lists the SAS Procedure Name
    ReadOnly Property ProcsUsed() As String Implements SAS.EG.AddIns.ISASTaskDescription.ProcsUsed
        Get
            ' Keep this in step with the procedure that SasCode emits.
            Return "COMPARE"
        End Get
    End Property


    ReadOnly Property ProductsOptional() As String Implements SAS.EG.AddIns.ISASTaskDescription.ProductsOptional
        Get
            Return ""
        End Get
    End Property

    ReadOnly Property ProductsRequired() As String Implements SAS.EG.AddIns.ISASTaskDescription.ProductsRequired
        Get
            ' PROC COMPARE is part of Base SAS, so no other product is listed.
            Return "BASE"
        End Get
    End Property

    ReadOnly Property RequiresData() As Boolean Implements SAS.EG.AddIns.ISASTaskDescription.RequiresData
        Get
            Return True
        End Get
    End Property

    ReadOnly Property StandardCategory() As Boolean Implements SAS.EG.AddIns.ISASTaskDescription.StandardCategory
        Get
            Return False
        End Get
    End Property

    ReadOnly Property TaskCategory() As String Implements SAS.EG.AddIns.ISASTaskDescription.TaskCategory
        Get
            Return Category
        End Get
    End Property

    ReadOnly Property TaskDescription() As String Implements SAS.EG.AddIns.ISASTaskDescription.TaskDescription
        Get
            Return ("Compares two columns in a single data set")
        End Get
    End Property

    ReadOnly Property TaskName() As String Implements SAS.EG.AddIns.ISASTaskDescription.TaskName
        Get
            Return "Compare Columns"
        End Get
    End Property

    ReadOnly Property TaskType() As SAS.EG.AddIns.ShowType Implements SAS.EG.AddIns.ISASTaskDescription.TaskType
        Get
            Return SAS.EG.AddIns.ShowType.showTask
        End Get
    End Property

    ReadOnly Property Validation() As String Implements SAS.EG.AddIns.ISASTaskDescription.Validation
        Get
            Return "SAS-supplied example"
        End Get
    End Property

    ReadOnly Property WhatIsDescription() As String Implements SAS.EG.AddIns.ISASTaskDescription.WhatIsDescription
        Get
            Return "Compare two columns in a single data set"
        End Get
    End Property

#End Region

#Region "ISASTask implementation"

#Region "Task General Methods and Properties"

    Function Initialize() As Boolean Implements SAS.EG.AddIns.ISASTask.Initialize
        Return True
    End Function

    Property Label() As String Implements SAS.EG.AddIns.ISASTask.Label
        Get
            Return "Compare Columns"
        End Get
        Set(ByVal Value As String)
            'Do Nothing
        End Set
    End Property

#End Region

#Region "Output Data Methods and Properties"

    ReadOnly Property OutputDataCount() As Integer Implements SAS.EG.AddIns.ISASTask.OutputDataCount
        Get
            ' No output data is produced, so the host never asks OutputDataInfo for an index.
            Return 0
        End Get
    End Property


    Function OutputDataInfo(ByVal Index As Integer, ByRef Source As String, ByRef Label As String) As SAS.EG.AddIns.OutputData Implements SAS.EG.AddIns.ISASTask.OutputDataInfo
        ' This task produces no output data
        Source = Nothing
        Label = Nothing
        Return SAS.EG.AddIns.OutputData.Never
    End Function

#End Region

#Region "Task Generated SAS Code and Log"

    ReadOnly Property RunLog() As String Implements SAS.EG.AddIns.ISASTask.RunLog
        Get
            ' If this class was executed AS a task Add-In providing execute code method, 
            ' it would return the log generated by its SAS code.
            Return Nothing
        End Get
    End Property

    ReadOnly Property SasCode() As String Implements SAS.EG.AddIns.ISASTask.SasCode
        Get
            ' Just as an example of how to handle SAS code generations.
            Dim SAS As StringBuilder = New StringBuilder

            ' The library and member form a two-level data set name, for example
            ' DATA=SASHELP.CLASS. Each option goes on its own line ahead of the semicolon that
            ' ends the PROC statement.
            SAS.AppendFormat("PROC COMPARE DATA={0}.{1}{2}", _consumer.ActiveData.Library, _
                _consumer.ActiveData.Member, Environment.NewLine)

            If (_briefSummary = True) Then
                SAS.Append(" BRIEFSUMMARY" & Environment.NewLine)
            End If
            If _allStats = True Then
                SAS.Append(" ALLSTATS" & Environment.NewLine)
            End If
            ' Options must be appended before this semicolon. VAR then follows on the same line,
            ' which SAS accepts. With BriefSummary on, AllStats off and columns Height and Weight,
            ' the program is "PROC COMPARE DATA=SASHELP.CLASS / BRIEFSUMMARY / ;VAR Height; / WITH
            ' Weight; / RUN;", with each "/" standing for a line break.
            SAS.Append(" ;")
            ' The form enables OK only when each role holds exactly one column, so each of these
            ' statements names a single column.
            SAS.AppendFormat("VAR {0};{1}", _referenceVar, Environment.NewLine)
            ' WITH pairs its column with the VAR column, so the two statements must stay in this
            ' order.
            SAS.AppendFormat("WITH {0};{1}", _withVar, Environment.NewLine)
            SAS.Append("RUN;" + Environment.NewLine)
            Return SAS.ToString()
        End Get
    End Property

#End Region

#Region "Task Execution UI Methods"

    ''' <summary>
    ''' The form writes every change straight into this object through TaskModel. The return value
    ''' only reports which button closed the dialog.
    ''' </summary>
    Function Show(ByVal Owner As IWin32Window) As SAS.EG.AddIns.ShowResult Implements SAS.EG.AddIns.ISASTask.Show
        ' Do whatever is necessary to display the task UI.
        Using f As New CompareForm
            f.Consumer = _consumer
            f.TaskModel = Me

            If f.ShowDialog(Owner) = DialogResult.OK Then
                Return SAS.EG.AddIns.ShowResult.showResultOK
            Else
                Return SAS.EG.AddIns.ShowResult.showResultCanceled
            End If
        End Using
    End Function

    Sub Terminate() Implements SAS.EG.AddIns.ISASTask.Terminate
        ' Cleanup any resources you need to cleanup
    End Sub

#End Region

#Region "XMlState method and Property"
    Property XmlState() As String Implements SAS.EG.AddIns.ISASTask.XmlState
        Get
            ' Return the xml state so that EG can save it with the project
            Dim xmlStream As StringWriter = New StringWriter
            Dim w As XmlTextWriter = New XmlTextWriter(xmlStream)

            ' The setter reads these elements strictly in sequence by name, so renaming or
            ' reordering any of them breaks the loading of saved projects.
            w.WriteStartElement("CompareColumns")
            w.WriteElementString("ReferenceVariable", _referenceVar)
            w.WriteElementString("WithVariable", _withVar)
            ' XmlConvert writes "true" or "false", which is the form XmlConvert.ToBoolean reads
            ' back below.
            w.WriteElementString("AllStats", System.Xml.XmlConvert.ToString(_allStats))
            w.WriteElementString("BriefSummary", System.Xml.XmlConvert.ToString(_briefSummary))

            w.WriteEndElement()
            w.Close()
            Return xmlStream.ToString
        End Get
        Set(ByVal Value As String)
            Dim xmlRdr As XmlTextReader = Nothing

            Try
                'Load up previous task variable settings (saved by XmlState()), from Previous Task.
                'This is triggered when you open the task

                If ((Value <> vbNullString) And (Value.Length > 0)) Then
                    Dim sr As StringReader = New StringReader(Value)
                    xmlRdr = New XmlTextReader(sr)
                    ' A DOCTYPE in the state makes the reader throw. The Catch below then absorbs
                    ' the error.
                    xmlRdr.DtdProcessing = DtdProcessing.Prohibit
                    ' ReadStartElement and ReadElementString each require the next element to have
                    ' exactly the given name. Otherwise they throw, and the fields already read
                    ' keep their new values while the later fields keep their old ones.
                    xmlRdr.ReadStartElement("CompareColumns")
                    _referenceVar = xmlRdr.ReadElementString("ReferenceVariable")
                    _withVar = xmlRdr.ReadElementString("WithVariable")
                    _allStats = XmlConvert.ToBoolean(xmlRdr.ReadElementString("AllStats"))
                    _briefSummary = XmlConvert.ToBoolean(xmlRdr.ReadElementString("BriefSummary"))
                    xmlRdr.ReadEndElement()

                    xmlRdr.Close()
                End If
            Catch EX As Exception
                ' Something went wrong reading the XML.
                ' We can save the exception message Or just ignore it
            End Try

        End Set
    End Property

#End Region

    ' ISASTask End
#End Region

End Class
End Namespace
