Imports System.Threading

Partial Public Class Main_Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KreiseZeichnen reads the LED images through this field.
        resources = New System.Resources.ResourceManager(GetType(Main_Form))
        Rs232_Comm = New Rs232
    End Sub

#Region "Componenten"

    Private Sub Menu_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Info.Click
        'Erzeugt und zeigt eine Instanz der Form "frm_About" an
        'und sorgt dafür, dass die Resource verfügbar gemacht wird
        Dim frm_About As New frm_About
        ' A form shown with ShowDialog is not disposed when it closes, so Dispose is called here.
        frm_About.ShowDialog(Me)
        frm_About.Dispose()
    End Sub

    Private Sub Menu_Beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Beenden.Click
        'Beendet das Programm
        Me.Close()
    End Sub

    Private Sub Menu_Einstellungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Einstellungen.Click
        'Instanz der Comeinstellungsform erzeugen
        'und die Werte auslesen

        'Zeitinterval (Timer) erstmal deaktivieren
        Me.Timer1.Enabled = False

        'COM-Port Ereignisse deaktivieren und schließen
        If Not (Rs232_Comm Is Nothing) Then
            ' Events are switched off before closing, so no receive event runs on a closed port.
            Rs232_Comm.DisableEvents()
            If Rs232_Comm.IsOpen = True Then
                Rs232_Comm.Close()
            End If
        End If

        Dim Einstellungen As New Einstellungen
        Einstellungen.ShowDialog(Me)

        'Nach der Einstellungsform...

        'Form wieder schließen
        Einstellungen.Dispose()
        'Werte neu aus der Config auslsen.
        XML_Config_Lesen()

    End Sub

    Private Sub Main_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Condfiguration aus datei laden
        XML_Config_Lesen()
        ' Zero draws every LED from the loaded setting and creates the labels on the first run.
        KreiseZeichnen(0, Nothing)
    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        'Fenster mit gedrückter linker Maustaste verschieben
        If e.Button = MouseButtons.Left Then
            Me.Location = New Point(Me.Left + e.X - m_Location.X, Me.Top + e.Y - m_Location.Y)
        End If
    End Sub

    Private Sub panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        'Greifpunkt auf dem Panel merken
        If e.Button = MouseButtons.Left Then
            m_Location = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComPort_Writestring("GP")
    End Sub

    Private Sub Display_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display.Click
        ' 99 marks a display click. It toggles bit 15 instead of an LED bit.
        KreiseZeichnen(99, Nothing)
    End Sub

    Private Sub Senden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Senden_Button.Click
        'Textbox an Comport übergeben
        Dim Textbox_wert As Integer
        ' Text that is not a whole number within the Integer range throws here before anything is
        ' sent.
        Textbox_wert = CType(Me.TextBox2.Text, Integer)
        ' For example, "42" is sent as "ST0000042".
        ComPort_Writestring("ST" & Textbox_wert.ToString("0000000"))
        ' This blocks the UI thread for half a second between the ST command and the GET/GP
        ' queries.
        Thread.Sleep(500)
        Alleaktualisieren()
    End Sub

    Private Sub Com_Oeffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_Oeffnen.Click
        If Rs232_Comm.IsOpen = True Then
            Rs232_Comm.Close()
            Com_Oeffnen.Text = "verbinden"
            Me.StatusBarPanel_Comport.Text = "Com" & Port & "getrennt"
        Else
            ComPortOpen()
        End If
    End Sub

#Region "aktualisieren"

    Private Sub Aktualisieren_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aktualisieren_Button.Click
        Alleaktualisieren()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Alleaktualisieren()
    End Sub

#End Region

    Private Sub Main_Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'COM-Port Ereignisse deaktivieren und schließen
        If Not (Rs232_Comm Is Nothing) Then
            Rs232_Comm.DisableEvents()
            If Rs232_Comm.IsOpen = True Then
                Rs232_Comm.Close()
            End If
        End If
    End Sub

#End Region

