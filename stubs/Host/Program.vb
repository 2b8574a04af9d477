' Stand-in for the Civil 3D / AutoCAD host program: C3DHost 2009|2010 PLUGIN.dll DRAWING.xml
' loads the drawing and the plug-in build, starts it, then runs the commands typed at its prompt.
Imports Autodesk.AutoCAD.Host

Module Program
    <STAThread>
    Function Main(args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("uso: C3DHost 2009|2010 PLUGIN.dll DESENHO.xml")
            Return 2
        End If
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim s As New Session(args(0), args(1), args(2))
        s.CommandLoop()
        Return 0
    End Function
End Module
