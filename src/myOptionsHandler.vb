' Keeps the program's settings in one structure that XmlSerializer writes to and reads from an XML
' file. Loading deserializes the file at the given path. When that file is missing or can't be
' deserialized, the defaults are saved over it, a notice is shown and the defaults are returned.
' The functions declare no return type, so they return Object and callers convert the result back
' to OPTIONS_DATA_OBJECT.
Imports System
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing
Imports System.Xml
Imports System.Windows.Forms


Public Class myOptionsHandler

    ''' <summary>
    ''' Only the public fields are serialized, so a field added here is saved and loaded with no
    ''' other change; a field absent from an older file keeps its type's default on load.
    ''' </summary>
    Public Structure OPTIONS_DATA_OBJECT
        'registration
        Dim RegName As String
        Dim RegCode As String
        'location on screen and size of the window
        Dim windowPosLeft, windowPosTop As Integer
        Dim windowHeight As Integer
        Dim windowWidth As Integer
        'the current open file
        Dim CurrentFile As String
        Dim CurrentFileNeedsSave As Boolean
        'if the program has been run for the first time
        Dim FirstTimeRun As Boolean
        Dim MinimizeToSysTray As Boolean
        Dim SaveWhenMin As Boolean
        Dim ConfirmNodeDelete As Boolean
        Dim ConfirmDeleteCheckedNodes As Boolean
        Dim DeleteCheckedWhenMin As Boolean
        Dim SaveWhenExit As Boolean
        Dim MinimizeOnStartup As Boolean
    End Structure

#Region "Options File Handling Functions"

    'resets the options data to default
    Public Shared Function myResetOptionsData()
        ' Built fresh on each call and returned boxed as Object.
        Dim tempOptionsData As New myOptionsHandler.OPTIONS_DATA_OBJECT

        tempOptionsData.RegName = "EVAL"
        tempOptionsData.RegCode = "EVAL"
        tempOptionsData.windowHeight = 400
        tempOptionsData.windowWidth = 500
        tempOptionsData.windowPosLeft = 40
        tempOptionsData.windowPosTop = 40
        tempOptionsData.CurrentFile = ""
        tempOptionsData.CurrentFileNeedsSave = False
        tempOptionsData.FirstTimeRun = True
        tempOptionsData.MinimizeToSysTray = False
        tempOptionsData.SaveWhenMin = False
        tempOptionsData.ConfirmNodeDelete = True
        tempOptionsData.ConfirmDeleteCheckedNodes = True
        tempOptionsData.DeleteCheckedWhenMin = False
        tempOptionsData.SaveWhenExit = False
        tempOptionsData.MinimizeOnStartup = False

        Return tempOptionsData
    End Function

    'resets the options file to the default settings
    Public Shared Function myResetOptionsFile(ByVal tempOptionsData As OPTIONS_DATA_OBJECT, ByVal path As String)
        ' The incoming value is discarded; the parameter is ByVal, so only the local copy is
        ' replaced and the caller gets the defaults through the return value.
        tempOptionsData = myResetOptionsData()
        ' Writes the defaults to the same path that failed to load, so the next load finds a
        ' readable file.
        mySaveOptionsData(tempOptionsData, path)
        MsgBox("This is either your first time running " & StartHere.PROGRAM_NAME & ControlChars.Cr & _
            "or the settings file was deleted." & ControlChars.Cr & ControlChars.Cr & _
            "Default settings have been restored." & ControlChars.Cr & _
            "Plese Hit OK to continue.", MsgBoxStyle.Information, "Options File Info")
        Return tempOptionsData
    End Function

    'SaveOptionsData
    'Saves the OPTIONS_DATA_OBJECT to an XMLFile
    Public Shared Sub mySaveOptionsData(ByVal tempOptionsData As OPTIONS_DATA_OBJECT, ByVal path As String)
        Dim mySerializer As XmlSerializer = New XmlSerializer(GetType(OPTIONS_DATA_OBJECT))
        ' FileMode.Create overwrites any existing file, so each save replaces the whole settings
        ' file.
        Dim fs As FileStream = New FileStream(path, FileMode.Create)
        ' Passing Nothing as the encoding writes UTF-8.
        Dim writer As XmlTextWriter = New XmlTextWriter(fs, Nothing)
        mySerializer.Serialize(writer, tempOptionsData)
        writer.Close()
        fs.Close()
        fs = Nothing
    End Sub

    'LoadOptionsData
    'Loads the options data from the XML File
    Public Shared Function myLoadOptionsData(ByVal path As String)
        Dim mySerializer As New XmlSerializer(GetType(OPTIONS_DATA_OBJECT))
        Dim fs As FileStream = Nothing
        Dim reader As XmlTextReader
        Dim resetSettings As Boolean = False
        Dim myDataObject As myOptionsHandler.OPTIONS_DATA_OBJECT
        Dim tempOptionsData As myOptionsHandler.OPTIONS_DATA_OBJECT

        ' A missing file and unreadable content end the same way: resetSettings is set and the
        ' defaults are written back.
        If (New FileInfo(path).Exists) Then
            fs = New FileStream(path, FileMode.Open)
            reader = New XmlTextReader(fs)
            ' Keeps the reader from resolving external resources named in the document.
            reader.XmlResolver = Nothing

            Try
                tempOptionsData = CType(mySerializer.Deserialize(reader), OPTIONS_DATA_OBJECT)
            Catch ex As Exception
                resetSettings = True
            End Try
        Else
            resetSettings = True
        End If

        ' reader is only set when fs is, so checking fs covers both. The file must be closed
        ' before any reset, because myResetOptionsFile reopens the same path with FileMode.Create.
        If Not fs Is Nothing Then
            reader.Close()
            fs.Close()
            fs = Nothing
        End If

        If resetSettings Then
            ' tempOptionsData still holds its default value here; myResetOptionsFile ignores it
            ' and returns the defaults.
            myDataObject = CType(myResetOptionsFile(tempOptionsData, path), OPTIONS_DATA_OBJECT)
        Else
            myDataObject = tempOptionsData
        End If

        Return myDataObject
    End Function

#End Region

End Class
