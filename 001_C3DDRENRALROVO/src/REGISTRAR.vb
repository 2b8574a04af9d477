Public Class REGISTRAR
    Dim _serial As String
    Dim _progid As String

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Help.ShowHelp(Nothing, "http://cyretia.appspot.com/registrar?progid=" + _progid + "&serial=" + _serial)
    End Sub

    ''' <summary>
    ''' progid and serial are kept for the access-code request; only the serial is shown.
    ''' </summary>
    Public Sub New(ByVal progid As String, ByVal serial As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _serial = serial
        _progid = progid
        Me.TB_SERIAL.Text = serial
    End Sub
End Class