#Region "Sub- und Funktionen"

    Private Function Display_zeichnen()

        ' Bit 15 of the GT setting decides the display state. The division by 16 only scales the
        ' masked value: 32768 / 16 = 2048, which is nonzero, and any setting without bit 15 gives
        ' 0.
        If ((Current_GT_Setting And CInt(2 ^ 15)) / CInt(2 ^ 4)) <> 0 Then
            Display.BackColor = Color.DarkSeaGreen
            Display.Text = "Display OFF"
        Else
            Display.BackColor = Color.Transparent
            Display.Text = ""
        End If
    End Function

    Private Function picturebox_zeichnen(ByVal Count As Integer, ByVal x As Integer, ByVal y As Integer, ByVal Size As Integer, ByVal Box_image As Object, ByVal Oldbox As Object)
        'Prüfen ob das Ereignis aus dem Display ausgelöst wurde
        If TypeOf Oldbox Is System.Windows.Forms.Label Then 'nur wenn das Label geklickt wurde...
            Dim tmpPicturebox As Control = CType(Oldbox, System.Windows.Forms.Control)
            tmpPicturebox.BackgroundImage = CType(Box_image, System.Drawing.Image)
            'Configstring wieder senden
            If Current_GT_Setting < 0 Then
                ' Same width rule as in KreiseZeichnen: six digits after a minus sign, otherwise
                ' seven digits.
                ComPort_Writestring("ST" & Current_GT_Setting.ToString("000000"))
            Else
                ComPort_Writestring("ST" & Current_GT_Setting.ToString("0000000"))
            End If
        Else
            'checken ob es schon ein Label mit dem Namen gibt
            'Wenn ja, dann fügen wir es dort hin, wenn nein,
            'generieren wir es

            For Each tmpControl As Control In Me.Panel1.Controls
                'Namen des Labes aus dem Panel suchen
                If tmpControl.Name = Count.ToString Then
                    'Bild ändern
                    tmpControl.BackgroundImage = CType(Box_image, System.Drawing.Image)
                    Exit Function
                End If
            Next
            'Wenn noch keines vorhanden ist, generieren wir es
            Dim tmpPictureBox As New Label
            tmpPictureBox.Name = CType(Count, String)
            tmpPictureBox.Location = New System.Drawing.Point(x, y)
            tmpPictureBox.BackColor = System.Drawing.Color.Transparent
            tmpPictureBox.BackgroundImage = CType(Box_image, System.Drawing.Image)
            tmpPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
            tmpPictureBox.Size = New System.Drawing.Size(Size, Size)
            ' Kreis_Click reads the LED number back from Tag.
            AddHandler tmpPictureBox.Click, AddressOf Kreis_Click
            tmpPictureBox.Tag = Count
            Me.Panel1.Controls.Add(tmpPictureBox)
        End If
    End Function

    Private Function KreiseZeichnen(ByVal clickedLED As Integer, ByVal sender As Label)
        Dim currentLED As Integer
        Dim currentImage As Object
        Dim setNew As Boolean
        Dim switchRelais As Integer

        'Grafiken zuweisen
        Dim s_Kreis_8 As Image = CType(Me.resources.GetObject("s_Kreis_8.BackgroundImage"), System.Drawing.Image)
        Dim s_Kreis_13 As Image = CType(Me.resources.GetObject("s_Kreis_13.BackgroundImage"), System.Drawing.Image)
        Dim r_Kreis_8 As Image = CType(Me.resources.GetObject("r_Kreis_8.BackgroundImage"), System.Drawing.Image)
        Dim g_Kreis_8 As Image = CType(Me.resources.GetObject("g_Kreis_8.BackgroundImage"), System.Drawing.Image)
        Dim r_Kreis_13 As Image = CType(Me.resources.GetObject("r_Kreis_13.BackgroundImage"), System.Drawing.Image)

        'Punktgrößen
        Dim PunktGroesse8 As Integer = 8
        Dim PunktGroesse13 As Integer = 13

        'Startposition auf der Maske
        Dim LEDPos_x As Integer = 13
        Dim LEDPos_y As Integer = 83

        'Abstand zwischen punkten
        Dim abstandLED As Integer = 23

        'wenn der Display geklickt wird: Motorstatus durchtoggeln
        If clickedLED = 99 Then
            If ((Current_GT_Setting And CInt(2 ^ 15)) / CInt(2 ^ 4)) <> 0 Then
                Display.BackColor = Color.Transparent
                Display.Text = ""
                switchRelais = CInt((2 ^ 15) * -1)
            Else
                Display.BackColor = Color.DarkSeaGreen
                Display.Text = "Display OFF"
                switchRelais = CInt(2 ^ 15)
            End If
            'Relaisschaltwerte zum Configstring rechnen
            Current_GT_Setting = Current_GT_Setting + switchRelais
            'configstring senden
            If Current_GT_Setting < 0 Then
                ComPort_Writestring("ST" & Current_GT_Setting.ToString("000000"))
            Else
                ComPort_Writestring("ST" & Current_GT_Setting.ToString("0000000"))
            End If
        Else

            ' With clickedLED > 0 the counter jumps straight to that LED and the loop exits after
            ' one pass. With 0, all LEDs 1 to 23 are drawn in order, and the position arithmetic
            ' below depends on that order.
            For currentLED = 1 To LEDAnzahl

                'Wenn ein Label oder PictureBox geklickt wurden:
                'Relaisänderung übernehmen, den Wert umschalten 
                'und ungleiches Icon generieren
                If clickedLED > 0 Then
                    currentLED = clickedLED
                    'Relaisstatus umschalten
                    If (Current_GT_Setting And CInt(2 ^ (currentLED - 1))) / currentLED <> 0 Then
                        setNew = False
                        switchRelais = CInt((2 ^ (currentLED - 1)) * -1)
                    Else
                        setNew = True
                        switchRelais = CInt(2 ^ (currentLED - 1))
                    End If
                    'Relaisschaltwerte zum Configstring rechnen
                    Current_GT_Setting = Current_GT_Setting + switchRelais
                Else
                    'Wenn Programm gestartet wird: 
                    'Alle durchlaufen, keine Invertierung, kein ändern des configstrings
                    If currentLED < 99 Then
                        ' On a full pass nothing is toggled, so setNew only mirrors the current
                        ' bit: a set bit draws the lit image.
                        If (Current_GT_Setting And CInt(2 ^ (currentLED - 1))) / currentLED <> 0 Then
                            setNew = True
                            switchRelais = CInt((2 ^ (currentLED - 1)) * -1)
                        Else
                            setNew = False
                            switchRelais = CInt(2 ^ (currentLED - 1))
                        End If
                    End If
                End If

                'Auf die LED Position übertragen
                Select Case currentLED
                    Case 1, 2, 3, 4, 5
                        If setNew = False Then
                            'Wenn Status False, dann sollen Kreise grau angezeigt werden
                            currentImage = s_Kreis_8
                            'Sensoren und Taster (7,3)
                        Else
                            'Wenn Status nicht False, dann soll das Relais je nach nach 
                            'Status rot-grün oder rot angezeigt werden
                            currentImage = r_Kreis_8
                        End If
                        ' On the full pass, LEDs 1 to 5 end up at y = 83, 106, 129, 152 and 175.
                        ' When a single LED is clicked the start coordinates are passed, but an
                        ' existing label keeps its place, because only its image is changed.
                        LEDPos_x = 13
                        picturebox_zeichnen(currentLED, LEDPos_x, LEDPos_y, PunktGroesse8, currentImage, sender)
                        LEDPos_y = LEDPos_y + abstandLED
                    Case 6, 7, 8
                        If setNew = False Then
                            'Wenn Status False, dann sollen Kreise grau angezeigt werden
                            currentImage = s_Kreis_8
                            'Sensoren und Taster (7,3)
                        Else
                            'Wenn Status nicht False, dann soll das Relais je nach nach 
                            'Status rot-grün oder rot angezeigt werden
                            currentImage = r_Kreis_8
                        End If
                        ' LEDs 6 to 8 are placed at y = 82, 107 and 132.
                        LEDPos_x = 281
                        If currentLED = 6 Then
                            LEDPos_y = 82
                        End If
                        picturebox_zeichnen(currentLED, LEDPos_x, LEDPos_y, PunktGroesse8, currentImage, sender)
                        LEDPos_y = LEDPos_y + 25
                    Case 9, 10
                        If setNew = False Then
                            'Wenn Status False, dann sollen Kreise grau angezeigt werden
                            currentImage = s_Kreis_8
                            'Sensoren und Taster (7,3)
                        Else
                            'Wenn Status nicht False, dann soll das Relais je nach nach 
                            'Status rot-grün oder rot angezeigt werden
                            currentImage = g_Kreis_8
                        End If
                        ' LEDs 9 and 10 are placed at x = 212 and 261.
                        If currentLED = 9 Then
                            LEDPos_x = 212
                        End If
                        LEDPos_y = 174
                        picturebox_zeichnen(currentLED, LEDPos_x, LEDPos_y, PunktGroesse8, currentImage, sender)
                        LEDPos_x = LEDPos_x + 49
                    Case 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23
                        'Relais (13)
                        If setNew = False Then
                            'Wenn Status False, dann sollen Kreise grau angezeigt werden
                            currentImage = s_Kreis_13
                            'Sensoren und Taster (7,3)
                        Else
                            'Wenn Status nicht False, dann soll das Relais je nach nach 
                            'Status rot-grün oder rot angezeigt werden
                            currentImage = r_Kreis_13
                        End If

                        ' LED 11 is at x = 214, LED 12 at 214 + 15 + 34 = 263, and every later LED
                        ' is 15 further right (278, 293, ...).
                        LEDPos_y = 15
                        If currentLED = 11 Then
                            LEDPos_x = 214
                        End If
                        If currentLED = 12 Then
                            LEDPos_x = LEDPos_x + 34
                        End If
                        picturebox_zeichnen(currentLED, LEDPos_x, LEDPos_y, PunktGroesse13, currentImage, sender)
                        LEDPos_x = LEDPos_x + 15
                End Select

                If currentLED = clickedLED Then
                    Exit For
                End If
            Next

        End If
    End Function


    Private Sub XML_Config_Lesen()
        'Einstellungen aus der config.xml lesen, die Einstellungen bei Bedarf anlegt
        Dim Config As New Einstellungen
        Config.XML_Fileexists()
        Port = Config("Port")
        Baudrate = Config("Baudrate")
        ' An empty Databit, as in the default file, means the 8 data bits that go with
        ' Parity_None and StopBit_1.
        If Config("Databit") = "" Then Databit = 8 Else Databit = Config("Databit")
        Buffersize = Config("Buffersize")
        Timeout = Config("Timeout")
        Autoopen = Config("Autoopen")
        Autorefresh = Config("Autorefresh")
        Timeinterval = Config("Timeinterval")
        Config.Dispose()

        Timer1.Interval = Timeinterval
        Timer1.Enabled = Autorefresh
        If Autoopen Then
            ComPortOpen()
        End If
    End Sub

