' Test helpers: a session of the host stand-in on a copy of the sample drawing, with scripted input.
Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Host
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Host
    Public Shared ReadOnly Build As String = If(Environment.GetEnvironmentVariable("C3D_BUILD"), "2009")
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Host).Assembly.Location), "..", "..", "..", ".."))
    Public ReadOnly Session As Session
    Public ReadOnly DrawingFile As String
    Private ReadOnly out As New StringWriter

    ''' <summary>Starts the build on a fresh copy of the sample drawing; the output of the start is kept.</summary>
    Public Sub New()
        DrawingFile = Path.Combine(Path.GetTempPath(), "c3dtest_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim d = XDocument.Load(Path.Combine(Root, "stubs", "sample", "drawing.xml"))
        d.Root.@catalog = Path.Combine(Root, "stubs", "sample", "catalog")
        d.Save(DrawingFile)
        CommandLine.Output = out
        CommandLine.Input = New StringReader("")
        Dim dll = Path.Combine(Root, If(Build = "2010", "002", "001") & "_C3DDRENRALROVO", "src", "bin", "Debug", "net48", "C3DDRENRALROVO.dll")
        Session = New Session(Build, dll, DrawingFile)
    End Sub

    ''' <summary>Runs a command answering its prompts with the given lines; returns what it printed.</summary>
    Public Function Run(command As String, ParamArray answers As String()) As String
        out.GetStringBuilder().Clear()
        CommandLine.Input = New StringReader(String.Join(vbLf, answers) & vbLf)
        Failure = Nothing
        Assert.True(Session.Run(command), "unknown command " & command)
        If Failure IsNot Nothing Then Throw New Exception("In a dialog: " & Failure.Message, Failure)
        Return out.ToString()
    End Function

    Public ReadOnly Property Printed As String
        Get
            Return out.ToString()
        End Get
    End Property

    Public Function Node(handle As String) As XElement
        Return Drawing.Current.Find(handle)
    End Function

    Private Shared Failure As Exception

    ''' <summary>Answers the next dialogs that open: each action gets the active form, in order.</summary>
    Public Shared Sub OnDialogs(ParamArray actions As Action(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(actions)
        Dim h As EventHandler = Nothing
        h = Sub()
                Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                If f Is Nothing OrElse pending.Count = 0 Then Return
                Try
                    pending.Dequeue()(f)
                Catch ex As Exception
                    If Failure Is Nothing Then Failure = ex
                    f.Close()
                End Try
                If pending.Count = 0 Then RemoveHandler Application.Idle, h
            End Sub
        AddHandler Application.Idle, h
    End Sub
End Class
