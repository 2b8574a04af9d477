' Stand-in for AutoCAD's COM application objects (Autodesk.AutoCAD.Interop): the application,
' the active document, its command-line utility, selection sets and menus.
Imports System.IO
Imports Autodesk.AutoCAD.Host
Imports Autodesk.AutoCAD.Interop.Common

Namespace Autodesk.AutoCAD.Interop

    Public Class AcadApplication
        Public ReadOnly MenuGroups As New AcadMenuGroups
        Public ReadOnly MenuBar As New AcadMenuBar
        Public ReadOnly Preferences As New AcadPreferences

        Public ReadOnly Property ActiveDocument As AcadDocument
            Get
                Return AcadDocument.Instance
            End Get
        End Property

        ''' <summary>
        ''' Only writes the window to the command line; the view is not changed, unlike AutoCAD,
        ''' which zooms to it.
        ''' </summary>
        Public Sub ZoomWindow(LowerLeft As Object, UpperRight As Object)
            CommandLine.Write(String.Format("{0}Zoom: ({1}, {2}) - ({3}, {4})", vbLf, LowerLeft(0), LowerLeft(1), UpperRight(0), UpperRight(1)))
        End Sub

        Public Sub ZoomScaled(Scale As Double, ScaleType As AcZoomScaleType)
            CommandLine.Write(vbLf & "Zoom: " & Scale & If(ScaleType = AcZoomScaleType.acZoomScaledRelative, "X", ""))
        End Sub
    End Class

    Public Class AcadPreferences
        Public ReadOnly Profiles As New AcadPreferencesProfiles
    End Class

    Public Class AcadPreferencesProfiles
        Public ReadOnly Property ActiveProfile As String = "<<Unnamed Profile>>"
    End Class

    Public Class AcadDocument
        Friend Shared ReadOnly Instance As New AcadDocument
        Public ReadOnly Utility As New AcadUtility
        Public ReadOnly SelectionSets As New AcadSelectionSets

        Public ReadOnly Property FullName As String
            Get
                Return Drawing.Current.FileName
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(FullName)
            End Get
        End Property

        Public Function HandleToObject(Handle As String) As Object
            Return Drawing.Current.ByHandle(Handle)
        End Function

        Public Function ObjectIdToObject(ObjectID As Long) As Object
            Return Drawing.Current.ByHandle(ObjectID.ToString("X"))
        End Function

        Public Sub Save()
            Drawing.Current.Save()
            CommandLine.Write(vbLf & "Desenho salvo: " & FullName)
        End Sub
    End Class

    Public Class AcadUtility
        Private keywords As String() = {}
        Private bits As Integer

        Public Sub InitializeUserInput(Bits As Integer, Optional KeyWordList As Object = Nothing)
            Me.bits = Bits
            keywords = If(KeyWordList Is Nothing, {}, CStr(KeyWordList).Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
        End Sub

        Public Sub Prompt(Message As String)
            CommandLine.Write(Message)
        End Sub

        ''' <summary>An entity picked by its handle; an empty answer cancels and throws, as the COM call does.</summary>
        Public Sub GetEntity(ByRef [Object] As Object, ByRef PickedPoint As Object, Optional Prompt As Object = Nothing)
            Dim o = CommandLine.Pick(If(Prompt, "Select object"))
            If o Is Nothing Then Throw New System.Runtime.InteropServices.COMException("User input is a keyword")
            [Object] = o
            ' The picked point is always the origin here; AutoCAD returns the point where the
            ' object was picked.
            PickedPoint = New Double() {0, 0, 0}
        End Sub

        Public Function GetKeyword(Optional Prompt As Object = Nothing) As String
            Dim kw = keywords
            keywords = {}
            Do
                Dim s = CommandLine.Ask(Prompt)
                If s = "" Then Return ""
                Dim k = kw.FirstOrDefault(Function(w) w.StartsWith(s, StringComparison.OrdinalIgnoreCase))
                If k IsNot Nothing Then Return k
                CommandLine.Write("Opção inválida." & vbLf)
            Loop
        End Function

        ''' <summary>An empty answer throws "User input is a keyword", as the host does.</summary>
        Public Function GetInteger(Optional Prompt As Object = Nothing) As Integer
            Dim b = bits
            bits = 0
            Do
                Dim s = CommandLine.Ask(Prompt)
                If s = "" Then Throw New System.Runtime.InteropServices.COMException("User input is a keyword")
                Dim n As Integer
                ' Only bit 4 (no negatives) is checked here; zero passes even with bit 2 set,
                ' which AutoCAD refuses.
                If Integer.TryParse(s, n) AndAlso Not ((b And 4) <> 0 AndAlso n < 0) Then Return n
                CommandLine.Write("Valor inválido." & vbLf)
            Loop
        End Function

        ''' <summary>
        ''' HasSpaces is ignored and the whole answer comes back, while AutoCAD ends the string at
        ''' the first space when HasSpaces is zero.
        ''' </summary>
        Public Function GetString(HasSpaces As Integer, Optional Prompt As Object = Nothing) As String
            Return CommandLine.Ask(Prompt)
        End Function
    End Class

    Public Class AcadSelectionSets
        Public Function Item(Index As Object) As AcadSelectionSet
            ' The index is turned into a string and looked up as a name, so a numeric position
            ' does not work as it does in AutoCAD.
            Return Drawing.Current.SelectionSets(CStr(Index))
        End Function

        Public Function Add(Name As String) As AcadSelectionSet
            If Drawing.Current.SelectionSets.ContainsKey(Name) Then Throw New ArgumentException("Duplicate record name")
            Dim s As New AcadSelectionSet(Name)
            Drawing.Current.SelectionSets.Add(Name, s)
            Return s
        End Function
    End Class

    Public Class AcadSelectionSet
        Implements IEnumerable
        Public ReadOnly Name As String
        Private ReadOnly items As New List(Of AcadObject)

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function Item(Index As Object) As AcadObject
            Return items(CInt(Index))
        End Function

        Public Sub Clear()
            items.Clear()
        End Sub

        Public Sub Delete()
            Drawing.Current.SelectionSets.Remove(Name)
        End Sub

        ''' <summary>Handles typed on one line; only objects whose DXF type is in the filter's list are kept.</summary>
        Public Sub SelectOnScreen(Optional FilterType As Object = Nothing, Optional FilterData As Object = Nothing)
            ' FilterType is ignored and only FilterData(0) is read, as comma-separated DXF names;
            ' AutoCAD pairs each group code with its value.
            Dim types As String() = If(FilterData Is Nothing, Nothing, CStr(FilterData(0)).Split(","c))
            For Each h In CommandLine.Ask("Select objects").Split({" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim e = Drawing.Current.Find(h)
                If e Is Nothing Then Continue For
                Dim o = Drawing.Wrap(e)
                If types Is Nothing OrElse types.Any(Function(t) String.Equals(t.Trim(), o.DxfName, StringComparison.OrdinalIgnoreCase)) Then
                    If Not items.Contains(o) Then items.Add(o)
                End If
            Next
            CommandLine.Write(items.Count & " encontrado(s)" & vbLf)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToList().GetEnumerator()
        End Function
    End Class

    Public Class AcadMenuGroups
        Private ReadOnly groups As New List(Of AcadMenuGroup)

        Public Function Item(Index As Object) As AcadMenuGroup
            Dim g = groups.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            If g Is Nothing Then Throw New ArgumentException("Menu group not loaded: " & CStr(Index))
            Return g
        End Function

        ''' <summary>Reads a .mnu file: its menu group, pop-up menus and toolbars with their tagged items.</summary>
        Public Function Load(MenuFileName As String) As AcadMenuGroup
            Dim g As New AcadMenuGroup
            Dim section = ""
            Dim pop As AcadPopupMenu = Nothing
            Dim bar As AcadToolbar = Nothing
            For Each raw In File.ReadAllLines(Drawing.LocalPath(MenuFileName))
                Dim l = raw.Trim()
                If l.StartsWith("***MENUGROUP=", StringComparison.OrdinalIgnoreCase) Then
                    g.Name = l.Substring(13).Trim()
                ElseIf l.StartsWith("***") Then
                    section = l.Substring(3).ToUpper()
                    pop = Nothing
                ElseIf l.StartsWith("**") Then
                    If section.StartsWith("POP") Then
                        pop = New AcadPopupMenu With {.Name = l.Substring(2).Trim()}
                        g.Menus.List.Add(pop)
                    ElseIf section = "TOOLBARS" Then
                        bar = New AcadToolbar With {.Name = l.Substring(2).Trim()}
                        g.Toolbars.List.Add(bar)
                    End If
                ElseIf l.Contains("[") AndAlso Not l.StartsWith("//") Then
                    Dim tag = l.Substring(0, l.IndexOf("[")).Trim()
                    Dim label = l.Substring(l.IndexOf("[") + 1, l.IndexOf("]") - l.IndexOf("[") - 1)
                    Dim macro = l.Substring(l.IndexOf("]") + 1)
                    If pop IsNot Nothing AndAlso section.StartsWith("POP") Then
                        If pop.Items.Count = 0 AndAlso macro = "" AndAlso label <> "--" Then
                            pop.Name = label
                        Else
                            pop.Items.Add(New AcadPopupMenuItem With {.TagString = tag, .Label = label, .Macro = macro})
                        End If
                    ElseIf bar IsNot Nothing AndAlso label.StartsWith("_Button") Then
                        bar.Items.Add(New AcadToolbarItem With {.TagString = tag, .Label = label.Split(""""c)(1), .Macro = macro})
                    End If
                End If
            Next
            groups.Add(g)
            Return g
        End Function
    End Class

    Public Class AcadMenuGroup
        Public Name As String
        Public ReadOnly Menus As New AcadPopupMenus
        Public ReadOnly Toolbars As New AcadToolbars
    End Class

    Public Class AcadPopupMenus
        Friend ReadOnly List As New List(Of AcadPopupMenu)

        Public Function Item(Index As Object) As AcadPopupMenu
            Return List(CInt(Index))
        End Function

        Public Sub InsertMenuInMenuBar(MenuName As String, Index As Object)
            Dim m = List.First(Function(x) x.Name = MenuName)
            Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.MenuBar.List.Insert(CInt(Index), m)
            ' Printing the menu and its labels happens only in this stub; AutoCAD adds the menu to
            ' the bar without writing anything.
            CommandLine.Write(String.Format("{0}Menu ""{1}"" inserido na barra de menus ({2}):", vbLf, m.Name, Index))
            For Each i In m.Items
                CommandLine.Write(vbLf & "  " & i.Label)
            Next
            CommandLine.Write(vbLf)
        End Sub
    End Class

    Public Class AcadMenuBar
        Friend ReadOnly List As New List(Of AcadPopupMenu)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    Public Class AcadPopupMenu
        Implements IEnumerable
        Public Name As String
        Public ReadOnly Items As New List(Of AcadPopupMenuItem)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class AcadPopupMenuItem
        Public TagString, Label, Macro As String
        Private help As String

        ''' <summary>The text shown in the status bar; printed when set.</summary>
        Public Property HelpString As String
            Get
                Return help
            End Get
            Set(value As String)
                help = value
                ' Writes to the command line on every set, which AutoCAD does not; there the text
                ' only appears in the status bar.
                CommandLine.Write(String.Format("  [{0}] {1}: {2}{3}", TagString, Label, value, vbLf))
            End Set
        End Property
    End Class

    Public Class AcadToolbars
        Friend ReadOnly List As New List(Of AcadToolbar)

        Public Function Item(Index As Object) As AcadToolbar
            Return List(CInt(Index))
        End Function
    End Class

    Public Class AcadToolbar
        Inherits AcadPopupMenu
    End Class

    Public Class AcadToolbarItem
        Inherits AcadPopupMenuItem
    End Class
End Namespace
