' Stand-in for the Windows Scripting Runtime's FileSystemObject (a COM class, ProgId
' "Scripting.FileSystemObject"), which this machine lacks: CreateObject makes this class.
' It has only what Form1.GetDriveSerialNumber calls: GetDrive, and the drive's SerialNumber,
' read from this machine's id (/etc/machine-id) as Windows reads the volume's serial.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
Public Class FileSystemObject

    Public Function GetDrive(DriveSpec As String) As Drive
        Return New Drive
    End Function

    Public Class Drive
        Public ReadOnly Property SerialNumber As Integer
            Get
                Return Convert.ToInt32(System.IO.File.ReadAllText("/etc/machine-id").Substring(0, 7), 16)
            End Get
        End Property
    End Class

End Class
