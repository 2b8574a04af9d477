' Stand-in for Civil 3D's pipe-network COM objects (Autodesk.AECC.Interop.Pipe / UiPipe): part
' lists and their catalog data, networks, structures, pipes, connections, labels and styles,
' over the elements of the drawing held in memory.
Imports System.Xml.Linq
Imports Autodesk.AutoCAD.Host
Imports Autodesk.AutoCAD.Interop.Common
Imports Autodesk.AECC.Interop.Land

Namespace Autodesk.AECC.Interop.Pipe

    Public Enum AeccPipeNetworkDomain
        aeccPipeDomain = 1
        aeccStructureDomain = 2
        aeccDomPipe = 1
        aeccDomStructure = 2
    End Enum

    Public Enum AeccStructureControlSumpBy
        aeccControlSumpByDepth = 0
        aeccControlSumpByElevation = 1
    End Enum

    Public Enum AeccPipeConnectorPos
        aeccPipeStart = 0
        aeccPipeEnd = 1
    End Enum

    Public Interface IAeccPartDataField
        ReadOnly Property Name As String
        ReadOnly Property Description As String
        Property Tag As Object
        Property Units As String
    End Interface

    ''' <summary>One part-data field: &lt;f n= d= v= u= t=/&gt;, t being 1 real, 2 integer, 3 boolean, 4 text.</summary>
    Public Class AeccPartDataField
        Implements IAeccPartDataField
        Friend ReadOnly Node As XElement

        Public Sub New(node As XElement)
            Me.Node = node
        End Sub

        Public ReadOnly Property Name As String Implements IAeccPartDataField.Name
            Get
                Return Node.@n
            End Get
        End Property

        Public ReadOnly Property Description As String Implements IAeccPartDataField.Description
            Get
                Return If(Node.@d, "")
            End Get
        End Property

        Public ReadOnly Property DataType As Integer
            Get
                Return CInt(If(Node.@t, "4"))
            End Get
        End Property

        ''' <summary>The value in the field's type; a value the type refuses throws.</summary>
        Public Property Tag As Object Implements IAeccPartDataField.Tag
            Get
                Dim v = If(Node.@v, "")
                Select Case DataType
                    Case 1 : Return Double.Parse(v, Globalization.CultureInfo.InvariantCulture)
                    Case 2 : Return Integer.Parse(v)
                    Case 3 : Return Boolean.Parse(v)
                    Case Else : Return v
                End Select
            End Get
            Set(value As Object)
                Select Case DataType
                    Case 1 : Node.@v = CDbl(value).ToString("R", Globalization.CultureInfo.InvariantCulture)
                    Case 2 : Node.@v = CInt(value).ToString()
                    Case 3 : Node.@v = CBool(value).ToString()
                    Case Else : Node.@v = CStr(value)
                End Select
            End Set
        End Property

        ''' <summary>Changing a length unit converts the value kept in the field.</summary>
        Public Property Units As String Implements IAeccPartDataField.Units
            Get
                Return If(Node.@u, "")
            End Get
            Set(value As String)
                Dim a = Metres(Units), b = Metres(value)
                If DataType = 1 AndAlso a > 0 AndAlso b > 0 AndAlso Node.@v <> "" Then Tag = CDbl(Tag) * a / b
                Node.@u = value
            End Set
        End Property

        Private Shared Function Metres(u As String) As Double
            Select Case u
                Case "m", "meter" : Return 1
                Case "mm", "millimeter" : Return 0.001
                Case "cm", "centimeter" : Return 0.01
                Case "in", "inch" : Return 0.0254
                Case "ft", "feet" : Return 0.3048
            End Select
            Return 0
        End Function
    End Class

    Public Class AeccPartDataRecord
        Friend ReadOnly Owner As XElement

        Public Sub New(owner As XElement)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Owner.Elements("f").Count
            End Get
        End Property

        Public Function Item(Index As Object) As AeccPartDataField
            Return New AeccPartDataField(Owner.Elements("f")(CInt(Index)))
        End Function

        ''' <summary>The field of that name; throws when the record has none.</summary>
        Public Function Find(Name As String) As AeccPartDataField
            Dim f = Owner.Elements("f").FirstOrDefault(Function(e) e.@n = Name)
            If f Is Nothing Then Throw New ArgumentException("Part data field not found: " & Name)
            Return New AeccPartDataField(f)
        End Function

        Public Function Append(Name As String, Optional DataType As Integer = 4) As AeccPartDataField
            Dim f = <f n=<%= Name %> t=<%= If(DataType = 0, 4, DataType) %> v=""/>
            Owner.Add(f)
            Return New AeccPartDataField(f)
        End Function
    End Class

    Public Class AeccPartSizeFilter
        Friend ReadOnly Node As XElement

        Public Sub New(node As XElement)
            Me.Node = node
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Node.@name
            End Get
        End Property

        Public ReadOnly Property PartDataRecord As AeccPartDataRecord
            Get
                Return New AeccPartDataRecord(Node)
            End Get
        End Property
    End Class

    Public Class AeccPartSizeFilters
        Inherits ElementList(Of AeccPartSizeFilter)
        Private ReadOnly family As XElement

        Public Sub New(family As XElement)
            Me.family = family
        End Sub

        Protected Overrides Function All() As List(Of AeccPartSizeFilter)
            Return family.Elements("size").Select(Function(e) New AeccPartSizeFilter(e)).ToList()
        End Function
    End Class

    Public Interface IAeccPartFamily
        ReadOnly Property SizeFilters As AeccPartSizeFilters
    End Interface

    Public Class AeccPartFamily
        Implements IAeccPartFamily
        Friend ReadOnly Node As XElement

        Public Sub New(node As XElement)
            Me.Node = node
        End Sub

        Public ReadOnly Property Guid As String
            Get
                Return Node.@guid
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return Node.@name
            End Get
        End Property

        Public ReadOnly Property Domain As AeccPipeNetworkDomain
            Get
                Return CInt(Node.@domain)
            End Get
        End Property

        Public ReadOnly Property SizeFilters As AeccPartSizeFilters Implements IAeccPartFamily.SizeFilters
            Get
                Return New AeccPartSizeFilters(Node)
            End Get
        End Property
    End Class

    Public Class AeccPartList
        Inherits ElementList(Of AeccPartFamily)
        Friend ReadOnly Node As XElement

        Public Sub New(node As XElement)
            Me.Node = node
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Node.@name
            End Get
        End Property

        Protected Overrides Function All() As List(Of AeccPartFamily)
            Return Node.Elements("family").Select(Function(e) New AeccPartFamily(e)).ToList()
        End Function
    End Class

    Public Class AeccPartLists
        Inherits ElementList(Of AeccPartList)

        Protected Overrides Function All() As List(Of AeccPartList)
            Return Drawing.Current.Root.Elements("partlist").Select(Function(e) New AeccPartList(e)).ToList()
        End Function
    End Class

    Public Class AeccPipeSettingsRoot
        Public ReadOnly PartLists As New AeccPartLists
    End Class

    ''' <summary>A style of the drawing: &lt;style kind= name=/&gt;.</summary>
    Public Interface IAeccLabelStyle
        ReadOnly Property Name As String
    End Interface

    Public Class AeccStyle
        Implements IAeccLabelStyle
        Public ReadOnly Property Name As String Implements IAeccLabelStyle.Name

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class AeccStyles
        Inherits ElementList(Of AeccStyle)
        Private ReadOnly kind As String

        Public Sub New(kind As String)
            Me.kind = kind
        End Sub

        Protected Overrides Function All() As List(Of AeccStyle)
            Return Drawing.Current.Root.Elements("style").Where(Function(e) e.@kind = kind).Select(Function(e) New AeccStyle(e.@name)).ToList()
        End Function
    End Class

    Public Class AeccPipeNetworkLabelStyles
        Public ReadOnly StructureLabelStyles As New AeccStyles("structurelabel")
        Public ReadOnly PipeLabelStyles As New AeccStyles("pipelabel")
    End Class

    ''' <summary>A part label: &lt;label type= part= style=/&gt;.</summary>
    Public Class AeccLabel
        Inherits AcadEntity

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        Public ReadOnly Property LabelStyle As AeccStyle
            Get
                Return New AeccStyle(Node.@style)
            End Get
        End Property

        Public ReadOnly Property LabeledObject As Long
            Get
                Return Convert.ToInt64(Node.@part, 16)
            End Get
        End Property

        Public ReadOnly Property Pipe As AeccPipe
            Get
                Return Drawing.Current.ByHandle(Node.@part)
            End Get
        End Property

        Public ReadOnly Property [Structure] As AeccStructure
            Get
                Return Drawing.Current.ByHandle(Node.@part)
            End Get
        End Property
    End Class

    Public Class AeccLabels
        Inherits ElementList(Of AcadObject)
        Private ReadOnly part As String

        Public Sub New(part As String)
            Me.part = part
        End Sub

        Protected Overrides Function All() As List(Of AcadObject)
            Return Drawing.Current.Root.Elements("label").Where(Function(e) e.@part = part).Select(Function(e) Drawing.Wrap(e)).ToList()
        End Function

        Public Sub Remove(Index As Object)
            Item(CInt(Index)).Node.Remove()
        End Sub
    End Class

    Public Interface IAeccPipeNetworkPart
        Inherits IAcadObject
        Property Name As String
        Property Description As String
        ReadOnly Property PartDataRecord As AeccPartDataRecord
    End Interface

    ''' <summary>What structures and pipes share: name, description, part data, style, surface, labels.</summary>
    Public MustInherit Class AeccPipeNetworkPart
        Inherits AcadEntity
        Implements IAeccPipeNetworkPart

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        ''' <summary>Part names are unique within a network.</summary>
        Public Shadows Property Name As String Implements IAeccPipeNetworkPart.Name
            Get
                Return Node.@name
            End Get
            Set(value As String)
                If Node.Parent.Elements(Node.Name).Any(Function(e) e IsNot Node AndAlso e.@name = value) Then Throw New ArgumentException("The name is already in use: " & value)
                Node.@name = value
            End Set
        End Property

        Public Property Description As String Implements IAeccPipeNetworkPart.Description
            Get
                Return If(Node.@description, "")
            End Get
            Set(value As String)
                Node.@description = value
            End Set
        End Property

        Public ReadOnly Property PartDataRecord As AeccPartDataRecord Implements IAeccPipeNetworkPart.PartDataRecord
            Get
                Return New AeccPartDataRecord(Node)
            End Get
        End Property

        Public ReadOnly Property Network As AeccPipeNetwork
            Get
                Return Drawing.Wrap(Node.Parent)
            End Get
        End Property

        Public Property Style As AeccStyle
            Get
                Return New AeccStyle(Node.@style)
            End Get
            Set(value As AeccStyle)
                Node.@style = value.Name
            End Set
        End Property

        Public Property Surface As AeccSurface
            Get
                Dim e = Drawing.Current.Root.Elements("surface").FirstOrDefault(Function(s) s.@name = Node.@surface)
                Return Drawing.Wrap(e)
            End Get
            Set(value As AeccSurface)
                Node.@surface = value?.Name
            End Set
        End Property

        Public ReadOnly Property Labels As AeccLabels
            Get
                Return New AeccLabels(Handle)
            End Get
        End Property

        ''' <summary>Takes the new family's size: its fields, PrtID and PrtSN.</summary>
        Public Sub SwapPartFamilyAndSize(FamilyGuid As String, SizeFilter As AeccPartSizeFilter)
            Node.Elements("f").Remove()
            Node.Add(SizeFilter.Node.Elements("f").Select(Function(f) New XElement(f)),
                     <f n="PrtID" t="4" v=<%= FamilyGuid %>/>, <f n="PrtSN" t="4" v=<%= SizeFilter.Name %>/>)
        End Sub

        Public Overrides Sub Delete()
            Drawing.Current.Root.Elements("label").Where(Function(e) e.@part = Handle).Remove()
            MyBase.Delete()
        End Sub
    End Class

    Public Class AeccStructure
        Inherits AeccPipeNetworkPart

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        Public Overrides ReadOnly Property ObjectName As String
            Get
                Return "AeccDbStructure"
            End Get
        End Property

        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_STRUCTURE"
            End Get
        End Property

        Public ReadOnly Property Position As AeccPoint3d
            Get
                Return New AeccPoint3d(Node, "")
            End Get
        End Property

        Public Property Rotation As Double
            Get
                Return Num("rotation")
            End Get
            Set(value As Double)
                SetNum("rotation", value)
            End Set
        End Property

        Public Property RimElevation As Double
            Get
                Return Num("rim")
            End Get
            Set(value As Double)
                SetNum("rim", value)
            End Set
        End Property

        Public Property SumpElevation As Double
            Get
                Return Num("sump")
            End Get
            Set(value As Double)
                SetNum("sump", value)
            End Set
        End Property

        Public Property ControlSumpBy As Integer
            Get
                Return CInt(Num("controlsump"))
            End Get
            Set(value As Integer)
                SetNum("controlsump", value)
            End Set
        End Property

        Public Property AutomaticRimSurfaceAdjustment As Boolean
            Get
                Return Node.@autorim = "true"
            End Get
            Set(value As Boolean)
                Node.@autorim = value.ToString().ToLower()
            End Set
        End Property

        Public Property Alignment As AeccAlignment
            Get
                Dim e = Drawing.Current.Root.Elements("alignment").FirstOrDefault(Function(s) s.@name = Node.@alignment)
                Return Drawing.Wrap(e)
            End Get
            Set(value As AeccAlignment)
                Node.@alignment = value?.Name
            End Set
        End Property

        Private Function Connected() As List(Of AeccPipe)
            Return Drawing.Current.Root.Descendants("pipe").Where(Function(p) p.@start = Handle OrElse p.@end = Handle).Select(Function(p) CType(Drawing.Wrap(p), AeccPipe)).ToList()
        End Function

        Public ReadOnly Property ConnectedPipesCount As Integer
            Get
                Return Connected().Count
            End Get
        End Property

        Public ReadOnly Property ConnectedPipe(Index As Integer) As AeccPipe
            Get
                Return Connected()(Index)
            End Get
        End Property

        Public Sub ConnectToPipe(Pipe As AeccPipe, Position As AeccPipeConnectorPos)
            Pipe.Node.SetAttributeValue(If(Position = AeccPipeConnectorPos.aeccPipeStart, "start", "end"), Handle)
        End Sub

        ''' <summary>Detaches the pipe's ends from this structure; throws when the pipe is not connected to it.</summary>
        Public Sub Disconnect(Pipe As AeccPipe)
            If Pipe.Node.@start <> Handle AndAlso Pipe.Node.@end <> Handle Then Throw New ArgumentException("The pipe is not connected to the structure")
            If Pipe.Node.@start = Handle Then Pipe.Node.SetAttributeValue("start", Nothing)
            If Pipe.Node.@end = Handle Then Pipe.Node.SetAttributeValue("end", Nothing)
        End Sub

        ''' <summary>
        ''' Only the rim and sump elevations are stored. FamilyGuid is ignored and the part data
        ''' keeps its size, whereas Civil 3D resizes the structure to fit the two elevations.
        ''' </summary>
        Public Sub ResizeJunctionStructureByRimAndSumpElevations(FamilyGuid As String, Rim As Double, Sump As Double)
            RimElevation = Rim
            SumpElevation = Sump
        End Sub

        ''' <summary>
        ''' The box is a fixed 2 by 2 square around the insertion point, flat at its Z. In Civil 3D
        ''' the extents follow the structure's drawn geometry.
        ''' </summary>
        Public Overrides Sub GetBoundingBox(ByRef MinPoint As Object, ByRef MaxPoint As Object)
            MinPoint = New Double() {Position.X - 1, Position.Y - 1, Position.Z}
            MaxPoint = New Double() {Position.X + 1, Position.Y + 1, Position.Z}
        End Sub

        Public Overrides Sub Delete()
            For Each p In Connected()
                Disconnect(p)
            Next
            MyBase.Delete()
        End Sub

        ''' <summary>The rim's height above the surface it follows.</summary>
        Public Property SurfaceAdjustmentValue As Double
            Get
                Return Num("rimadj")
            End Get
            Set(value As Double)
                SetNum("rimadj", value)
            End Set
        End Property
    End Class

    Public Class AeccPipe
        Inherits AeccPipeNetworkPart

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        Public Overrides ReadOnly Property ObjectName As String
            Get
                Return "AeccDbPipe"
            End Get
        End Property

        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_PIPE"
            End Get
        End Property

        Public ReadOnly Property StartPoint As AeccPoint3d
            Get
                Return New AeccPoint3d(Node, "s")
            End Get
        End Property

        Public ReadOnly Property EndPoint As AeccPoint3d
            Get
                Return New AeccPoint3d(Node, "e")
            End Get
        End Property

        Public ReadOnly Property Length2D As Double
            Get
                Return Math.Sqrt((EndPoint.X - StartPoint.X) ^ 2 + (EndPoint.Y - StartPoint.Y) ^ 2)
            End Get
        End Property

        Public ReadOnly Property Slope As Double
            Get
                Return (StartPoint.Z - EndPoint.Z) / Length2D
            End Get
        End Property

        Public ReadOnly Property StartStructure As AeccStructure
            Get
                Return If(Node.@start Is Nothing, Nothing, Drawing.Current.ByHandle(Node.@start))
            End Get
        End Property

        Public ReadOnly Property EndStructure As AeccStructure
            Get
                Return If(Node.@end Is Nothing, Nothing, Drawing.Current.ByHandle(Node.@end))
            End Get
        End Property

        Public Sub Disconnect(Position As AeccPipeConnectorPos)
            Dim a = If(Position = AeccPipeConnectorPos.aeccPipeStart, "start", "end")
            If Node.Attribute(a) Is Nothing Then Throw New ArgumentException("The pipe end is not connected")
            Node.SetAttributeValue(a, Nothing)
        End Sub

        ''' <summary>
        ''' The box covers only the plan extent of the two end points, with Z fixed at 0 and no
        ''' allowance for the pipe's diameter. In Civil 3D the extents follow the pipe's drawn
        ''' geometry and elevations.
        ''' </summary>
        Public Overrides Sub GetBoundingBox(ByRef MinPoint As Object, ByRef MaxPoint As Object)
            MinPoint = New Double() {Math.Min(StartPoint.X, EndPoint.X), Math.Min(StartPoint.Y, EndPoint.Y), 0}
            MaxPoint = New Double() {Math.Max(StartPoint.X, EndPoint.X), Math.Max(StartPoint.Y, EndPoint.Y), 0}
        End Sub

        ''' <summary>How the flow direction is set (1: by the user, start to end).</summary>
        Public Property FlowDirectionMethod As Integer
            Get
                Return CInt(Num("flowdir"))
            End Get
            Set(value As Integer)
                SetNum("flowdir", value)
            End Set
        End Property
    End Class

    ''' <summary>The structures or the pipes of one network.</summary>
    Public Class AeccParts(Of T As AeccPipeNetworkPart)
        Inherits ElementList(Of T)
        Private ReadOnly net As XElement
        Private ReadOnly kind As String

        Public Sub New(net As XElement, kind As String)
            Me.net = net
            Me.kind = kind
        End Sub

        Protected Overrides Function All() As List(Of T)
            Return net.Elements(kind).Select(Function(e) CType(Drawing.Wrap(e), T)).ToList()
        End Function

        Public Sub Remove(Index As Object)
            Item(Index).Delete()
        End Sub

        Protected Function NewPart(FamilyGuid As String, SizeFilter As AeccPartSizeFilter, prefix As String) As XElement
            Dim n = 1
            While net.Elements(kind).Any(Function(x) x.@name = prefix & " - (" & n & ")")
                n += 1
            End While
            Dim e = <<%= kind %> handle=<%= Drawing.Current.NewHandle() %> name=<%= prefix & " - (" & n & ")" %>/>
            net.Add(e)
            CType(Drawing.Wrap(e), T).SwapPartFamilyAndSize(FamilyGuid, SizeFilter)
            Return e
        End Function
    End Class

    Public Class AeccStructures
        Inherits AeccParts(Of AeccStructure)

        Public Sub New(net As XElement)
            MyBase.New(net, "structure")
        End Sub

        Public Function Add(FamilyGuid As String, SizeFilter As AeccPartSizeFilter, Position As Object, Rotation As Double) As AeccStructure
            Dim s As AeccStructure = Drawing.Wrap(NewPart(FamilyGuid, SizeFilter, "Estrutura"))
            s.Position.X = Position(0)
            s.Position.Y = Position(1)
            s.Position.Z = Position(2)
            s.Rotation = Rotation
            Return s
        End Function
    End Class

    Public Class AeccPipes
        Inherits AeccParts(Of AeccPipe)

        Public Sub New(net As XElement)
            MyBase.New(net, "pipe")
        End Sub

        Public Function Add(FamilyGuid As String, SizeFilter As AeccPartSizeFilter, StartPoint As Object, EndPoint As Object) As AeccPipe
            Dim p As AeccPipe = Drawing.Wrap(NewPart(FamilyGuid, SizeFilter, "Tubo"))
            p.StartPoint.X = StartPoint(0) : p.StartPoint.Y = StartPoint(1) : p.StartPoint.Z = StartPoint(2)
            p.EndPoint.X = EndPoint(0) : p.EndPoint.Y = EndPoint(1) : p.EndPoint.Z = EndPoint(2)
            Return p
        End Function
    End Class

    Public Class AeccPipeNetwork
        Inherits AcadObject

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        Public Overrides ReadOnly Property ObjectName As String
            Get
                Return "AeccDbPipeNetwork"
            End Get
        End Property

        Public ReadOnly Property Structures As New AeccStructures(Node)
        Public ReadOnly Property Pipes As New AeccPipes(Node)

        ''' <summary>The network's part list; throws when it has none.</summary>
        Public Property ReferencePartList As AeccPartList
            Get
                Dim e = Drawing.Current.Root.Elements("partlist").FirstOrDefault(Function(p) p.@name = Node.@partlist)
                If e Is Nothing Then Throw New InvalidOperationException("The network has no part list")
                Return New AeccPartList(e)
            End Get
            Set(value As AeccPartList)
                Node.@partlist = value.Name
            End Set
        End Property

        ''' <summary>Fills Parts with the parts from Start up to, not including, Finish; Nothing when no path joins them.</summary>
        Public Sub FindShortestNetworkPath(Start As IAeccPipeNetworkPart, Finish As IAeccPipeNetworkPart, ByRef Parts As Object, ByRef Cost As Double)
            Dim prev As New Dictionary(Of AcadObject, AcadObject)
            Dim queue As New Queue(Of AcadObject)
            queue.Enqueue(Start)
            prev(Start) = Nothing
            While queue.Count > 0
                Dim o = queue.Dequeue()
                If o Is Finish Then Exit While
                Dim nexts As IEnumerable(Of AcadObject)
                If TypeOf o Is AeccStructure Then
                    Dim s As AeccStructure = o
                    nexts = Enumerable.Range(0, s.ConnectedPipesCount).Select(Function(i) CType(s.ConnectedPipe(i), AcadObject))
                Else
                    Dim p As AeccPipe = o
                    nexts = {CType(p.StartStructure, AcadObject), p.EndStructure}.Where(Function(x) x IsNot Nothing)
                End If
                For Each n In nexts
                    If Not prev.ContainsKey(n) Then
                        prev(n) = o
                        queue.Enqueue(n)
                    End If
                Next
            End While
            If Not prev.ContainsKey(Finish) OrElse Finish Is Start Then
                Parts = Nothing
                Exit Sub
            End If
            Dim path As New List(Of IAeccPipeNetworkPart)
            Cost = 0
            Dim c = prev(Finish)
            While c IsNot Nothing
                path.Insert(0, c)
                If TypeOf c Is AeccPipe Then Cost += CType(c, AeccPipe).Length2D
                c = prev(c)
            End While
            Parts = path.ToArray()
        End Sub
    End Class

    Public Class AeccPipeNetworks
        Inherits ElementList(Of AeccPipeNetwork)

        Protected Overrides Function All() As List(Of AeccPipeNetwork)
            Return Drawing.Current.Root.Elements("network").Select(Function(e) CType(Drawing.Wrap(e), AeccPipeNetwork)).ToList()
        End Function

        Public Function Add(Name As String) As AeccPipeNetwork
            Dim n = <network handle=<%= Drawing.Current.NewHandle() %> name=<%= Name %>/>
            Drawing.Current.Root.Add(n)
            Return Drawing.Wrap(n)
        End Function
    End Class
End Namespace

Namespace Autodesk.AECC.Interop.UiPipe

    Public Class AeccPipeApplication
        ''' <summary>
        ''' Init has an empty body and ignores its argument. In Civil 3D it must be given the
        ''' AutoCAD application first. Here ActiveDocument works without Init and always returns the
        ''' one shared document.
        ''' </summary>
        Public Sub Init(app As Object)
        End Sub

        Public ReadOnly Property ActiveDocument As AeccPipeDocument
            Get
                Return AeccPipeDocument.Instance
            End Get
        End Property
    End Class

    Public Class AeccPipeDocument
        Friend Shared ReadOnly Instance As New AeccPipeDocument
        Public ReadOnly PipeNetworks As New Pipe.AeccPipeNetworks
        Public ReadOnly Settings As New Pipe.AeccPipeSettingsRoot
        Public ReadOnly PipeStyles As New Pipe.AeccStyles("pipe")
        Public ReadOnly StructureStyles As New Pipe.AeccStyles("structure")
        Public ReadOnly PipeNetworkLabelStyles As New Pipe.AeccPipeNetworkLabelStyles
    End Class
End Namespace
