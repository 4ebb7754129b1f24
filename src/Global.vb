Imports System
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Class [Global]

#Region "Globals"
    ' Define any story board page names and categories here and make them public.

    Public Shared ReadOnly Property Category() As String
        Get
            Return "Add-in Examples"
        End Get
    End Property
#End Region

#Region "Methods"
    ' Code common to your Add-In. Shared code, embedded resources and the like.
    ' Anything else should be put in to your main add-in class file.

    ' Example of how to read a file embedded as a Resource with the same name along with it's path.
    Public Shared Function ReadFileFromAssembly(ByVal filename As String) As String
        Dim files As String = String.Empty

        ' The resource is looked up in the assembly of the calling method, not necessarily in this
        ' one.
        Dim app As System.Reflection.Assembly = System.Reflection.Assembly.GetCallingAssembly()
        ' The name must be the full manifest resource name, including any namespace prefix.
        Dim fs As Stream = app.GetManifestResourceStream(filename)

        ' A missing resource gives Nothing here, and the function then returns an empty string
        ' instead of throwing.
        If Not fs Is Nothing Then
            Dim sr As StreamReader = New StreamReader(fs)

            files = sr.ReadToEnd()
            sr.Close()
            fs.Close()

        End If

        Return files

    End Function

    ' Static method to load an icon resource from this assembly. This much be called by the client add-in class,
    ' thus, it must exist as a resource within this assembly or it won't be found.
    Public Shared Function GetImageFromResources(ByVal iconname As String, ByVal sz As Size) As Bitmap
        '
        ' Note: By having this icon as an embedded resource, the namespace must also
        ' be included for the resource to be properly identified. Otherwise, GetType([Global])
        ' would have to be changed to GetType(ClassicHat) or whatever the name of your class is.
        '
        Using mi As New Icon(GetType([Global]), iconname)
            ' This constructor picks the image in the icon closest to the requested size.
            Using mi1 As New Icon(mi, sz.Width, sz.Height)
                Return Bitmap.FromHicon(mi1.Handle)
            End Using
        End Using
    End Function

#End Region

End Class
