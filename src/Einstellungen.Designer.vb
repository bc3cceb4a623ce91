Partial Public Class Einstellungen
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents Button_Abbrechen As System.Windows.Forms.Button
    Friend WithEvents Button_Speichern As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_ComPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Textbox_Baudrate As System.Windows.Forms.TextBox
    Friend WithEvents Textbox_Timeout As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Checkbox_Autoopen As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Autorefresch As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Timeinterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Einstellungen))
        Me.Button_Abbrechen = New System.Windows.Forms.Button
        Me.Button_Speichern = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Checkbox_Autoopen = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox_ComPort = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Textbox_Timeout = New System.Windows.Forms.TextBox
        Me.Textbox_Baudrate = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.CheckBox_Autorefresch = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Timeinterval = New System.Windows.Forms.NumericUpDown
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Timeinterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Abbrechen
        '
        Me.Button_Abbrechen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Abbrechen.Location = New System.Drawing.Point(152, 272)
        Me.Button_Abbrechen.Name = "Button_Abbrechen"
        Me.Button_Abbrechen.TabIndex = 0
        Me.Button_Abbrechen.Text = "Abbrechen"
        Me.ToolTip1.SetToolTip(Me.Button_Abbrechen, "Änderungen verwerfen")
        '
        'Button_Speichern
        '
        Me.Button_Speichern.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Speichern.Location = New System.Drawing.Point(48, 272)
        Me.Button_Speichern.Name = "Button_Speichern"
        Me.Button_Speichern.TabIndex = 1
        Me.Button_Speichern.Text = "Speichern"
        Me.ToolTip1.SetToolTip(Me.Button_Speichern, "Alle Änderungen werden gespeichert")
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 21)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "TimeOut"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Timeout des COM-Port in den meisten Fällen sollte der Defaultwert beibehalten wer" & _
                "den.")
        '
        'Checkbox_Autoopen
        '
        Me.Checkbox_Autoopen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkbox_Autoopen.Location = New System.Drawing.Point(8, 8)
        Me.Checkbox_Autoopen.Name = "Checkbox_Autoopen"
        Me.Checkbox_Autoopen.Size = New System.Drawing.Size(152, 24)
        Me.Checkbox_Autoopen.TabIndex = 0
        Me.Checkbox_Autoopen.Text = "Automatisch verbinden"
        Me.ToolTip1.SetToolTip(Me.Checkbox_Autoopen, "Automatische Verbindung mit C-Control bei ProgrammStart")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(16, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Zeitinterval"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "zu niedrige Aktualisierungswerte haben bei Tests bereits Probleme gemacht !!!")
        Me.Label4.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 21)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "COM-Port"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox_ComPort
        '
        Me.ComboBox_ComPort.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBox_ComPort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ComboBox_ComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ComPort.Items.AddRange(New Object() {"", "Com 1", "Com 2", "Com 3", "Com 4"})
        Me.ComboBox_ComPort.Location = New System.Drawing.Point(88, 8)
        Me.ComboBox_ComPort.Name = "ComboBox_ComPort"
        Me.ComboBox_ComPort.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_ComPort.Sorted = True
        Me.ComboBox_ComPort.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Textbox_Timeout)
        Me.Panel1.Controls.Add(Me.Textbox_Baudrate)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ComboBox_ComPort)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(48, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 88)
        Me.Panel1.TabIndex = 11
        '
        'Textbox_Timeout
        '
        Me.Textbox_Timeout.Location = New System.Drawing.Point(88, 56)
        Me.Textbox_Timeout.Name = "Textbox_Timeout"
        Me.Textbox_Timeout.Size = New System.Drawing.Size(72, 20)
        Me.Textbox_Timeout.TabIndex = 14
        Me.Textbox_Timeout.Text = "TextBox2"
        '
        'Textbox_Baudrate
        '
        Me.Textbox_Baudrate.Location = New System.Drawing.Point(88, 32)
        Me.Textbox_Baudrate.Name = "Textbox_Baudrate"
        Me.Textbox_Baudrate.Size = New System.Drawing.Size(72, 20)
        Me.Textbox_Baudrate.TabIndex = 13
        Me.Textbox_Baudrate.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 21)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Baudrate"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Timeinterval)
        Me.Panel2.Location = New System.Drawing.Point(48, 120)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(192, 136)
        Me.Panel2.TabIndex = 12
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.CheckBox_Autorefresch)
        Me.Panel4.Location = New System.Drawing.Point(8, 56)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(168, 40)
        Me.Panel4.TabIndex = 5
        '
        'CheckBox_Autorefresch
        '
        Me.CheckBox_Autorefresch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox_Autorefresch.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox_Autorefresch.Name = "CheckBox_Autorefresch"
        Me.CheckBox_Autorefresch.Size = New System.Drawing.Size(152, 24)
        Me.CheckBox_Autorefresch.TabIndex = 2
        Me.CheckBox_Autorefresch.Text = "Automatisch aktualisieren"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Autorefresch, "sendet in regelmäßigen Intervallen ""GET"" an C-Control II")
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Checkbox_Autoopen)
        Me.Panel3.Location = New System.Drawing.Point(8, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(168, 40)
        Me.Panel3.TabIndex = 4
        '
        'Timeinterval
        '
        Me.Timeinterval.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Timeinterval.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Timeinterval.Location = New System.Drawing.Point(112, 104)
        Me.Timeinterval.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Timeinterval.Name = "Timeinterval"
        Me.Timeinterval.Size = New System.Drawing.Size(56, 20)
        Me.Timeinterval.TabIndex = 1
        Me.Timeinterval.Visible = False
        '
        'Einstellungen
        '
        Me.AcceptButton = Me.Button_Speichern
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button_Abbrechen
        Me.ClientSize = New System.Drawing.Size(290, 320)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button_Speichern)
        Me.Controls.Add(Me.Button_Abbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einstellungen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.ToolTip1.SetToolTip(Me, "Überprüfen und Einstellen der kommunikation zur C-Control 2 Station")
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.Timeinterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