#Region "Comport Sub und Funktionen"

    Private Function ComPortOpen()
        If Rs232_Comm.IsOpen = False Then
            Try
                Rs232_Comm.Open(Port, Baudrate, Databit, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, Buffersize)
                ComPort_Timeout(Timeout)
                Rs232_Comm.EnableEvents()
                Me.StatusBarPanel_Comport.Text = "Com" & Port & "aktiv"
                Com_Oeffnen.Text = "trennen"
            Catch
                'Wenn keine Verbindung zustandekam
                Me.StatusBarPanel_Comport.Text = "Com" & Port & "FEHLER"
                Me.StatusBarPanel_Comport.Icon = CType(Me.StatusbarIcon, System.Drawing.Icon)
                MessageBox.Show("Comport konnte nicht geöffnet werden")
                ' After a failed open the port is closed and the button offers to connect again.
                Rs232_Comm.Close()
                Com_Oeffnen.Text = "verbinden"
            End Try
        End If
    End Function

    Private Function ComPort_Readstring()
        ' Every read and write first opens the port if it is closed. ComPortOpen does nothing when
        ' the port is already open.
        ComPortOpen()
        'Puffer prüfen
        Try
            Rs232_Comm.Read(Buffersize)
            Return Rs232_Comm.InputStreamString
        Catch
            MessageBox.Show("Fehler in der Funktion Readstring")
            Rs232_Comm.Close()
        End Try
    End Function

    Private Function ComPortRead()
        ComPortOpen()
        Try
            Rs232_Comm.Read(Buffersize)
            Return Rs232_Comm.InputStream
        Catch
            Return Nothing
        End Try
    End Function

    Private Function ComPort_Timeout(ByVal timeoutvalue As Integer) As Integer
        Rs232_Comm.Timeout = timeoutvalue
    End Function

    Private Function ComPort_Writestring(ByVal s As String)
        ComPortOpen()
        Try
            Rs232_Comm.Write(s)
        Catch
            MessageBox.Show("Fehler beim Senden von Daten")
            Rs232_Comm.Close()
        End Try
    End Function

