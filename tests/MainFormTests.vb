' The jobs of the main window, each through Main_Form as Main builds it, against the station
' stand-in where the station takes part.
Module MainFormTests

    ''' <summary>
    ''' Main runs its own message loop, so the form is inspected and closed from the handler; only
    ''' then does Main return.
    ''' </summary>
    Public Sub Start_WritesTheDefaultsAndDrawsTheLeds()
        Dim names As String = Nothing, grey As Boolean
        OnNextForm(Sub(form)
                       Dim main As Main_Form = form
                       ' Every label on the panel except Display counts as an LED.
                       Dim leds = main.Panel1.Controls.OfType(Of Label)().Where(Function(l) l IsNot main.Display).ToList()
                       names = String.Join(",", leds.Select(Function(l) l.Name))
                       ' An LED counts as grey when its centre pixel matches the unlit circle of
                       ' its size: width 8 picks s_Kreis_8, any other width s_Kreis_13.
                       grey = leds.All(Function(l) CenterColor(l) = CenterColor(If(l.Width = 8, main.s_Kreis_8, main.s_Kreis_13)))
                       form.Close()
                   End Sub)
        Main_Form.Main()
        ' Names must be "1" to "23" in the panel's control order.
        CheckEqual(String.Join(",", Enumerable.Range(1, 23)), names, "LED labels")
        Check(grey, "every LED grey")
        For Each pair In {"Port=1", "Baudrate=57600", "Databit=", "Buffersize=13", "Timeout=500", "Autoopen=0", "Autorefresh=0", "Timeinterval=1000"}
            ' Comparing whole name=value strings makes a failure show which attribute went wrong.
            CheckEqual(pair, pair.Split("="c)(0) & "=" & ConfigValue(pair.Split("="c)(0)), "config.xml")
        Next
    End Sub

    Public Sub AutoRefresh_AsksTheStationEveryInterval()
        ' The settings are written before the main form is built, so the form starts with auto
        ' refresh on and an 800 ms interval.
        Using config As New Einstellungen, station As New Station(42)
            config.XML_Fileexists()
            config("Autorefresh") = "1"
            config("Timeinterval") = "800"
            Dim form As Main_Form = ShowMainForm()
            CheckEqual(800, form.Timer1.Interval, "interval")
            Check(form.Timer1.Enabled, "Timer1 runs")
            ' One refresh is a GET followed by a GP, so the third station line, a second GET,
            ' shows that the timer fired again.
            station.Expect("got GET", "sent GT0000042", "got GP", "sent GP0000042", "got GET")
            form.Close()
        End Using
    End Sub

    Public Sub AutoOpen_ConnectsAtStart()
        Using config As New Einstellungen, station As New Station(42)
            config.XML_Fileexists()
            config("Autoopen") = "1"
            Dim form As Main_Form = ShowMainForm()
            ' No click is needed: auto open connects while the form starts.
            Check(form.Rs232_Comm.IsOpen, "port open")
            ' The status joins "Com", the port number and "aktiv" with no spaces.
            CheckEqual("Com1aktiv", form.StatusBarPanel_Comport.Text, "status")
        End Using
    End Sub

    Public Sub ComOeffnen_ConnectsAndDisconnects()
        Using station As New Station(42)
            Dim form As Main_Form = ShowMainForm()
            ' The same button opens and closes the port, and its text swaps between trennen and
            ' verbinden.
            form.Com_Oeffnen.PerformClick()
            Check(form.Rs232_Comm.IsOpen, "port open")
            CheckEqual("Com1aktiv", form.StatusBarPanel_Comport.Text, "status")
            CheckEqual("trennen", form.Com_Oeffnen.Text, "button")
            form.Com_Oeffnen.PerformClick()
            Check(Not form.Rs232_Comm.IsOpen, "port closed")
            CheckEqual("Com1getrennt", form.StatusBarPanel_Comport.Text, "status")
            CheckEqual("verbinden", form.Com_Oeffnen.Text, "button")
        End Using
    End Sub

    ''' <summary>
    ''' With no station there is no COM1 file in the working folder, so opening the port fails.
    ''' </summary>
    Public Sub ComOeffnen_WithNothingBehindThePort_ShowsTheError()
        Dim form As Main_Form = ShowMainForm()
        Dim message As String = Nothing
        OnNextForm(Sub(box)
                       ' Joins every private string field of the message box, so the check finds
                       ' the message text whichever field holds it.
                       message = String.Join(" ", box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(box)))
                       box.Close()
                   End Sub)
        form.Com_Oeffnen.PerformClick()
        Check(message IsNot Nothing AndAlso message.Contains("Comport konnte nicht geöffnet werden"), "message box: " & message)
        CheckEqual("Com1FEHLER", form.StatusBarPanel_Comport.Text, "status")
        CheckEqual("verbinden", form.Com_Oeffnen.Text, "button")
    End Sub

    Public Sub Aktualisieren_ShowsTheStationsSetting()
        Using station As New Station(42)
            Dim form As Main_Form = ShowMainForm()
            form.Aktualisieren_Button.PerformClick()
            ' Each answer is the command's echo followed by the setting padded to seven digits.
            station.Expect("got GET", "sent GT0000042", "got GP", "sent GP0000042")
            ' The answers come back through the port's receive event, posted to this thread, so
            ' messages are pumped until the text box shows the value.
            Check(WaitFor(Function() form.TextBox2.Text = "0000042"), "text box: " & form.TextBox2.Text)
            ' 42 is binary 101010, so only LEDs 2, 4 and 6 should be lit.
            CheckLeds(form, 42)
            ' Bit 15 of 42 is clear, so Display shows no text.
            CheckEqual("", form.Display.Text, "display")
        End Using
    End Sub

    Public Sub Aktualisieren_WithSettingZero_AsksOnlyOnce()
        Using station As New Station(0)
            Dim form As Main_Form = ShowMainForm()
            form.Aktualisieren_Button.PerformClick()
            Check(WaitFor(Function() form.TextBox2.Text = "0000000"), "text box: " & form.TextBox2.Text)
            ' The ST command must come right after the first GET and GP pair; a second GET in
            ' between would fail the check.
            Raise(Led(form, 1), "Click", EventArgs.Empty)
            station.Expect("got GET", "sent GT0000000", "got GP", "sent GP0000000", "got ST0000001")
        End Using
    End Sub

    Public Sub Senden_SendsTheNumberAndRefreshes()
        Using station As New Station(1)
            Dim form As Main_Form = ShowMainForm()
            ' Bit 15 set, as a display click or LED 16 leaves it, so the number is beyond a Short.
            form.TextBox2.Text = "32810"
            form.Senden_Button.PerformClick()
            ' Sending is followed by a refresh, so the station reports the stored value back at
            ' once.
            station.Expect("got ST0032810", "got GET", "sent GT0032810", "got GP", "sent GP0032810")
            Check(WaitFor(Function() form.TextBox2.Text = "0032810"), "text box: " & form.TextBox2.Text)
            ' 32810 is 32768 + 42, so LEDs 2, 4, 6 and 16 are lit.
            CheckLeds(form, 32810)
        End Using
    End Sub

    Public Sub LedClick_TogglesItsBit()
        Using station As New Station(42)
            Dim form As Main_Form = ShowMainForm()
            form.Aktualisieren_Button.PerformClick()
            Check(WaitFor(Function() form.TextBox2.Text = "0000042"), "refreshed")
            Raise(Led(form, 1), "Click", EventArgs.Empty)
            Raise(Led(form, 2), "Click", EventArgs.Empty)
            Raise(Led(form, 11), "Click", EventArgs.Empty)
            ' Each click flips one bit and sends the result: LED 1 sets bit 0 (42 to 43), LED 2
            ' clears bit 1 (43 to 41), and LED 11 sets bit 10 (41 + 1024 = 1065).
            station.Expect("got GET", "sent GT0000042", "got GP", "sent GP0000042", "got ST0000043", "got ST0000041", "got ST0001065")
            CheckLeds(form, 1065)
            ' The text box then holds the number of the last LED clicked rather than the setting.
            CheckEqual("11", form.TextBox2.Text, "text box")
        End Using
    End Sub

    Public Sub DisplayClick_TogglesBit15()
        Using station As New Station(42)
            Dim form As Main_Form = ShowMainForm()
            form.Aktualisieren_Button.PerformClick()
            Check(WaitFor(Function() form.Display.Text = ""), "refreshed")
            ' Bit 15 is set, giving 42 + 32768 = 32810, and Display reads "Display OFF"; the
            ' second click clears the bit again, giving 42.
            Raise(form.Display, "Click", EventArgs.Empty)
            CheckEqual("Display OFF", form.Display.Text, "display")
            Raise(form.Display, "Click", EventArgs.Empty)
            CheckEqual("", form.Display.Text, "display")
            station.Expect("got GET", "sent GT0000042", "got GP", "sent GP0000042", "got ST0032810", "got ST0000042")
        End Using
    End Sub

    Public Sub Beenden_ClosesThePort()
        Using station As New Station(42)
            Dim form As Main_Form = ShowMainForm()
            form.Com_Oeffnen.PerformClick()
            Check(form.Rs232_Comm.IsOpen, "port open")
            ' Quitting through the menu must close the window and also release the port.
            form.Menu_Beenden.PerformClick()
            Check(Not form.Visible, "window closed")
            Check(Not form.Rs232_Comm.IsOpen, "port closed")
        End Using
    End Sub

    Public Sub DraggingTheStationPicture_MovesTheWindow()
        Dim form As Main_Form = ShowMainForm()
        Dim before As Point = form.Location
        Raise(form.Panel1, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 50, 0))
        ' The window moves by how far the mouse went from where it was pressed: from (100, 50) to
        ' (130, 40) is 30 right and 10 up.
        Raise(form.Panel1, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 130, 40, 0))
        CheckEqual(New Point(before.X + 30, before.Y - 10), form.Location, "window")
        ' A move with no button held must leave the window where it is.
        Raise(form.Panel1, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 200, 200, 0))
        CheckEqual(New Point(before.X + 30, before.Y - 10), form.Location, "window after the button is up")
    End Sub

    Public Sub Info_ShowsTheAboutBox()
        Dim form As Main_Form = ShowMainForm()
        Dim about As frm_About = Nothing
        OnNextForm(Sub(box)
                       about = TryCast(box, frm_About)
                       about.Button_OK.PerformClick()
                   End Sub)
        form.Menu_Info.PerformClick()
        Check(about IsNot Nothing, "frm_About shown")
        ' Only the major version is checked.
        Check(about.Label_Version.Text.StartsWith("Version 1."), "version: " & about.Label_Version.Text)
    End Sub

    ' LED n is lit exactly when bit n - 1 of the setting is set.
    Private Sub CheckLeds(ByVal form As Main_Form, ByVal setting As Integer)
        ' LEDs 1 to 10 use the 8-pixel circle and the rest the 13-pixel one; for 42, LED 2 tests
        ' 42 And 2 = 2, which is lit.
        For number As Integer = 1 To 23
            Dim lit As Boolean = (setting And (1 << (number - 1))) <> 0
            Dim off As Color = CenterColor(If(number <= 10, form.s_Kreis_8, form.s_Kreis_13))
            CheckEqual(lit, CenterColor(Led(form, number)) <> off, "LED " & number & " lit")
        Next
    End Sub

End Module
