' Reads a file's entire text for JSON handling; a read failure is logged with a timestamp and
' yields an empty string instead of throwing.
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Public Class JsonHelper
    Function readJsonString(filepath As String) As String
        Dim jsonString As String = ""
        Try

            jsonString = My.Computer.FileSystem.ReadAllText(filepath)
        Catch e As Exception
            My.Application.Log.WriteEntry(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " Exception:" & e.Message)
        End Try
        Return jsonString
    End Function
    Public Sub testParser(filepath As String)

    End Sub

End Class
