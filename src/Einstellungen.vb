' A settings dialog that keeps serial-port options as attributes on the root element of
' config.xml. On load it creates the file with default values if it is absent, then fills the
' controls through the default indexed property. The save button writes each control back through
' that same property and closes the form. Every read parses the whole file again, and every write
' parses it, changes one attribute and rewrites the file, so one save rewrites it six times.
Imports System.Xml
Imports System.IO
Imports System.Text
Partial Public Class Einstellungen
    Dim filename As String = "config.xml"

    Public Sub New()
        MyBase.New()

        'Diese Methode ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AddHandler MyBase.Load, AddressOf Einstellungen_Load
        AddHandler Button_Speichern.Click, AddressOf Button_Speichern_Click
    End Sub

    Private Sub Einstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Gespeicherte Werte anzeigen
        XML_Fileexists()
        ' The port is stored as a bare number such as "1", so "Com " is added to match the list
        ' item "Com 1", and saving strips it off again.
        ComboBox_ComPort.SelectedItem = "Com " & XML_File("Port")
        Textbox_Baudrate.Text = XML_File("Baudrate")
        Textbox_Timeout.Text = XML_File("Timeout")
        ' Flags are stored as "1" or "0", and any other value shows as unchecked.
        Checkbox_Autoopen.Checked = (XML_File("Autoopen") = "1")
        CheckBox_Autorefresch.Checked = (XML_File("Autorefresh") = "1")
        ' The attribute string, "1000" by default, is converted implicitly to the control's value.
        Timeinterval.Value = XML_File("Timeinterval")
    End Sub

    Private Sub Button_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Werte in der Form zurückschreiben, in der die config.xml sie hält
        XML_File("Port") = ComboBox_ComPort.Text.Replace("Com ", "")
        XML_File("Baudrate") = Textbox_Baudrate.Text
        XML_File("Timeout") = Textbox_Timeout.Text
        XML_File("Autoopen") = If(Checkbox_Autoopen.Checked, "1", "0")
        XML_File("Autorefresh") = If(CheckBox_Autorefresch.Checked, "1", "0")
        XML_File("Timeinterval") = Timeinterval.Value.ToString
        Me.Close()
    End Sub

    ''' <summary>
    ''' The interval control and its label are shown only while autorefresh is checked, and setting
    ''' Checked during load fires this handler when the value changes.
    ''' </summary>
    Private Sub CheckBox_Autorefresch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Autorefresch.CheckedChanged
        If CheckBox_Autorefresch.Checked = True Then
            Timeinterval.Visible = True
            Label4.Visible = True
        Else
            Timeinterval.Visible = False
            Label4.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' As the default property, it lets callers write Me("Port"), and a missing attribute reads as
    ''' an empty string.
    ''' </summary>
    Default Public Property XML_File(ByVal XMLName As String)
        Get
            Dim XmlDoc As New XmlDocument()
            XmlDoc.LoadXml(ReadXMLfile)
            Dim xm As XmlElement
            xm = XmlDoc.DocumentElement
            Return xm.GetAttribute(XMLName)
        End Get

        Set(ByVal Value)
            ' The file is opened for writing here while ReadXMLfile opens it again for reading,
            ' and the two share modes let both streams be open at once.
            Using fs As New FileStream(filename, FileMode.Open, FileAccess.Write, FileShare.Read)
                Dim XmlDoc As New XmlDocument()
                XmlDoc.LoadXml(ReadXMLfile)
                Dim xm As XmlElement
                xm = XmlDoc.DocumentElement
                xm.SetAttribute(XMLName, Value)
                ' Truncating first keeps bytes of a longer old file from trailing the new
                ' document.
                fs.SetLength(0)
                XmlDoc.Save(fs)
            End Using
        End Set
    End Property

    ''' <summary>
    ''' Writes UTF-16 XML indented by two spaces, and on failure it shows a message and disposes the
    ''' form.
    ''' </summary>
    Public Function Write_DefaultXML()
        Try
            Dim textEncoding As New UnicodeEncoding
            Dim xw As New XmlTextWriter(filename, textEncoding)
            xw.Formatting = Formatting.Indented
            xw.Indentation = 2
            xw.WriteStartDocument()
            xw.WriteStartElement("C-Control-ST")
            xw.WriteAttributeString("Port", "1")
            xw.WriteAttributeString("Baudrate", "57600")
            xw.WriteAttributeString("Databit", "")
            xw.WriteAttributeString("Parity", "")
            xw.WriteAttributeString("StopBit", "")
            xw.WriteAttributeString("Buffersize", "13")
            xw.WriteAttributeString("Timeout", "500")
            xw.WriteAttributeString("Autoopen", "0")
            xw.WriteAttributeString("Autorefresh", "0")
            xw.WriteAttributeString("Timeinterval", "1000")
            xw.WriteEndElement()
            xw.Close()
        Catch ex As Exception
            MessageBox.Show("Config.xml konnte nicht geschrieben werden! ")
            Me.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns the document as a string, which the callers parse again with LoadXml.
    ''' </summary>
    Public Function ReadXMLfile()
        Dim XmlDoc As New XmlDocument()
        Using xs As New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.Write)
            XmlDoc.Load(xs)
        End Using
        Return XmlDoc.InnerXml
    End Function
    ''' <summary>
    ''' This must run before any property access, because the reader uses FileMode.Open and fails
    ''' when the file does not exist.
    ''' </summary>
    Public Function XML_Fileexists()
        If System.IO.File.Exists(filename) = False Then
            Write_DefaultXML()
        End If
    End Function
End Class
