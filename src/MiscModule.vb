Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Values shared by the forms, the debug log, the preferences file and the drive serial number.
''' </summary>
Public Module MiscModule

    Public appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Magnify\"
    Public dbPath As String = ""
    Public localAreaCode As String = ""
    Public driveSerialNum As Long = 0
    ''' <summary>
    ''' The trial check in InitializeProg turns this off once the database is over its size limit.
    ''' </summary>
    Public updateDatabaseUponSmdrArrival As Boolean = True

    Private Declare Auto Function GetVolumeInformation Lib "kernel32" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Boolean

    Private logLock As New Object

    ''' <summary>
    ''' Appends a time-stamped line to debug.log in the application data folder.
    ''' </summary>
    Public Sub Dbg(ByVal message As String, Optional ByVal detail As String = "", Optional ByVal moreDetail As String = "")
        SyncLock logLock
            Try
                File.AppendAllText(appDataPath & "debug.log", Now.ToString & "  " & message & " " & detail & " " & moreDetail & vbCrLf)
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    Public Sub DeserializeHashTable(ByVal path As String, ByRef table As Hashtable)
        Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
            table = CType(New BinaryFormatter().Deserialize(stream), Hashtable)
        End Using
    End Sub

    Public Sub SerializeHashTable(ByVal path As String, ByVal table As Hashtable)
        Using stream As New FileStream(path, FileMode.Create, FileAccess.Write)
            Dim formatter As New BinaryFormatter
            formatter.Serialize(stream, table)
        End Using
    End Sub

    ''' <summary>
    ''' Sets each text box and check box of the form whose name is a key of the table.
    ''' </summary>
    Public Sub PopulateControlValuesFromHash(ByVal form As Control, ByVal table As Hashtable)
        For Each c As Control In form.Controls
            If Not table.ContainsKey(c.Name) Then Continue For
            If TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = CBool(table(c.Name))
            ElseIf TypeOf c Is TextBox Then
                c.Text = CStr(table(c.Name))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores the value of each text box and check box of the form under the control's name.
    ''' </summary>
    Public Sub PopulateHashFromControlValues(ByVal form As Control, ByVal table As Hashtable)
        For Each c As Control In form.Controls
            If TypeOf c Is CheckBox Then
                table(c.Name) = CType(c, CheckBox).Checked
            ElseIf TypeOf c Is TextBox Then
                table(c.Name) = c.Text
            End If
        Next
    End Sub

    Public Function App_Path() As String
        Return Path.GetDirectoryName(GetType(MiscModule).Assembly.Location) & "\"
    End Function

    ''' <summary>
    ''' The volume serial number of the drive; 0 where it can't be read.
    ''' </summary>
    Public Function DriveSerial(ByVal driveLetter As String) As Long
        Dim serial As Integer = 0
        Try
            GetVolumeInformation(driveLetter, Nothing, 0, serial, 0, 0, Nothing, 0)
        Catch ex As Exception
            Dbg("Failed to read the drive serial number: " & ex.Message)
        End Try
        Return serial
    End Function
End Module
