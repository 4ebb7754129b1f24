' Stand-in for the host (SAS Enterprise Guide): it does the host's part for one task and no more.
' Usage: EGHost.exe TASK STATEFILE [DATAFILE]
' It creates the task named TASK, shows it as the task list would, connects it to active data read
' from DATAFILE (a CSV file), restores its state from STATEFILE, shows its dialog, and on OK saves
' the new state to STATEFILE and prints the SAS program.
Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: EGHost.exe TASK STATEFILE [DATAFILE]")
            Return 2
        End If
        Dim taskTypes As Type() = Reflection.Assembly.Load("EGAddinsVB").GetTypes() _
            .Where(Function(t) GetType(ISASTask).IsAssignableFrom(t)).ToArray()
        Dim taskType As Type = taskTypes.FirstOrDefault(Function(t) t.Name = args(0))
        If taskType Is Nothing Then
            Console.Error.WriteLine("Unknown task {0}. The tasks are: {1}", args(0), String.Join(", ", taskTypes.Select(Function(t) t.Name)))
            Return 2
        End If
        Dim task As ISASTask = CType(Activator.CreateInstance(taskType), ISASTask)

        Console.WriteLine("Task: {0}", task.TaskName)
        Console.WriteLine("Category: {0}", task.TaskCategory)
        Console.WriteLine("Description: {0}", task.TaskDescription)
        Using stream As Stream = Reflection.Assembly.LoadFrom(task.IconAssembly).GetManifestResourceStream(task.IconName), taskIcon As New Icon(stream)
            Console.WriteLine("Icon: {0}x{1}", taskIcon.Width, taskIcon.Height)
        End Using

        If args.Length < 3 AndAlso task.RequiresData Then
            Console.Error.WriteLine("{0} requires active data: give a CSV file as DATAFILE.", task.TaskName)
            Return 2
        End If
        task.Connect(New CsvConsumer(If(args.Length > 2, args(2), Nothing)))
        Try
            task.Initialize()
            If File.Exists(args(1)) Then task.XmlState = File.ReadAllText(args(1))
            If task.Show(Nothing) <> ShowResult.OK Then
                Console.WriteLine("The task was cancelled.")
                Return 1
            End If
            File.WriteAllText(args(1), task.XmlState)
            Console.WriteLine()
            Console.Write(task.SasCode)
            Return 0
        Finally
            task.Terminate()
            task.Disconnect()
        End Try
    End Function

End Module
