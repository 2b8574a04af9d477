' Stand-in for the Civil 3D / AutoCAD host: the drawing held in memory, read from and written
' back to a plain XML file, and the host's command line (prompts read the console).
Imports System.IO
Imports System.Xml.Linq
Imports Autodesk.AutoCAD.Interop.Common

Namespace Autodesk.AutoCAD.Host

    Public Class Drawing
        Public Shared Current As Drawing
        Public ReadOnly Doc As XDocument
        Public FileName As String
        Public ReadOnly SelectionSets As New Dictionary(Of String, Autodesk.AutoCAD.Interop.AcadSelectionSet)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(file As String)
            FileName = Path.GetFullPath(file)
            Doc = XDocument.Load(FileName)
        End Sub

        Public ReadOnly Property Root As XElement
            Get
                Return Doc.Root
            End Get
        End Property

        Public Sub Save()
            Doc.Save(FileName)
        End Sub

        Public Function NewHandle() As String
            Dim m As Long = 0
            For Each e In Root.Descendants.Where(Function(x) x.@handle IsNot Nothing)
                m = Math.Max(m, Convert.ToInt64(e.@handle, 16))
            Next
            Return (m + 1).ToString("X")
        End Function

        Public Function Find(handle As String) As XElement
            Dim h = Convert.ToInt64(handle, 16)
            Return Root.Descendants.FirstOrDefault(Function(x) x.@handle IsNot Nothing AndAlso Convert.ToInt64(x.@handle, 16) = h)
        End Function

        ''' <summary>The one object that stands for an element: made on first use, then kept on it.</summary>
        Public Shared Function Wrap(e As XElement) As AcadObject
            If e Is Nothing Then Return Nothing
            Dim o = e.Annotation(Of AcadObject)()
            If o IsNot Nothing Then Return o
            Select Case e.Name.LocalName
                Case "structure" : o = New Autodesk.AECC.Interop.Pipe.AeccStructure(e)
                Case "pipe" : o = New Autodesk.AECC.Interop.Pipe.AeccPipe(e)
                Case "network" : o = New Autodesk.AECC.Interop.Pipe.AeccPipeNetwork(e)
                Case "alignment" : o = New Autodesk.AECC.Interop.Land.AeccAlignment(e)
                Case "surface" : o = New Autodesk.AECC.Interop.Land.AeccSurface(e)
                Case "label" : o = New Autodesk.AECC.Interop.Pipe.AeccLabel(e)
                Case Else : o = New AcadEntity(e)
            End Select
            e.AddAnnotation(o)
            Return o
        End Function

        ''' <summary>A Windows path as the host reads it: backslashes, any case.</summary>
        Public Shared Function LocalPath(p As String) As String
            Dim r = If(p.StartsWith("/") OrElse p.StartsWith("\"), "/", "")
            For Each part In p.Split({"/"c, "\"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim dir = If(r = "", ".", r)
                Dim hit = If(Directory.Exists(dir), Directory.GetFileSystemEntries(dir).Select(Function(x) Path.GetFileName(x)).FirstOrDefault(Function(x) String.Equals(x, part, StringComparison.OrdinalIgnoreCase)), Nothing)
                r = Path.Combine(r, If(hit, part))
            Next
            Return r
        End Function

        Public Function ByHandle(handle As String) As AcadObject
            Dim e = Find(handle)
            If e Is Nothing Then Throw New ArgumentException("Invalid handle " & handle)
            Return Wrap(e)
        End Function
    End Class

    ''' <summary>The host's command line: prompts are printed and answered by a line of input.</summary>
    Public Class CommandLine
        Public Shared Input As TextReader = Console.In
        Public Shared Output As TextWriter = Console.Out
        Public Shared Echo As Boolean = Console.IsInputRedirected
        Public Shared ReadOnly Queued As New List(Of String)

        Public Shared Sub Write(text As String)
            Output.Write(text)
            Output.Flush()
        End Sub

        ''' <summary>Prints the prompt and returns the typed line, "" for an empty line or the end of input.</summary>
        Public Shared Function Ask(prompt As String) As String
            Write(prompt & If(prompt.TrimEnd().EndsWith(":"), " ", ": "))
            Dim s = Input.ReadLine()
            If Echo Then Output.WriteLine(s)
            Return If(s, "").Trim()
        End Function

        ''' <summary>Reads one pick: the handle of an object of the drawing; Nothing when the line is empty.</summary>
        Public Shared Function Pick(prompt As String) As AcadObject
            Dim s = Ask(prompt)
            If s = "" Then Return Nothing
            Return Drawing.Current.ByHandle(s)
        End Function
    End Class

    ''' <summary>What the collections share: Count, Item by index or by name (throwing when there is
    ''' none) and For Each, over the objects All gives.</summary>
    Public MustInherit Class ElementList(Of T As Class)
        Implements IEnumerable

        Protected MustOverride Function All() As List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return All().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As T
            Get
                Dim l = All()
                Dim x = If(TypeOf Index Is String, l.FirstOrDefault(Function(o) CObj(o).Name = CStr(Index)), l.ElementAtOrDefault(CInt(Index)))
                If x Is Nothing Then Throw New ArgumentException("Not found: " & CStr(Index))
                Return x
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return All().GetEnumerator()
        End Function
    End Class
End Namespace
