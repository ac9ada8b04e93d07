' Stand-in for the AHIS server, a server that commands this PC and is not rebuilt here.
' Start: AhisServer.exe {port} {karte folder} {lgcompid} {lguserid}
' On 127.0.0.1:{port} it serves under /BELLATRA/:
'   kartebackup/tasks   sends the UDP command datagram to ipaddress:port with the folder's files of the
'                       last daybefore days (by last write time) that were not yet reported done
'   kartebackup/file    answers with the named file of the folder as an attachment
'   kartebackup/status  records each task's result "file:kubun:error code"; kubun 1 (done) is not sent again
' It prints what it does.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module AhisServer
    ReadOnly DoneFiles As New HashSet(Of String)

    Sub Main(args As String())
        Dim port As String = args(0)
        Dim folder As String = args(1)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/BELLATRA/")
        listener.Start()
        Console.WriteLine("[AHIS stand-in] listening on http://127.0.0.1:" & port & "/BELLATRA/ with the files of " & folder)

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim query = context.Request.QueryString
            Dim answer As Byte() = Encoding.UTF8.GetBytes("OK")
            Try
                Select Case context.Request.Url.AbsolutePath
                    Case "/BELLATRA/kartebackup/tasks"
                        Dim since As DateTime = Now.AddDays(-CInt(query("daybefore")))
                        Dim files = Directory.GetFiles(folder).Where(Function(f) File.GetLastWriteTime(f) >= since) _
                                             .Select(Function(f) Path.GetFileName(f)).Where(Function(n) Not DoneFiles.Contains(n)).ToArray()
                        Dim command As String = "linkreqcmd=post/kartebackuptasks&lgcompid=" & Uri.EscapeDataString(args(2)) &
                                                "&lguserid=" & Uri.EscapeDataString(args(3)) & "&testflag=" & query("testflag") &
                                                "&explinkdata=" & Uri.EscapeDataString(String.Join(",", files))
                        Using udp As New UdpClient()
                            Dim datagram As Byte() = Encoding.UTF8.GetBytes(command)
                            udp.Send(datagram, datagram.Length, query("ipaddress"), CInt(query("port")))
                        End Using
                        Console.WriteLine("[AHIS stand-in] computer " & query("computerid") & ": sent to " & query("ipaddress") & ":" & query("port") & " " & command)

                    Case "/BELLATRA/kartebackup/file"
                        Dim name As String = Path.GetFileName(query("name"))
                        answer = File.ReadAllBytes(Path.Combine(folder, name))
                        context.Response.AddHeader("Content-Disposition", "attachment; filename=""" & name & """")
                        Console.WriteLine("[AHIS stand-in] file " & name)

                    Case "/BELLATRA/kartebackup/status"
                        For Each task As String In query("tasks").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                            Dim parts As String() = task.Split(":"c)
                            If parts(1) = "1" Then DoneFiles.Add(parts(0))
                            Console.WriteLine("[AHIS stand-in] computer " & query("computerid") & ": task " & parts(0) & " " &
                                              If(parts(1) = "1", "done", "error " & parts(2) & If(parts(2) = "1", " (folder failure)", " (download failure)")))
                        Next

                    Case Else
                        context.Response.StatusCode = 404
                End Select
            Catch ex As Exception
                context.Response.StatusCode = 500
                answer = Encoding.UTF8.GetBytes(ex.Message)
                Console.WriteLine("[AHIS stand-in] " & context.Request.Url.ToString() & ": " & ex.Message)
            End Try
            context.Response.OutputStream.Write(answer, 0, answer.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
