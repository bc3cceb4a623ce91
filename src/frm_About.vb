Partial Public Class frm_About

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Assembly version in four dot-separated parts, after the word Version.
        Label_Version.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
