''' <summary>
''' Shared helpers for the forms and startup code: setting a window title with the program name
''' appended, loading a bitmap from an embedded resource, detecting another running copy, and
''' opening a file with the system's handler.
''' </summary>
Module GlobalFunctions

    Public Sub myUpdateWindowTitle(ByVal window As Form, ByVal windowText As String)
        window.Text = windowText & " - " + PROGRAM_NAME
    End Sub

    ''' <summary>
    ''' The name must be the exact manifest resource name of a resource in this assembly.
    ''' </summary>
    Public Function GetEmbeddedBitmap(ByVal strName As String) As Bitmap
        Dim assem As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Return New Bitmap(assem.GetManifestResourceStream(strName))
    End Function

    Public Function PrevInstance() As Boolean
        ' The returned list includes this process, so UBound above 0 means at least two processes
        ' share the name; for example, two entries give UBound 1 and the result True.
        If UBound(Process.GetProcessesByName _
        (Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Sub myLaunchFile(ByVal LaunchFileName As String)
        Dim mylaunch As New System.IO.FileInfo(LaunchFileName)
        If mylaunch.Exists Then
            ' Mono's shell start runs only programs, so on Unix the desktop's opener takes the file.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' The quotes keep a path with spaces together as one argument.
                Process.Start("xdg-open", """" & LaunchFileName & """")
            Else
                Process.Start(LaunchFileName)
            End If
        Else
            MsgBox(LaunchFileName & " Does not exist")
        End If
    End Sub

End Module
