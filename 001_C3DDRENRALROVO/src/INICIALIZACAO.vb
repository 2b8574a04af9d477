Imports Autodesk.AutoCAD.DatabaseServices

Imports System.Reflection

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices

Imports Microsoft.Win32


Imports System.Math


Public Class INICIALIZACAO
    Implements IExtensionApplication

    Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize
        Try

            Dim LOADER As String = Assembly.GetExecutingAssembly.Location

            PipeApp.Init(AcadApp)
            LandApp.Init(AcadApp)

            OVERRRIDEDESCRIPTION = GPPS(INIFILE, "C3DNUM", "OVERRRIDEDESCRIPTION", "TRUE")
            CURRLANG = GPPS(INIFILE, "PLAN", "CURRLANG", "PORTUGUES")
            USEFILTRO = True

            Dim loc As String = SystemObjects.DynamicLinker.ProductKey + "\Applications"

            ' Set the AutoDeskKey

            Dim aKey As RegistryKey = Registry.CurrentUser.OpenSubKey(loc, True)

            Dim ProductKey As RegistryKey = aKey.CreateSubKey("C3DRENESG")

            ' The key is rewritten only when the stored assembly path differs, so an unchanged
            ' install skips every registry write.
            If ProductKey.GetValue("LOADER") <> LOADER Then

                With ProductKey
                    .SetValue("DESCRIPTION", "C3DRENESG, " + H(104))
                    .SetValue("LOADCTRLS", 12, RegistryValueKind.DWord)
                    .SetValue("MANAGED", 1, RegistryValueKind.DWord)
                    .SetValue("LOADER", LOADER)
                    .SetValue("PENDRIVE", PASTA.Substring(0, 2))

                    Try
                        ' Removing the old Commands key first drops commands no longer exported; a
                        ' missing key just throws into the empty catch.
                        .DeleteSubKey("Commands")
                    Catch
                    End Try

                    Dim Subkey As RegistryKey = .CreateSubKey("Commands")

                    For Each Comando As String In GetCommands()
                        Subkey.SetValue(Comando, Comando)
                    Next

                    Subkey = Nothing

                End With
            End If
            ' Any exception earlier in this block skips this call, so the menu is built only after
            ' setup succeeds.
            COMANDOS.C3DrenMenu()

        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate

    End Sub
    Private Function GetCommands() As String()
        Dim Comandos() As String = {}
        Dim D() As System.Type = System.Reflection.Assembly.GetExecutingAssembly().GetExportedTypes()
        For Each T As Type In D
            Dim MI() As MethodInfo = T.GetMethods()
            For Each Method As MethodInfo In MI
                For Each myAttributes As Object In Method.GetCustomAttributes( _
                    GetType(Autodesk.AutoCAD.Runtime.CommandMethodAttribute), True)
                    Dim myA As CommandMethodAttribute = CType(myAttributes, CommandMethodAttribute)
                    ' The array starts empty (UBound -1) and grows by one per CommandMethod
                    ' attribute, so a method with two attributes adds two names.
                    ReDim Preserve Comandos(UBound(Comandos) + 1)
                    Comandos(UBound(Comandos)) = myA.GlobalName
                Next myAttributes
            Next Method
        Next T
        Return Comandos
    End Function
End Class
