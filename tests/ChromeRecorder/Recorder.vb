' Test helper started as chrome.exe (or as the patch program): appends its arguments, one call a
' line and separated by "|", to the file named by the environment variable CHROME_RECORD.
Module Recorder
    Sub Main(args As String())
        IO.File.AppendAllText(Environment.GetEnvironmentVariable("CHROME_RECORD"), String.Join("|", args) & vbLf)
    End Sub
End Module
