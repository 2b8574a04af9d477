' Runs when AutoCAD loads the assembly. It initializes PipeApp and LandApp, then reads options and
' preview colours from INIFILE through GPPS. Next it registers this assembly under the product's
' Applications registry key, listing every CommandMethod command found by reflection, and finally
' builds the menu. Any exception shows a message box and skips the remaining steps.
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
            ' CInt throws on a non-numeric value, which jumps to the catch and skips the registry
            ' and menu steps.
            QTDERROS = CInt(GPPS(INIFILE, "OPCOES", "QTDERROS", "100"))
            CORRIGEDPROF = GPPS(INIFILE, "OPCOES", "CORRIGEDPROF", "FALSE")
            ALINHAGERATRIZ = GPPS(INIFILE, "OPCOES", "ALINHAGERATRIZ", "FALSE")
            AUTOCORRIGEDECL = GPPS(INIFILE, "OPCOES", "AUTOCORRIGEDECL", "FALSE")
            PREVIEW_COBRIMENTO = le_cor("COBRIMENTO", "Orange")
            PREVIEW_PROFMAX = le_cor("PROFMAX", "Red")
            PREVIEW_TUBOERR = le_cor("TUBOERR", "Magenta")
            PREVIEW_LAMINA = le_cor("LAMINA", "Cyan")
            PREVIEW_BACKGROUND = le_cor("BACKGROUND", "Black")
            PREVIEW_TERRENO = le_cor("TERRENO", "Lime")
            PREVIEW_PV = le_cor("PV", "White")
            PREVIEW_TUBO = le_cor("TUBO", "Yellow")
            PREVIEW_TUBO2 = le_cor("TUBO2", "Gray")

            Dim loc As String = SystemObjects.DynamicLinker.ProductKey + "\Applications"

            ' Set the AutoDeskKey

            Dim aKey As RegistryKey = Registry.CurrentUser.OpenSubKey(loc, True)

            Dim ProductKey As RegistryKey = aKey.CreateSubKey("C3DRENESG")

            ' The entries are rewritten only when the stored LOADER path differs from this
            ' assembly's location, for example after the DLL moves to another folder or drive.
            If ProductKey.GetValue("LOADER") <> LOADER Then

                With ProductKey
                    .SetValue("DESCRIPTION", "C3DRENESG, " + H(104))
                    .SetValue("LOADCTRLS", 12, RegistryValueKind.DWord)
                    .SetValue("MANAGED", 1, RegistryValueKind.DWord)
                    .SetValue("LOADER", LOADER)
                    .SetValue("PENDRIVE", PASTA.Substring(0, 2))

                    Try
                        ' The old Commands subkey is removed first so commands no longer in the
                        ' assembly do not stay listed; the empty catch covers the case where it
                        ' does not exist yet.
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
            COMANDOS.C3DrenMenu()

        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' A cor que CORES grava na seção PREVIEW: Color.Name, um nome ou o ARGB em hexadecimal.
    ''' </summary>
    Private Function le_cor(ByVal chave As String, ByVal padrao As String) As Color
        Dim nome As String = GPPS(INIFILE, "PREVIEW", chave, padrao)
        ' Color.FromName returns a colour that is not known for an unrecognized name, so a hex
        ' string such as "FF00FF00" falls through to Convert.ToInt32 base 16 and gives opaque
        ' green; text that is neither a name nor hex throws.
        le_cor = Color.FromName(nome)
        If Not le_cor.IsKnownColor Then le_cor = Color.FromArgb(Convert.ToInt32(nome, 16))
    End Function

    Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate

    End Sub
    Private Function GetCommands() As String()
        Dim Comandos() As String = {}
        For Each T As Type In System.Reflection.Assembly.GetExecutingAssembly().GetExportedTypes()
            For Each Method As MethodInfo In T.GetMethods()
                For Each myAttributes As Object In Method.GetCustomAttributes( _
                    GetType(Autodesk.AutoCAD.Runtime.CommandMethodAttribute), True)
                    Dim myA As CommandMethodAttribute = CType(myAttributes, CommandMethodAttribute)
                    ' The array grows by one per attribute, starting empty with UBound -1, so the
                    ' first name lands at index 0.
                    ReDim Preserve Comandos(UBound(Comandos) + 1)
                    Comandos(UBound(Comandos)) = myA.GlobalName
                Next myAttributes
            Next Method
        Next T
        Return Comandos
    End Function
End Class
