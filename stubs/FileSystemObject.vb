''' <summary>
''' Stand-in for the Windows COM class Scripting.FileSystemObject (scrrun.dll), which MainForm's
''' MainForm_Shown creates with CreateObject("Scripting.FileSystemObject") to read the serial number of
''' the program's drive for the machine id (CPUid). There is no COM under Mono: Mono's CreateObject
''' finds this class by its ProgId among the loaded assemblies. Only the members MainForm_Shown uses.
''' </summary>
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    ''' <summary>
    ''' The mount point (drive) that holds the path.
    ''' </summary>
    Public Function GetDriveName(ByVal path As String) As String
        Dim name As String = IO.Path.GetPathRoot(path)
        For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
            If d.Name.Length > name.Length And (path & "/").StartsWith(d.Name.TrimEnd("/"c) & "/") Then name = d.Name
        Next
        Return name
    End Function

    Public Function GetDrive(ByVal name As String) As Drive
        Return New Drive(name)
    End Function

    Public Class Drive
        Private ReadOnly name As String

        Sub New(ByVal name As String)
            Me.name = name
        End Sub

        ''' <summary>
        ''' Ready when the drive is mounted and this machine has an id to give its serial number.
        ''' </summary>
        Public ReadOnly Property IsReady As Boolean
            Get
                Return New IO.DriveInfo(name).IsReady And machine_id() <> ""
            End Get
        End Property

        ''' <summary>
        ''' A 32-bit signed number like the Windows volume serial: the first 8 hex digits of this
        ''' machine's id (/etc/machine-id).
        ''' </summary>
        Public ReadOnly Property SerialNumber As Integer
            Get
                Return Convert.ToInt32(machine_id().Substring(0, 8), 16)
            End Get
        End Property

        Private Shared Function machine_id() As String
            For Each f As String In {"/etc/machine-id", "/var/lib/dbus/machine-id"}
                If IO.File.Exists(f) Then Return IO.File.ReadAllText(f).Trim()
            Next
            Return ""
        End Function
    End Class
End Class
