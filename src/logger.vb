' Appends each message, stamped with the local time, to a log file in the working directory.
Imports System.IO

Public NotInheritable Class logger
    Private Sub New()
    End Sub

    Public Shared Sub Log(message As Object)
        File.AppendAllText(".\Lottery.log", $"[{DateTime.Now}] {message}{Environment.NewLine}")
    End Sub
End Class
