''' <summary>
''' Holds the program-wide settings and state that every form reads, and the entry point. Main stops
''' if another copy is running. It then records a file path given as the first argument, so the main
''' form can open it. Finally it starts Form1 as the main window.
''' </summary>
Module StartHere
    Public IMAGE_NAME_TRACKER() As String
    Public OPTIONS_FILE_PATH As String = Application.StartupPath & "\tvo.settings"
    Public ICON_FOLDER_PATH As String = IO.Path.Combine(Application.StartupPath, "icons")
    Public ICON_DEFAULT_NAME As String = "@Default.png"
    Public PROGRAM_NAME As String = "Tree View Outliner"
    Public CURRENT_VERSION As String = "1.0"
    Public IS_PROGRAM_REGISTERED As Boolean = False
    Public CLICKED_TO_OPEN_FILE As String = Nothing
    ''' <summary>
    ''' Shared by the options window, the registration form and the file dialogs, which read and
    ''' write its fields directly.
    ''' </summary>
    Public OPTIONS_DATA As myOptionsHandler.OPTIONS_DATA_OBJECT
    ''' <summary>
    ''' Assigned in Main before Application.Run. Other classes reach the main form's tree and menu
    ''' through it.
    ''' </summary>
    Public myMainForm As Form1

    <STAThread()> _
    Public Sub Main(ByVal CmdArgs() As String)
        If PrevInstance() Then
            MsgBox(PROGRAM_NAME + " is already running.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' UBound of an empty array is -1, so this runs only when an argument is present. Only the
        ' first argument is used, and a path that does not exist is ignored.
        If UBound(CmdArgs) >= 0 Then
            'If the file exists, tell MainForm to open this file instead of default startup options
            If New System.IO.FileInfo(CmdArgs(0)).Exists Then
                CLICKED_TO_OPEN_FILE = CmdArgs(0)
            End If
        End If

        Skybound.VisualStyles.VisualStyleProvider.EnableVisualStyles()
        myMainForm = New Form1()
        Application.Run(myMainForm)
    End Sub
End Module
