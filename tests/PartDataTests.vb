' set_param_si of the build under test: 2009 writes through COM, 2010 through the managed API in the drawing's units.
Imports Autodesk.AutoCAD.Host
Imports Xunit

''' <summary>
''' Writes part parameters through the build's set_param_si by reflection, then reads the part's XML
''' fields back. SetParam finds the part by handle and calls the shared method. Field returns the
''' first "f" element whose n matches. Each test starts from a fresh Host.
''' </summary>
Public Class PartDataTests
    Private Shared Sub SetParam(h As Host, part As String, name As String, value As Object)
        ' The type name ends with Host.Build, so the same test body runs against whichever build
        ' is loaded.
        h.Session.Plugin.GetType("C3D_DREN_RALROVO.c3d" & Host.Build).GetMethod("set_param_si").Invoke(Nothing, {Drawing.Current.ByHandle(part), name, value})
    End Sub

    Private Shared Function Field(h As Host, part As String, name As String) As XElement
        Return h.Node(part).Elements("f").FirstOrDefault(Function(f) f.@n = name)
    End Function

    <Fact>
    Public Sub A_length_in_metres_goes_into_a_field_kept_in_mm_and_the_units_stay()
        Dim h As New Host
        SetParam(h, "25", "PID", 0.5)
        Assert.Equal("mm", Field(h, "25", "PID").@u)
        ' Also when the value is refused; 2009 then logs the part's catalog, whose folder the sheet sets first.
        h.Session.Plugin.GetType("C3D_DREN_RALROVO.C3DRENESG").GetMethod("set_SharedContentPath").Invoke(Nothing, Nothing)
        SetParam(h, "26", "PID", "x")
        Assert.Equal("mm", Field(h, "26", "PID").@u)
        Dim si = h.Session.Plugin.GetType("C3D_DREN_RALROVO.C3DRENESG").GetMethod("get_param_SI").Invoke(Nothing, {Drawing.Current.ByHandle("25"), "PID", -1.0})
        ' This reads part 25, not the refused 26: 0.5 is expected under 2010 and 0.0005 otherwise,
        ' to nine decimal places.
        Assert.Equal(If(Host.Build = "2010", 0.5, 0.0005), CDbl(si), 9)
    End Sub

    <Fact>
    Public Sub Each_data_type_is_written_and_a_missing_field_is_appended_under_its_name()
        Dim h As New Host
        h.Node("25").Add(<f n="Qtd" t="2" v="1"/>, <f n="Ok" t="3" v="False"/>, <f n="Obs" t="4" v=""/>)
        SetParam(h, "25", "Qtd", 3.7)
        SetParam(h, "25", "Ok", True)
        SetParam(h, "25", "Obs", 12)
        ' The 3.7 written to Qtd is stored as "4", so that field holds whole numbers.
        Assert.Equal({"4", "True", "12"}, {Field(h, "25", "Qtd").@v, Field(h, "25", "Ok").@v, Field(h, "25", "Obs").@v})
        SetParam(h, "25", "Falta", 1)
        ' Falta was not in the node before, so it exists only because the write appended it.
        Assert.Equal("1", Field(h, "25", "Falta").@v)
    End Sub
End Class
