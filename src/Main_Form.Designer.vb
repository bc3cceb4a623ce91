Partial Class Main_Form
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Aktualisieren_Button As System.Windows.Forms.Button
    Friend WithEvents r_Kreis_13 As System.Windows.Forms.PictureBox
    Friend WithEvents Display As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Com_Oeffnen As System.Windows.Forms.Button
    Friend WithEvents g_Kreis_8 As System.Windows.Forms.PictureBox
    Friend WithEvents Senden_Button As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents r_Kreis_8 As System.Windows.Forms.PictureBox
    Friend WithEvents Hauptmenue As System.Windows.Forms.MainMenu
    Friend WithEvents StatusBarPanel_Comport As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Menu_Info As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Einstellungen As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Optionen As System.Windows.Forms.MenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Menu_Beenden As System.Windows.Forms.MenuItem
    Friend WithEvents s_Kreis_13 As System.Windows.Forms.PictureBox
    Friend WithEvents s_Kreis_8 As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_Datei As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        'Die Ressourcen-Manager für Formulare erzeugen
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Main_Form))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel_Comport = New System.Windows.Forms.StatusBarPanel
        Me.Hauptmenue = New System.Windows.Forms.MainMenu
        Me.Menu_Datei = New System.Windows.Forms.MenuItem
        Me.Menu_Beenden = New System.Windows.Forms.MenuItem
        Me.Menu_Optionen = New System.Windows.Forms.MenuItem
        Me.Menu_Einstellungen = New System.Windows.Forms.MenuItem
        Me.Menu_Help = New System.Windows.Forms.MenuItem
        Me.Menu_Info = New System.Windows.Forms.MenuItem
        Me.Senden_Button = New System.Windows.Forms.Button
        Me.Com_Oeffnen = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.r_Kreis_13 = New System.Windows.Forms.PictureBox
        Me.s_Kreis_13 = New System.Windows.Forms.PictureBox
        Me.g_Kreis_8 = New System.Windows.Forms.PictureBox
        Me.s_Kreis_8 = New System.Windows.Forms.PictureBox
        Me.r_Kreis_8 = New System.Windows.Forms.PictureBox
        Me.Display = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Aktualisieren_Button = New System.Windows.Forms.Button
        CType(Me.StatusBarPanel_Comport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 327)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel_Comport})
        Me.StatusBar1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(478, 16)
        Me.StatusBar1.TabIndex = 0
        Me.StatusBar1.Text = "MainBar"
        '
        'StatusBarPanel_Comport
        '
        Me.StatusBarPanel_Comport.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.StatusBarPanel_Comport.Icon = CType(resources.GetObject("StatusBarPanel_Comport.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel_Comport.Text = "Nicht verbunden"
        '
        'Hauptmenue
        '
        Me.Hauptmenue.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Datei, Me.Menu_Optionen, Me.Menu_Help})
        '
        'Menu_Datei
        '
        Me.Menu_Datei.Index = 0
        Me.Menu_Datei.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Beenden})
        Me.Menu_Datei.Text = "Datei"
        '
        'Menu_Beenden
        '
        Me.Menu_Beenden.Index = 0
        Me.Menu_Beenden.Text = "Beenden"
        '
        'Menu_Optionen
        '
        Me.Menu_Optionen.Index = 1
        Me.Menu_Optionen.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Einstellungen})
        Me.Menu_Optionen.Text = "Optionen"
        '
        'Menu_Einstellungen
        '
        Me.Menu_Einstellungen.Index = 0
        Me.Menu_Einstellungen.Text = "Einstellungen"
        '
        'Menu_Help
        '
        Me.Menu_Help.Index = 2
        Me.Menu_Help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Info})
        Me.Menu_Help.Text = "Hilfe"
        '
        'Menu_Info
        '
        Me.Menu_Info.Index = 0
        Me.Menu_Info.Text = "Info"
        '
        'Senden_Button
        '
        Me.Senden_Button.Location = New System.Drawing.Point(120, 304)
        Me.Senden_Button.Name = "Senden_Button"
        Me.Senden_Button.Size = New System.Drawing.Size(56, 23)
        Me.Senden_Button.TabIndex = 1
        Me.Senden_Button.Text = "senden"
        '
        'Com_Oeffnen
        '
        Me.Com_Oeffnen.Location = New System.Drawing.Point(392, 304)
        Me.Com_Oeffnen.Name = "Com_Oeffnen"
        Me.Com_Oeffnen.Size = New System.Drawing.Size(80, 23)
        Me.Com_Oeffnen.TabIndex = 2
        Me.Com_Oeffnen.Text = "Com öffnen"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(8, 304)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Text = "0000"
        Me.TextBox2.WordWrap = False
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.r_Kreis_13)
        Me.Panel1.Controls.Add(Me.s_Kreis_13)
        Me.Panel1.Controls.Add(Me.g_Kreis_8)
        Me.Panel1.Controls.Add(Me.s_Kreis_8)
        Me.Panel1.Controls.Add(Me.r_Kreis_8)
        Me.Panel1.Controls.Add(Me.Display)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(464, 264)
        Me.Panel1.TabIndex = 5
        '
        'r_Kreis_13
        '
        Me.r_Kreis_13.BackColor = System.Drawing.Color.Transparent
        Me.r_Kreis_13.BackgroundImage = CType(resources.GetObject("r_Kreis_13.BackgroundImage"), System.Drawing.Image)
        Me.r_Kreis_13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.r_Kreis_13.Location = New System.Drawing.Point(288, 216)
        Me.r_Kreis_13.Name = "r_Kreis_13"
        Me.r_Kreis_13.Size = New System.Drawing.Size(13, 13)
        Me.r_Kreis_13.TabIndex = 5
        Me.r_Kreis_13.TabStop = False
        Me.r_Kreis_13.Visible = False
        '
        's_Kreis_13
        '
        Me.s_Kreis_13.BackColor = System.Drawing.Color.Transparent
        Me.s_Kreis_13.BackgroundImage = CType(resources.GetObject("s_Kreis_13.BackgroundImage"), System.Drawing.Image)
        Me.s_Kreis_13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.s_Kreis_13.Location = New System.Drawing.Point(312, 216)
        Me.s_Kreis_13.Name = "s_Kreis_13"
        Me.s_Kreis_13.Size = New System.Drawing.Size(13, 13)
        Me.s_Kreis_13.TabIndex = 4
        Me.s_Kreis_13.TabStop = False
        Me.s_Kreis_13.Visible = False
        '
        'g_Kreis_8
        '
        Me.g_Kreis_8.BackColor = System.Drawing.Color.Transparent
        Me.g_Kreis_8.BackgroundImage = CType(resources.GetObject("g_Kreis_8.BackgroundImage"), System.Drawing.Image)
        Me.g_Kreis_8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.g_Kreis_8.Location = New System.Drawing.Point(264, 216)
        Me.g_Kreis_8.Name = "g_Kreis_8"
        Me.g_Kreis_8.Size = New System.Drawing.Size(8, 8)
        Me.g_Kreis_8.TabIndex = 3
        Me.g_Kreis_8.TabStop = False
        Me.g_Kreis_8.Visible = False
        '
        's_Kreis_8
        '
        Me.s_Kreis_8.BackColor = System.Drawing.Color.Transparent
        Me.s_Kreis_8.BackgroundImage = CType(resources.GetObject("s_Kreis_8.BackgroundImage"), System.Drawing.Image)
        Me.s_Kreis_8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.s_Kreis_8.Location = New System.Drawing.Point(240, 216)
        Me.s_Kreis_8.Name = "s_Kreis_8"
        Me.s_Kreis_8.Size = New System.Drawing.Size(8, 8)
        Me.s_Kreis_8.TabIndex = 2
        Me.s_Kreis_8.TabStop = False
        Me.s_Kreis_8.Visible = False
        '
        'r_Kreis_8
        '
        Me.r_Kreis_8.BackColor = System.Drawing.Color.Transparent
        Me.r_Kreis_8.BackgroundImage = CType(resources.GetObject("r_Kreis_8.BackgroundImage"), System.Drawing.Image)
        Me.r_Kreis_8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.r_Kreis_8.Location = New System.Drawing.Point(224, 216)
        Me.r_Kreis_8.Name = "r_Kreis_8"
        Me.r_Kreis_8.Size = New System.Drawing.Size(8, 8)
        Me.r_Kreis_8.TabIndex = 1
        Me.r_Kreis_8.TabStop = False
        Me.r_Kreis_8.Visible = False
        '
        'Display
        '
        Me.Display.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Display.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Display.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Display.ForeColor = System.Drawing.Color.ForestGreen
        Me.Display.Location = New System.Drawing.Point(72, 112)
        Me.Display.Name = "Display"
        Me.Display.Size = New System.Drawing.Size(152, 40)
        Me.Display.TabIndex = 0
        Me.Display.Text = "Display OFF"
        Me.Display.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        '
        'Aktualisieren_Button
        '
        Me.Aktualisieren_Button.Location = New System.Drawing.Point(304, 304)
        Me.Aktualisieren_Button.Name = "Aktualisieren_Button"
        Me.Aktualisieren_Button.Size = New System.Drawing.Size(80, 23)
        Me.Aktualisieren_Button.TabIndex = 8
        Me.Aktualisieren_Button.Text = "Aktualisieren"
        '
        'Main_Form
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(478, 343)
        Me.Controls.Add(Me.Aktualisieren_Button)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Com_Oeffnen)
        Me.Controls.Add(Me.Senden_Button)
        Me.Controls.Add(Me.StatusBar1)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.Hauptmenue
        Me.Name = "Main_Form"
        Me.Text = " Steuerung C-Control 2 Station"
        CType(Me.StatusBarPanel_Comport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
