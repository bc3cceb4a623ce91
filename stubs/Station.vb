' Stand-in for the C-Control II station, a device that can't be had here. socat runs it with its
' standard input and output on the far end of the pty that it links as COM<n> in its folder:
'   socat pty,link=COM1,raw,echo=0 EXEC:"mono stubs/bin/Debug/net48/Station.exe 42"
' It keeps one setting, the number on its command line at the start, and does the station's part
' of the protocol: "ST" and seven characters (digits, or a minus and six digits) stores the
' setting; "GET" answers "GT" and the setting, "GP" answers "GP" and the setting, both in that
' seven-character form. Each command it got and each answer it sent is printed as one line on
' standard error.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Module Station

    Sub Main(ByVal args As String())
        Dim setting As Integer = CInt(args(0))
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim buffer(63) As Byte
        Dim received As String = ""
        Do
            Dim count As Integer = input.Read(buffer, 0, buffer.Length)
            If count <= 0 Then Exit Do
            received &= Encoding.ASCII.GetString(buffer, 0, count)
            ' Commands come without separators: take each whole one off the front, and wait while
            ' the front may still grow into one.
            Do While received <> ""
                Dim answer As String = Nothing
                Dim length As Integer
                If received.StartsWith("ST") Then
                    If received.Length < 9 Then Exit Do
                    length = 9
                    If Regex.IsMatch(received.Substring(2, 7), "^(\d{7}|-\d{6})$") Then setting = CInt(received.Substring(2, 7))
                ElseIf received.StartsWith("GET") Then
                    length = 3
                    answer = "GT"
                ElseIf received.StartsWith("GP") Then
                    length = 2
                    answer = "GP"
                ElseIf "GET".StartsWith(received) OrElse received = "S" Then
                    Exit Do
                Else
                    length = 1
                End If
                Console.Error.WriteLine("got " & received.Substring(0, length))
                received = received.Substring(length)
                If answer IsNot Nothing Then
                    ' A negative setting takes six digits after its minus, as Main_Form sends it.
                    answer &= setting.ToString(If(setting < 0, "000000", "0000000"))
                    Dim bytes As Byte() = Encoding.ASCII.GetBytes(answer)
                    output.Write(bytes, 0, bytes.Length)
                    output.Flush()
                    Console.Error.WriteLine("sent " & answer)
                End If
            Loop
        Loop
    End Sub

End Module