#End Region

    Private Function Alleaktualisieren()
        ' The replies arrive through RecieveEvent, which parses GT and GP.
        ComPort_Writestring("GET")
        ' The half-second pause separates the two commands.
        Thread.Sleep(500)
        ComPort_Writestring("GP")
    End Function

    Private Sub Kreis_Click(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is System.Windows.Forms.Label Then 'nur wenn das Label geklickt wurde...
            Dim clickedLED As Integer = CType(sender.Tag, Integer)
            KreiseZeichnen(clickedLED, CType(sender, Label))
            ' The next "senden" sends this number as the ST value.
            TextBox2.Text = clickedLED.ToString
        End If
    End Sub

#End Region

#Region "An- und Abmelden von Events"

    Private Sub RS232_CommEvent(ByVal source As Rs232, ByVal Recievestring As String) Handles Rs232_Comm.RecieveEvent
        'Im Prinzip analog zur vorherigen Aktualisieren Sub'

        'Wenn GT vorhanden ist schreiben wir es in die Variable.
        'Wenn nicht, müssen wir die Funktion das Commandos GET ausführen 
        'um die Variable zu bekommen
        If Recievestring.StartsWith("GT") Then
            Recievestring = Recievestring.Remove(0, 2)
            ' Without a value after "GT" the controller is asked for GET again; a setting of 0 is
            ' a value like any other.
            If Recievestring = "" Then
                ComPort_Writestring("GET")
            Else
                ' Text after "GT" that is not a whole number throws here. For example, "GT1234"
                ' gives 1234.
                Current_GT_Setting = CType(Recievestring, Integer)
            End If
        End If

        'Wenn GP vorhanden ist schreiben wir es in die Variable.
        'Wenn nicht, müssen wir die Funktion das Commandos GP ausführen 
        'um die Variable zu bekommen
        If Recievestring.StartsWith("GP") Then
            Recievestring = Recievestring.Remove(0, 2)
            'Textbox aktualisieren
            Me.TextBox2.Text = Recievestring
            ' Without a value the controller is asked for GP again. The display and the LEDs are
            ' then redrawn from the received bits.
            If Recievestring = "" Then
                ComPort_Writestring("GP")
            Else
                Current_GP_Setting = CType(Recievestring, Integer)
            End If
            'Display zeichnen
            Display_zeichnen()
            KreiseZeichnen(0, Nothing)

        End If
    End Sub

#End Region

#Region "Variablendefinitionen"
    Friend WithEvents Rs232_Comm As Rs232

    'Main_Form_Einstellungen
    Friend Port As Short
    Friend Baudrate As Integer
    Friend Databit As Short
    Friend Parity As Rs232.DataParity
    Friend StopBit As Rs232.DataStopBit
    Friend Buffersize As Short
    Friend Timeout As Integer
    Friend Autoopen As Boolean
    Friend Autorefresh As Boolean
    Friend Timeinterval As Short

    Private Empfangsstring As String    'Empfangsstring vom Controller
    ''' <summary>
    ''' This is the loop bound in KreiseZeichnen. LED n reads bit n - 1, so LED 16 uses bit 15, the
    ''' same bit the display click toggles.
    ''' </summary>
    Private Const LEDAnzahl As Integer = 23 'Anzahl der LED's

    Private LEDColor() As Boolean       'Anzeige welcher Punkt auf der Maske was zeigen soll
    Private Current_GT_Setting As Integer   'ConfigstringONOFF
    Private Current_GP_Setting As Integer   'Configstring

    Private m_Location As Point         'Für die Fenster-Translation

    Private resources As System.Resources.ResourceManager
    Private StatusbarIcon As Object

#End Region

#Region "Main"
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for dialogs and the clipboard.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Main_Form)
    End Sub
#End Region


End Class
