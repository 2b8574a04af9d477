' Stand-in for Civil 3D 2010's managed API (AeccDbMgd): the drawing's unit settings and the
' part data of pipe-network parts, over the same drawing objects as the COM stand-in.
Imports System.Xml.Linq
Imports Autodesk.AutoCAD.Host

Namespace Autodesk.Civil.Settings

    Public Enum DrawingUnitType
        Feet = 1
        Meters = 2
    End Enum

    Public Class SettingsUnitZone
        ''' <summary>The drawing's units: the "units" attribute of the drawing file, "ft" or metres.</summary>
        Public ReadOnly Property DrawingUnits As DrawingUnitType
            Get
                Return If(Drawing.Current.Root.@units = "ft", DrawingUnitType.Feet, DrawingUnitType.Meters)
            End Get
        End Property
    End Class

    Public Class SettingsDrawing
        Public ReadOnly UnitZoneSettings As New SettingsUnitZone
    End Class

    Public Class SettingsRoot
        Public ReadOnly DrawingSettings As New SettingsDrawing
    End Class
End Namespace

Namespace Autodesk.Civil.ApplicationServices

    Public Class CivilDocument
        Public ReadOnly Settings As New Settings.SettingsRoot
    End Class

    Public Class CivilApplication
        Public Shared ReadOnly ActiveDocument As New CivilDocument
    End Class
End Namespace

Namespace Autodesk.Civil.PipeNetwork.DatabaseServices

    Public Class PartDataRecord
        Private ReadOnly owner As XElement

        Public Sub New(owner As XElement)
            Me.owner = owner
        End Sub

        ''' <summary>The field of that name; throws when the part has none.</summary>
        Public Function GetDataFieldBy(name As String) As PartDataField
            Return New PartDataField(New Autodesk.AECC.Interop.Pipe.AeccPartDataRecord(owner).Find(name))
        End Function
    End Class

    ''' <summary>A field's value in its own type and units: 1 real, 2 integer, 3 boolean, 4 text.</summary>
    Public Class PartDataField
        Private ReadOnly field As Autodesk.AECC.Interop.Pipe.AeccPartDataField

        Public Sub New(field As Autodesk.AECC.Interop.Pipe.AeccPartDataField)
            Me.field = field
        End Sub

        Public ReadOnly Property DataType As Integer
            Get
                Return field.DataType
            End Get
        End Property

        Public Property Value As Object
            Get
                Return field.Tag
            End Get
            Set(value As Object)
                field.Tag = value
            End Set
        End Property
    End Class
End Namespace
