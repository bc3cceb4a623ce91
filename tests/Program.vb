Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Xml

' Runs every public Sub of the modules whose names end in "Tests", one after the other on this
' thread, each in a new empty working folder, and ends with the line "N passed, N failed".
Module Program

    <STAThread()> Function Main() As Integer
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Dim passed, failed As Integer
        For Each type As Type In GetType(Program).Assembly.GetTypes()
            If Not type.Name.EndsWith("Tests") Then Continue For
            For Each test As MethodInfo In type.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly)
                Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
                Directory.SetCurrentDirectory(folder)
                Try
                    test.Invoke(Nothing, Nothing)
                    passed += 1
                    Console.WriteLine("PASS " & type.Name & "." & test.Name)
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & type.Name & "." & test.Name & ": " & ex.InnerException.ToString)
                Finally
                    For Each form As Form In Application.OpenForms.Cast(Of Form).ToArray()
                        form.Dispose()
                    Next
                    Directory.Delete(folder, True)
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function

    Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception(what)
    End Sub

    Sub CheckEqual(ByVal expected As Object, ByVal actual As Object, ByVal what As String)
        Check(Object.Equals(expected, actual), String.Format("{0}: expected <{1}>, got <{2}>", what, expected, actual))
    End Sub

    ' Lets the form's messages run until the condition holds or the time is up.
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    Function ShowMainForm() As Main_Form
        Dim form As New Main_Form
        form.Show()
        WaitFor(Function() form.Visible)
        Return form
    End Function

    ' Calls handle with the next form that opens, from inside that form's modal loop.
    Sub OnNextForm(ByVal handle As Action(Of Form))
        Dim open As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New System.Windows.Forms.Timer
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   Dim opened As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not open.Contains(f))
                                   If opened Is Nothing Then Return
                                   timer.Dispose()
                                   handle(opened)
                               End Sub
        timer.Start()
    End Sub

    ' Raises a control's event as the mouse would, for instance Raise(label, "Click", EventArgs.Empty).
    Sub Raise(ByVal control As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {e})
    End Sub

    Function CenterColor(ByVal control As Control) As Color
        Return CType(control.BackgroundImage, Bitmap).GetPixel(control.Width \ 2, control.Height \ 2)
    End Function

    Function Led(ByVal form As Main_Form, ByVal number As Integer) As Control
        Return form.Panel1.Controls(number.ToString)
    End Function

    Function ConfigValue(ByVal name As String) As String
        Dim document As New XmlDocument
        document.Load("config.xml")
        Return document.DocumentElement.GetAttribute(name)
    End Function

End Module

' socat linking COM1 in the working folder to the station stand-in, which starts with the given
' setting; Expect checks the lines it printed.
Class Station
    Implements IDisposable

    Private ReadOnly Socat As Process
    Private ReadOnly Log As New List(Of String)

    Sub New(ByVal setting As Integer)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Station.exe")
        Dim start As New ProcessStartInfo("socat", "pty,link=COM1,raw,echo=0 ""EXEC:mono " & exe & " " & setting & """")
        start.UseShellExecute = False
        ' Both redirected, so that no socat left behind holds this program's output open.
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        Socat = Process.Start(start)
        AddHandler Socat.ErrorDataReceived, Sub(sender, e)
                                                If e.Data Is Nothing Then Return
                                                SyncLock Log
                                                    Log.Add(e.Data)
                                                End SyncLock
                                            End Sub
        Socat.BeginErrorReadLine()
        Check(WaitFor(Function() File.Exists("COM1")), "socat made no COM1")
    End Sub

    ' Waits for as many lines as given, checks them, and takes them off the log.
    Sub Expect(ByVal ParamArray lines As String())
        WaitFor(Function() Log.Count >= lines.Length)
        SyncLock Log
            Dim count As Integer = Math.Min(lines.Length, Log.Count)
            CheckEqual(String.Join(" | ", lines), String.Join(" | ", Log.GetRange(0, count)), "station")
            Log.RemoveRange(0, count)
        End SyncLock
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Socat.Kill()
        Socat.WaitForExit()
    End Sub

End Class
