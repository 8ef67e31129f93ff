Imports System.IO


Public Class ClassLog
    Sub OutLog(ByVal strMsg As String, Optional ByVal bDel As Boolean = False)

        Try
            Dim path As String = "c:\kakeiboi.log"


            ' Logs only when the file already exists; this method never creates it.
            If Not File.Exists(path) Then
                Return
            End If

            Dim sw As StreamWriter
            ' With bDel the existing contents are replaced.
            If bDel Then
                ' Create a file to write to.
                sw = File.CreateText(path)
            Else
                sw = File.AppendText(path)

            End If

            Try
                ' Write a string to the file.
                sw.WriteLine(Now.ToString & " " & strMsg)

                ' Finish writing to the file.
                sw.Flush()
            Finally
                sw.Close()
            End Try

        Catch e As Exception
            ' Write failures go only to the console.
            Console.WriteLine("The process failed: {0}", e.ToString())
        End Try

    End Sub

End Class
