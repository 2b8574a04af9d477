' Stand-in for the Civil 3D / AutoCAD host: the part that loads a drawing and a plug-in build,
' starts the plug-in and runs its commands typed at the command line.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.Host

    Public Class Session
        Public ReadOnly Plugin As Assembly
        Private ReadOnly instances As New Dictionary(Of Type, Object)

        ''' <summary>Opens the drawing, prepares the host's registry keys, loads the build and calls its Initialize.</summary>
        Public Sub New(build As String, pluginDll As String, drawingFile As String)
            Application.Version = If(build = "2010", New Version(18, 0), New Version(17, 2))
            Drawing.Current = New Drawing(drawingFile)
            Dim pk = SystemObjects.DynamicLinker.ProductKey
            Registry.CurrentUser.CreateSubKey(pk & "\Applications").Close()
            Dim catalog = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(Drawing.Current.FileName), If(Drawing.Current.Root.@catalog, "catalog")))
            Dim prefs = pk & "\Profiles\<<Unnamed Profile>>\Preferences\"
            Using k = Registry.CurrentUser.CreateSubKey(prefs & "AeccUiNetwork" & Application.Version.ToString(2))
                k.SetValue("SharedContentPath", catalog & "\Metric")
            End Using
            ' Mono's file registry keeps key names in lower case: a link gives the key its name as on Windows.
            Dim dir = Path.Combine(If(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "registry")), "CurrentUser", prefs.ToLower().Replace("\", "/"))
            symlink("aeccuinetwork" & Application.Version.ToString(2), Path.Combine(dir, "AeccUiNetwork" & Application.Version.ToString(2)))
            ' The libraries a plug-in brings are found beside it, whatever version is asked for.
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, Function(o, e)
                                                                   Dim f = Path.Combine(Path.GetDirectoryName(pluginDll), New AssemblyName(e.Name).Name & ".dll")
                                                                   Return If(File.Exists(f), Assembly.LoadFrom(f), Nothing)
                                                               End Function
            Plugin = Assembly.LoadFrom(pluginDll)
            For Each t In Plugin.GetExportedTypes().Where(Function(x) GetType(IExtensionApplication).IsAssignableFrom(x))
                CType(Activator.CreateInstance(t), IExtensionApplication).Initialize()
            Next
        End Sub

        <System.Runtime.InteropServices.DllImport("libc")>
        Private Shared Function symlink(target As String, link As String) As Integer
        End Function

        ''' <summary>Runs a plug-in command by its CommandMethod name, any case; False when there is none.</summary>
        Public Function Run(command As String) As Boolean
            Dim m = Plugin.GetExportedTypes().SelectMany(Function(t) t.GetMethods()).FirstOrDefault(
                Function(x) x.GetCustomAttributes(GetType(CommandMethodAttribute), True).Cast(Of CommandMethodAttribute).Any(Function(a) String.Equals(a.GlobalName, command, StringComparison.OrdinalIgnoreCase)))
            If m Is Nothing Then Return False
            Dim target As Object = Nothing
            If Not m.IsStatic AndAlso Not instances.TryGetValue(m.DeclaringType, target) Then
                target = Activator.CreateInstance(m.DeclaringType)
                instances(m.DeclaringType) = target
            End If
            Try
                m.Invoke(target, Nothing)
            Catch ex As TargetInvocationException
                CommandLine.Write(vbLf & "Erro: " & ex.InnerException.Message)
            End Try
            Dim typed = String.Concat(CommandLine.Queued).Split({vbLf}, StringSplitOptions.None)
            CommandLine.Queued.Clear()
            For i = 0 To typed.Length - 2
                CommandLine.Write(vbLf & "Comando: " & typed(i))
            Next
            CommandLine.Write(vbLf)
            Return True
        End Function

        ''' <summary>Reads typed commands until QUIT or the end of input; SAVE writes the drawing back.</summary>
        Public Sub CommandLoop()
            Do
                Dim c = CommandLine.Input.ReadLine()
                If c Is Nothing Then Exit Do
                c = c.Trim()
                If CommandLine.Echo Then CommandLine.Write("Comando: " & c & vbLf)
                If c = "" Then Continue Do
                If c.Equals("QUIT", StringComparison.OrdinalIgnoreCase) Then Exit Do
                If c.Equals("SAVE", StringComparison.OrdinalIgnoreCase) Then
                    Drawing.Current.Save()
                    CommandLine.Write("Desenho salvo: " & Drawing.Current.FileName & vbLf)
                ElseIf Not Run(c) Then
                    CommandLine.Write("Comando desconhecido """ & c & """." & vbLf)
                End If
            Loop
        End Sub
    End Class
End Namespace
