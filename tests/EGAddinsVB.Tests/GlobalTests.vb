''' <summary>
''' Checks two resource helpers of Global: the icon comes back at the asked 16 by 16 size, and
''' ReadFileFromAssembly gives the same text as class.csv on disk, or "" for a name it cannot find.
''' </summary>
Public Class GlobalTests

    <Fact>
    Public Sub GetImageFromResourcesGivesTheIconAtTheAskedSize()
        Dim image As Bitmap = [Global].GetImageFromResources("SurfaceGraph.ico", New Size(16, 16))
        Assert.Equal(New Size(16, 16), image.Size)
    End Sub

    <Fact>
    Public Sub ReadFileFromAssemblyReadsTheCallersResourceOrGivesEmpty()
        Dim onDisk As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "class.csv"))
        Assert.Equal(onDisk, [Global].ReadFileFromAssembly("class.csv"))
        Assert.Equal("", [Global].ReadFileFromAssembly("missing.csv"))
    End Sub

End Class
