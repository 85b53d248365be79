' Stand-in for the Log.Service logging library: only the members that Edicom calls. Each entry
' is one line appended to Log.Service.log in the application folder.

Namespace Log.Service.Contract.Constants
    Public Enum LogMessageType
        INFO
        ERROR_
    End Enum
End Namespace

Namespace Log.Service.Manager
    Public Class LogManager
        Public Shared ReadOnly Instance As New LogManager

        ''' <summary>
        ''' Appends one line: date and time, the type, the message.
        ''' </summary>
        Public Sub Write(ByVal mensaje As String, ByVal tipo As Log.Service.Contract.Constants.LogMessageType)
            SyncLock Me
                System.IO.File.AppendAllText(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log.Service.log"),
                                             DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & tipo.ToString() & " " & mensaje & Environment.NewLine)
            End SyncLock
        End Sub
    End Class
End Namespace
