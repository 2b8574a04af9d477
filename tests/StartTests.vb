' The start (Initialize and the menu) and the part-data listing, through the plug-in as the host loads it.
Imports Microsoft.Win32
Imports Autodesk.AutoCAD.Runtime
Imports Xunit

''' <summary>
''' Runs start-up and C3DList through a fresh Host. The registry must list both commands, loading
''' and c3drenmenu must print the menu, and C3DList must print part 25's fields.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Initialize_registers_the_commands_and_inserts_the_menu_with_its_help_texts()
        Dim h As New Host
        Using k = Registry.CurrentUser.OpenSubKey(SystemObjects.DynamicLinker.ProductKey & "\Applications\C3DRENESG\Commands")
            Assert.Contains("C3DList", k.GetValueNames())
            Assert.Contains("C3DNum", k.GetValueNames())
        End Using
        Assert.Contains("Menu ""C3DRENESG""", h.Printed)
        Assert.Matches("\[ID\d+\] .+: \S+", h.Printed)
        Assert.Contains("Menu ""C3DRENESG""", h.Run("c3drenmenu"))
    End Sub

    <Fact>
    Public Sub C3DList_prints_the_picked_parts_fields_and_an_empty_answer_cancels()
        Dim h As New Host
        Dim o = h.Run("C3DList", "25")
        Assert.Contains("PID   (Diâmetro interno) = 400  mm", o)
        ' A field with no description or unit still prints "()" and nothing after its value.
        Assert.Contains("PrtSN   () = DN 400", o)
        Assert.DoesNotContain("PID", h.Run("C3DList", ""))
    End Sub
End Class
