Imports System.IO

' The settings dialog as Optionen, Einstellungen shows it over the main window.
Module EinstellungenTests

    ''' <summary>
    ''' The menu opens the settings dialog modally, so the handler registered below does all its
    ''' reading, changing and saving while that menu click is still running.
    ''' </summary>
    Public Sub Speichern_WritesTheFileAndTheMainWindowTakesIt()
        Dim form As Main_Form = ShowMainForm()
        Dim shown As String = Nothing, intervalShown As Boolean
        OnNextForm(Sub(dialog)
                       Dim settings As Einstellungen = dialog
                       ' Captured before any change, so this records the defaults that starting
                       ' the main window writes: Com 1, baudrate 57600, timeout 500, both boxes
                       ' off, interval hidden.
                       shown = settings.ComboBox_ComPort.Text & "," & settings.Textbox_Baudrate.Text & "," & settings.Textbox_Timeout.Text & "," & settings.Checkbox_Autoopen.Checked & "," & settings.CheckBox_Autorefresch.Checked & "," & settings.Timeinterval.Visible
                       settings.ComboBox_ComPort.SelectedItem = "Com 2"
                       settings.CheckBox_Autorefresch.Checked = True
                       ' Read right after auto refresh is checked, to show that ticking it makes
                       ' the interval control visible.
                       intervalShown = settings.Timeinterval.Visible
                       settings.Timeinterval.Value = 500
                       settings.Button_Speichern.PerformClick()
                   End Sub)
        form.Menu_Einstellungen.PerformClick()
        ' Stopped here, so that no refresh looks for a station behind Com 2.
        Check(form.Timer1.Enabled, "Timer1 runs")
        ' Saving with auto refresh on starts Timer1, which would try the station behind Com 2.
        form.Timer1.Stop()
        CheckEqual("Com 1,57600,500,False,False,False", shown, "dialog")
        Check(intervalShown, "interval shown with auto refresh")
        ' The file keeps the port as its number only, so "Com 2" is stored as 2, and a checked box
        ' as 1.
        CheckEqual("2 57600 1 500", ConfigValue("Port") & " " & ConfigValue("Baudrate") & " " & ConfigValue("Autorefresh") & " " & ConfigValue("Timeinterval"), "config.xml")
        CheckEqual(CShort(2), form.Port, "port")
        CheckEqual(500, form.Timer1.Interval, "interval")
    End Sub

    Public Sub Abbrechen_LeavesTheFile()
        Dim form As Main_Form = ShowMainForm()
        ' Kept as raw bytes, so any rewrite of the file after cancelling fails the check, even one
        ' with the same values.
        Dim before As Byte() = File.ReadAllBytes("config.xml")
        OnNextForm(Sub(dialog)
                       Dim settings As Einstellungen = dialog
                       settings.ComboBox_ComPort.SelectedItem = "Com 3"
                       settings.Checkbox_Autoopen.Checked = True
                       settings.Button_Abbrechen.PerformClick()
                   End Sub)
        form.Menu_Einstellungen.PerformClick()
        Check(before.SequenceEqual(File.ReadAllBytes("config.xml")), "config.xml unchanged")
        ' The main window still has port 1, so the Com 3 choice was dropped with the dialog.
        CheckEqual(CShort(1), form.Port, "port")
    End Sub

End Module
