''' <summary>
''' Returns the directory containing the executing assembly, taken from its Location path.
''' </summary>
Friend Module Tools

    Public Function GetApplicationPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

End Module
