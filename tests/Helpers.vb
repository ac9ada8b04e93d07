Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    Public ReadOnly RepoDir As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly RecorderDir As String = IO.Path.Combine(RepoDir, "tests", "ChromeRecorder", "bin", "Debug", "net48")   'chrome.exe that records its arguments

    Public Function NewTempDir() As String
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>Calls a private method of the program's object.</summary>
    Public Function CallPrivate(obj As Object, name As String, ParamArray args As Object()) As Object
        Return obj.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, args)
    End Function

    ''' <summary>Pumps the message loop until the condition holds or the seconds pass.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>Makes a new working folder that holds the folder's chrome.exe, where the program's
    ''' shell execute finds it under Mono.</summary>
    Public Sub UseChrome(folder As String)
        Environment.CurrentDirectory = NewTempDir()
        IO.File.Copy(IO.Path.Combine(folder, "chrome.exe"), "chrome.exe")
    End Sub

    ''' <summary>Answers every message box shown on this thread while it runs, with its first
    ''' button (Yes) or its last (OK, No), and keeps their texts.</summary>
    Public Class MsgBoxAnswerer
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        Private WithEvents Tmr As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
        Private ReadOnly answerFirst As Boolean

        Public Sub New(Optional answerFirstButton As Boolean = False)
            answerFirst = answerFirstButton
        End Sub

        Private Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick
            For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If frm.GetType().Name = "MessageBoxForm" AndAlso frm.Visible Then
                    Texts.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                    Dim buttons As Button() = CType(frm.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), Button()).Where(Function(b) b IsNot Nothing).ToArray()
                    If answerFirst Then buttons.First().PerformClick() Else buttons.Last().PerformClick()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Tmr.Dispose()
        End Sub
    End Class

    ''' <summary>Runs the program's Sub Main on its own thread, answering No to what it asks at
    ''' start (the texts go to startTexts); once its main form is idle, hands it to the action.
    ''' Returns whether Sub Main ended within the seconds.</summary>
    Public Function RunMain(action As Action(Of Frm_Main), Optional seconds As Integer = 30, Optional startTexts As List(Of String) = Nothing) As Boolean
        Dim mainForm As Frm_Main = Nothing
        Dim startAnswer As MsgBoxAnswerer = Nothing
        Dim handler As EventHandler = Sub()
                                          mainForm = Application.OpenForms.OfType(Of Frm_Main)().FirstOrDefault()
                                          If mainForm Is Nothing OrElse Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                                          RemoveHandler Application.Idle, handler
                                          startAnswer.Dispose()
                                          If startTexts IsNot Nothing Then startTexts.AddRange(startAnswer.Texts)
                                          action(mainForm)
                                      End Sub
        Dim thMain As New Thread(Sub()
                                     startAnswer = New MsgBoxAnswerer
                                     AddHandler Application.Idle, handler
                                     Mod_Common.Main()
                                 End Sub)
        thMain.IsBackground = True
        thMain.SetApartmentState(ApartmentState.STA)
        thMain.Start()
        Dim bolEnded As Boolean = thMain.Join(seconds * 1000)
        If mainForm IsNot Nothing Then CloseUdp(mainForm)
        Return bolEnded
    End Function

    ''' <summary>Frees UDP port 12051, which the program only frees when its process ends.</summary>
    Public Sub CloseUdp(frm As Frm_Main)
        Dim udp = GetType(Frm_Main).GetField("udpRcvClient", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
        If udp IsNot Nothing Then udp.Close()
    End Sub
End Module
