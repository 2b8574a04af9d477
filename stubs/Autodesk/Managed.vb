' Stand-in for AutoCAD's managed API (acmgd/acdbmgd): the application and its documents, the
' command registration, the editor's prompts and object ids over the drawing held in memory.
Imports Autodesk.AutoCAD.Host

Namespace Autodesk.AutoCAD.Runtime

    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Public Class CommandMethodAttribute
        Inherits Attribute
        Public ReadOnly GlobalName As String

        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub
    End Class

    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    Public Class SystemObjects
        Public Shared ReadOnly DynamicLinker As New DynamicLinker
    End Class

    Public Class DynamicLinker
        Public ReadOnly Property ProductKey As String
            Get
                Return String.Format("Software\Autodesk\AutoCAD\R{0}\ACAD-{1}:409", ApplicationServices.Application.Version.ToString(2), If(ApplicationServices.Application.Version.Major = 17, "4001", "8001"))
            End Get
        End Property
    End Class

    ''' <summary>The status-bar progress meter: its message is printed when it starts.</summary>
    Public Class ProgressMeter
        Private limit, count As Integer

        Public Sub SetLimit(max As Integer)
            limit = max
            count = 0
        End Sub

        Public Sub Start(message As String)
            CommandLine.Write(vbLf & message)
        End Sub

        Public Sub MeterProgress()
            count += 1
        End Sub

        Public Sub [Stop]()
        End Sub
    End Class
End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices

    Public Class Application
        Public Shared Version As New Version(17, 2)
        Public Shared ReadOnly DocumentManager As New DocumentCollection
        Public Shared ReadOnly AcadApplication As New Autodesk.AutoCAD.Interop.AcadApplication
    End Class

    Public Class DocumentCollection
        Public ReadOnly MdiActiveDocument As New Document
    End Class

    Public Class Document
        Public ReadOnly Editor As New EditorInput.Editor
        Public ReadOnly Database As New DatabaseServices.Database
        Public ReadOnly TransactionManager As New DatabaseServices.TransactionManager

        ''' <summary>Queued strings are echoed at the command line after the command ends, as typed input.</summary>
        Public Sub SendStringToExecute(command As String, activate As Boolean, wrapUpInactiveDoc As Boolean, echoCommand As Boolean)
            ' The command is only queued and never run, unlike AutoCAD, which executes the string
            ' as command input once the current command ends.
            CommandLine.Queued.Add(command)
        End Sub
    End Class
End Namespace

Namespace Autodesk.AutoCAD.DatabaseServices

    Public Structure Handle
        Public ReadOnly Value As Long

        Public Sub New(value As Long)
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function
    End Structure

    Public Structure ObjectId
        Public ReadOnly Handle As Handle

        Public Sub New(h As Long)
            Handle = New Handle(h)
        End Sub

        Public ReadOnly Property OldId As Long
            Get
                Return Handle.Value
            End Get
        End Property

        Public Shared Operator =(a As ObjectId, b As ObjectId) As Boolean
            Return a.Handle.Value = b.Handle.Value
        End Operator

        Public Shared Operator <>(a As ObjectId, b As ObjectId) As Boolean
            Return a.Handle.Value <> b.Handle.Value
        End Operator
    End Structure

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Class Database
        Public Function GetObjectId(createIfNotFound As Boolean, objHandle As Handle, identifier As Integer) As ObjectId
            If Drawing.Current.Find(objHandle.ToString()) Is Nothing Then Throw New ArgumentException("eUnknownHandle")
            Return New ObjectId(objHandle.Value)
        End Function
    End Class

    Public Class TransactionManager
        Public Function StartTransaction() As Transaction
            Return New Transaction
        End Function
    End Class

    ''' <summary>Objects are read and written in place; Commit keeps what was written.</summary>
    Public Class Transaction
        Implements IDisposable

        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            ' The open mode is ignored here, so an object got ForRead can still be written, unlike
            ' AutoCAD, which throws when an object not opened for write is modified.
            Return New DBObject(Drawing.Current.ByHandle(id.Handle.ToString()))
        End Function

        Public Sub Commit()
        End Sub

        ''' <summary>
        ''' Disposing without Commit keeps every change here, unlike AutoCAD, where it aborts the
        ''' transaction.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A managed view of a drawing object; a pipe-network part shows its part data.</summary>
    Public Class DBObject
        Public ReadOnly ComObject As Interop.Common.AcadObject

        Public Sub New(o As Interop.Common.AcadObject)
            ComObject = o
        End Sub

        ''' <summary>
        ''' The setter ignores its value, so assigning PartData changes nothing in this stub.
        ''' </summary>
        Public Property PartData As Civil.PipeNetwork.DatabaseServices.PartDataRecord
            Get
                Return New Civil.PipeNetwork.DatabaseServices.PartDataRecord(ComObject.Node)
            End Get
            Set(value As Civil.PipeNetwork.DatabaseServices.PartDataRecord)
            End Set
        End Property
    End Class
End Namespace

Namespace Autodesk.AutoCAD.EditorInput

    Public Enum PromptStatus
        [Error] = -5001
        Cancel = -5002
        None = 5000
        OK = 5100
    End Enum

    Public Class PromptEntityResult
        Public Status As PromptStatus
        Public ObjectId As DatabaseServices.ObjectId
    End Class

    Public Class PromptDoubleResult
        Public Status As PromptStatus
        Public Value As Double
    End Class

    Public Class PromptDistanceOptions
        Public Message As String

        Public Sub New(message As String)
            Me.Message = message
        End Sub
    End Class

    Public Class Editor
        Public Sub WriteMessage(message As String, ParamArray parameter As Object())
            CommandLine.Write(If(parameter.Length = 0, message, String.Format(message, parameter)))
        End Sub

        ''' <summary>An entity picked by its handle; an empty answer gives a non-OK status.</summary>
        Public Function GetEntity(message As String) As PromptEntityResult
            Dim o = CommandLine.Pick(message)
            If o Is Nothing Then Return New PromptEntityResult With {.Status = PromptStatus.Cancel}
            Return New PromptEntityResult With {.Status = PromptStatus.OK, .ObjectId = New DatabaseServices.ObjectId(o.ObjectID)}
        End Function

        Public Function GetDistance(options As PromptDistanceOptions) As PromptDoubleResult
            Dim d As Double
            Do
                Dim s = CommandLine.Ask(options.Message)
                If s = "" Then Return New PromptDoubleResult With {.Status = PromptStatus.Cancel}
                If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return New PromptDoubleResult With {.Status = PromptStatus.OK, .Value = d}
            Loop
        End Function

        Public Sub SetImpliedSelection(selectedObjects As DatabaseServices.ObjectId())
            ' Only prints the handles, where AutoCAD makes them the pickfirst selection.
            CommandLine.Write(vbLf & "Seleção implícita: " & String.Join(" ", selectedObjects.Select(Function(i) i.Handle.ToString())))
        End Sub
    End Class
End Namespace
