' Stand-in for Civil 3D's land COM objects (Autodesk.AECC.Interop.Land / UiLand): the land
' application and document, surfaces (a grid of elevations) and alignments (polylines).
Imports System.Xml.Linq
Imports Autodesk.AutoCAD.Host
Imports Autodesk.AutoCAD.Interop.Common

Namespace Autodesk.AECC.Interop.Land

    Public Enum AeccAlignmentReturnValue
        aeccTrue = 0
        aeccFalse = 1
    End Enum

    Public Interface IAeccPoint3d
        Property Z As Double
    End Interface

    ''' <summary>A live point of a part: setting X, Y or Z moves the part.</summary>
    Public Class AeccPoint3d
        Implements IAeccPoint3d
        Private ReadOnly owner As XElement
        Private ReadOnly prefix As String

        Public Sub New(owner As XElement, prefix As String)
            Me.owner = owner
            Me.prefix = prefix
        End Sub

        Private Property Coord(c As String) As Double
            Get
                Return Double.Parse(If(owner.Attribute(prefix & c)?.Value, "0"), Globalization.CultureInfo.InvariantCulture)
            End Get
            Set(value As Double)
                owner.SetAttributeValue(prefix & c, value.ToString("R", Globalization.CultureInfo.InvariantCulture))
            End Set
        End Property

        Public Property X As Double
            Get
                Return Coord("x")
            End Get
            Set(value As Double)
                Coord("x") = value
            End Set
        End Property

        Public Property Y As Double
            Get
                Return Coord("y")
            End Get
            Set(value As Double)
                Coord("y") = value
            End Set
        End Property

        Public Property Z As Double Implements IAeccPoint3d.Z
            Get
                Return Coord("z")
            End Get
            Set(value As Double)
                Coord("z") = value
            End Set
        End Property

        Public Sub GetPoint(ByRef x As Double, ByRef y As Double, ByRef z As Double)
            x = Me.X
            y = Me.Y
            z = Me.Z
        End Sub
    End Class

    Public Interface IAeccSurface
        Property Name As String
        Function FindElevationAtXY(X As Double, Y As Double) As Double
    End Interface

    ''' <summary>A grid surface: nx by ny elevations from (x0, y0), spaced d, read row by row; bilinear between them.</summary>
    Public Class AeccSurface
        Inherits AcadEntity
        Implements IAeccSurface

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        Public Overrides ReadOnly Property ObjectName As String
            Get
                Return "AeccDbSurfaceTin"
            End Get
        End Property

        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_TIN_SURFACE"
            End Get
        End Property

        Private Property SurfaceName As String Implements IAeccSurface.Name
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property

        Public Function FindElevationAtXY(X As Double, Y As Double) As Double Implements IAeccSurface.FindElevationAtXY
            Dim z = Node.Value.Split({" "c, vbLf(0), vbCr(0), vbTab(0)}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()
            Dim nx = CInt(Num("nx")), ny = CInt(Num("ny")), d = Num("d")
            Dim u = (X - Num("x0")) / d, v = (Y - Num("y0")) / d
            If u < 0 OrElse v < 0 OrElse u > nx - 1 OrElse v > ny - 1 Then Throw New ArgumentException("The point is outside the surface")
            Dim i = Math.Min(CInt(Math.Floor(u)), nx - 2), j = Math.Min(CInt(Math.Floor(v)), ny - 2)
            Dim fu = u - i, fv = v - j
            Return z(j * nx + i) * (1 - fu) * (1 - fv) + z(j * nx + i + 1) * fu * (1 - fv) + z((j + 1) * nx + i) * (1 - fu) * fv + z((j + 1) * nx + i + 1) * fu * fv
        End Function

        ''' <summary>x, y, z triplets every grid spacing along the line, ends included, inside the surface.</summary>
        Public Function SampleElevations(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double) As Object
            Dim l = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)
            Dim n = Math.Max(1, CInt(Math.Ceiling(l / Num("d"))))
            Dim r As New List(Of Double)
            For k = 0 To n
                Dim x = X1 + (X2 - X1) * k / n, y = Y1 + (Y2 - Y1) * k / n
                Try
                    Dim z = FindElevationAtXY(x, y)
                    r.AddRange({x, y, z})
                Catch
                End Try
            Next
            Return r.ToArray()
        End Function
    End Class

    Public Class AeccSurfaces
        Inherits ElementList(Of AeccSurface)

        Protected Overrides Function All() As List(Of AeccSurface)
            Return Drawing.Current.Root.Elements("surface").Select(Function(e) CType(Drawing.Wrap(e), AeccSurface)).ToList()
        End Function
    End Class

    ''' <summary>An alignment along the polyline of its "pts"; stations from its first vertex, offsets positive to the right.</summary>
    Public Class AeccAlignment
        Inherits AcadEntity

        Public Sub New(node As XElement)
            MyBase.New(node)
        End Sub

        Public Overrides ReadOnly Property ObjectName As String
            Get
                Return "AeccDbAlignment"
            End Get
        End Property

        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_ALIGNMENT"
            End Get
        End Property

        Public Function StationOffsetEx(X As Double, Y As Double, Tolerance As Double, ByRef Station As Double, ByRef Offset As Double) As AeccAlignmentReturnValue
            Dim p = Vertices()
            Dim best = Double.MaxValue, sta = 0.0, found = False
            For i = 0 To p.Length - 2
                Dim dx = p(i + 1)(0) - p(i)(0), dy = p(i + 1)(1) - p(i)(1)
                Dim l = Math.Sqrt(dx * dx + dy * dy)
                Dim t = ((X - p(i)(0)) * dx + (Y - p(i)(1)) * dy) / l
                If (t >= -Tolerance OrElse i > 0) AndAlso (t <= l + Tolerance OrElse i < p.Length - 2) Then
                    Dim tc = Math.Max(0, Math.Min(l, t))
                    Dim off = ((X - p(i)(0)) * dy - (Y - p(i)(1)) * dx) / l
                    Dim dist = Math.Sqrt((X - p(i)(0) - dx * tc / l) ^ 2 + (Y - p(i)(1) - dy * tc / l) ^ 2)
                    If dist < best Then
                        best = dist
                        Station = sta + tc
                        Offset = If(off < 0, -dist, dist)
                        found = True
                    End If
                End If
                sta += l
            Next
            Return If(found, AeccAlignmentReturnValue.aeccTrue, AeccAlignmentReturnValue.aeccFalse)
        End Function

        Public Function PointLocationEx(Station As Double, Offset As Double, Tolerance As Double, ByRef Easting As Double, ByRef Northing As Double, ByRef Bearing As Double) As AeccAlignmentReturnValue
            Dim p = Vertices()
            Dim sta = 0.0
            For i = 0 To p.Length - 2
                Dim dx = p(i + 1)(0) - p(i)(0), dy = p(i + 1)(1) - p(i)(1)
                Dim l = Math.Sqrt(dx * dx + dy * dy)
                If Station <= sta + l + Tolerance AndAlso Station >= -Tolerance Then
                    Dim t = Station - sta
                    Easting = p(i)(0) + dx * t / l + dy * Offset / l
                    Northing = p(i)(1) + dy * t / l - dx * Offset / l
                    Bearing = Math.Atan2(dx, dy)
                    Return AeccAlignmentReturnValue.aeccTrue
                End If
                sta += l
            Next
            Return AeccAlignmentReturnValue.aeccFalse
        End Function
    End Class
End Namespace

Namespace Autodesk.AECC.Interop.UiLand

    Public Class AeccApplication
        ''' <summary>
        ''' Init has an empty body and ignores its argument. In Civil 3D the application object must
        ''' first be given the AutoCAD application. Here ActiveDocument works without Init and
        ''' always returns the one shared document.
        ''' </summary>
        Public Sub Init(app As Object)
        End Sub

        Public ReadOnly Property ActiveDocument As AeccDocument
            Get
                Return AeccDocument.Instance
            End Get
        End Property
    End Class

    Public Class AeccDocument
        Friend Shared ReadOnly Instance As New AeccDocument
        Public ReadOnly Surfaces As New Land.AeccSurfaces
    End Class
End Namespace
