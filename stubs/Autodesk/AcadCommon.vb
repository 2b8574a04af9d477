' Stand-in for AutoCAD's COM type library (Autodesk.AutoCAD.Interop.Common): drawing objects
' over the elements of the drawing held in memory, with their handles and XData.
Imports System.Xml.Linq
Imports Autodesk.AutoCAD.Host

Namespace Autodesk.AutoCAD.Interop.Common

    Public Enum AcZoomScaleType
        acZoomScaledAbsolute = 0
        acZoomScaledRelative = 1
        acZoomScaledRelativePSpace = 2
    End Enum

    Public Interface IAcadObject
        ReadOnly Property Handle As String
        ReadOnly Property ObjectName As String
        ReadOnly Property ObjectID As Long
        Sub GetXData(AppName As String, ByRef XDataType As Object, ByRef XDataValue As Object)
        Sub SetXData(XDataType As Object, XDataValue As Object)
        Sub Delete()
    End Interface

    Public Class AcadObject
        Implements IAcadObject
        Public ReadOnly Node As XElement

        Public Sub New(node As XElement)
            Me.Node = node
        End Sub

        Public ReadOnly Property Handle As String Implements IAcadObject.Handle
            Get
                Return Node.@handle
            End Get
        End Property

        Public Overridable ReadOnly Property ObjectName As String Implements IAcadObject.ObjectName
            Get
                Return Node.@type
            End Get
        End Property

        ''' <summary>The DXF type name that selection filters match (group code 0).</summary>
        Public Overridable ReadOnly Property DxfName As String
            Get
                Return Node.@dxf
            End Get
        End Property

        Public ReadOnly Property ObjectID As Long Implements IAcadObject.ObjectID
            Get
                ' Here the ID is the handle read as hexadecimal, which ObjectIdToObject reverses;
                ' in AutoCAD the ObjectID is a session value with no fixed tie to the handle.
                Return Convert.ToInt64(Handle, 16)
            End Get
        End Property

        Public Property Name As String
            Get
                Return Node.@name
            End Get
            Set(value As String)
                Node.@name = value
            End Set
        End Property

        Public Property Layer As String
            Get
                Return If(Node.@layer, "0")
            End Get
            Set(value As String)
                Node.@layer = value
            End Set
        End Property

        Public Sub GetXData(AppName As String, ByRef XDataType As Object, ByRef XDataValue As Object) Implements IAcadObject.GetXData
            Dim x = Node.Elements("xdata").FirstOrDefault(Function(e) String.Equals(e.@app, AppName, StringComparison.OrdinalIgnoreCase))
            If x Is Nothing Then
                XDataType = Nothing
                XDataValue = Nothing
                Exit Sub
            End If
            Dim t As New List(Of Short) From {1001}
            Dim v As New List(Of Object) From {x.@app}
            For Each e In x.Elements("v")
                Dim c = CShort(e.@c)
                t.Add(c)
                Select Case c
                    Case 1010 To 1013
                        v.Add(e.Value.Split(","c).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray())
                    Case 1040 To 1042
                        v.Add(Double.Parse(e.Value, Globalization.CultureInfo.InvariantCulture))
                    Case 1070
                        v.Add(CShort(e.Value))
                    Case 1071
                        v.Add(CInt(e.Value))
                    Case Else
                        v.Add(e.Value)
                End Select
            Next
            XDataType = t.ToArray()
            XDataValue = v.ToArray()
        End Sub

        ''' <summary>Replaces the data of the application named first (code 1001); the name alone removes it.</summary>
        Public Sub SetXData(XDataType As Object, XDataValue As Object) Implements IAcadObject.SetXData
            Dim app As String = XDataValue(0)
            Node.Elements("xdata").Where(Function(e) String.Equals(e.@app, app, StringComparison.OrdinalIgnoreCase)).Remove()
            If UBound(XDataValue) < 1 Then Exit Sub
            Dim x = <xdata app=<%= app %>/>
            For i = 1 To UBound(XDataValue)
                Dim val As Object = XDataValue(i)
                Dim s As String
                If TypeOf val Is Array Then
                    s = String.Join(",", CType(val, Array).Cast(Of Object).Select(Function(d) CDbl(d).ToString("R", Globalization.CultureInfo.InvariantCulture)))
                ElseIf TypeOf val Is Double OrElse TypeOf val Is Single Then
                    s = CDbl(val).ToString("R", Globalization.CultureInfo.InvariantCulture)
                Else
                    s = CStr(val)
                End If
                x.Add(<v c=<%= XDataType(i) %>><%= s %></v>)
            Next
            Node.Add(x)
        End Sub

        Public Overridable Sub Delete() Implements IAcadObject.Delete
            If Node.Parent Is Nothing Then Throw New InvalidOperationException("Object was erased")
            Node.Remove()
        End Sub

        ''' <summary>
        ''' Empty here; in AutoCAD Update redraws the object on screen.
        ''' </summary>
        Public Sub Update()
        End Sub

        Protected Function Num(attr As String) As Double
            Return Double.Parse(If(Node.Attribute(attr)?.Value, "0"), Globalization.CultureInfo.InvariantCulture)
        End Function

        Protected Sub SetNum(attr As String, value As Double)
            Node.SetAttributeValue(attr, value.ToString("R", Globalization.CultureInfo.InvariantCulture))
        End Sub

        ''' <summary>The x,y pairs of the "pts" attribute.</summary>
        Protected Function Vertices() As Double()()
            Return Node.@pts.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) p.Split(","c).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToArray()
        End Function
    End Class

    ''' <summary>A plain drawing entity: polyline, text, hatch, profile view.</summary>
    Public Class AcadEntity
        Inherits AcadObject

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        ''' <summary>
        ''' Computed here for any entity as the shoelace area of the straight-edged pts outline; in
        ''' AutoCAD Area exists only on certain types such as polylines, circles, hatches and
        ''' regions.
        ''' </summary>
        Public ReadOnly Property Area As Double
            Get
                Dim p = Vertices()
                Dim a As Double = 0
                For i = 0 To p.Length - 1
                    Dim q = p((i + 1) Mod p.Length)
                    a += p(i)(0) * q(1) - q(0) * p(i)(1)
                Next
                Return Math.Abs(a) / 2
            End Get
        End Property

        Public Property TextString As String
            Get
                Return Node.@text
            End Get
            Set(value As String)
                Node.@text = value
            End Set
        End Property

        ''' <summary>
        ''' Both corners get Z fixed at 0 here, while AutoCAD returns the entity's full
        ''' three-dimensional extents.
        ''' </summary>
        Public Overridable Sub GetBoundingBox(ByRef MinPoint As Object, ByRef MaxPoint As Object)
            Dim p = Vertices()
            MinPoint = New Double() {p.Min(Function(v) v(0)), p.Min(Function(v) v(1)), 0}
            MaxPoint = New Double() {p.Max(Function(v) v(0)), p.Max(Function(v) v(1)), 0}
        End Sub
    End Class
End Namespace
