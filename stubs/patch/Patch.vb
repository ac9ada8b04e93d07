' Stand-in for the update patch program, outside code that is not rebuilt here.
' It replaces no file: it only prints that it ran. PatchInfo.txt beside it gives its version no. and date.
Module Patch
    Sub Main()
        Console.WriteLine("[patch stand-in] EvteNor update patch " & IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PatchInfo.txt"))(0) & " ran")
    End Sub
End Module
