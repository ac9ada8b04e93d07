' Stand-in for Google Chrome (chrome.exe), a host program that is not rebuilt here.
' It prints the arguments of each call; for an http URL it fetches it, and where the answer is an
' attachment it saves it under its file name in the Downloads folder under the user's profile,
' as the program computes it. It does not render anything and keeps no profile.
Imports System.IO
Imports System.Net

Module Chrome
    Function Main(args As String()) As Integer
        Console.WriteLine("[chrome stand-in] " & String.Join(" ", args))

        Dim url As String = args.LastOrDefault(Function(a) Not a.StartsWith("--"))
        If url Is Nothing OrElse Not url.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
            Return 0
        End If

        Try
            Using client As New WebClient()
                Dim body As Byte() = client.DownloadData(url)
                Dim disposition As String = client.ResponseHeaders("Content-Disposition")
                If disposition IsNot Nothing AndAlso disposition.StartsWith("attachment") Then
                    Dim fileName As String = Path.GetFileName(New Mime.ContentDisposition(disposition).FileName)
                    Dim downloads As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")
                    Directory.CreateDirectory(downloads)
                    'ダウンロード中は別名で書き、終わってから名前を付ける
                    File.WriteAllBytes(Path.Combine(downloads, fileName & ".crdownload"), body)
                    File.Move(Path.Combine(downloads, fileName & ".crdownload"), Path.Combine(downloads, fileName))
                    Console.WriteLine("[chrome stand-in] saved " & Path.Combine(downloads, fileName))
                Else
                    Console.WriteLine("[chrome stand-in] " & Text.Encoding.UTF8.GetString(body))
                End If
            End Using
        Catch ex As Exception
            Console.WriteLine("[chrome stand-in] " & url & ": " & ex.Message)
            Return 1
        End Try
        Return 0
    End Function
End Module
