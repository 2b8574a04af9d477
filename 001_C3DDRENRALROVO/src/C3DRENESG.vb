' Shared helpers and state for a Civil 3D drainage pipe-network add-in. Settings and localized
' strings come from INI-style files through GPPS and H. Parts are matched against the part list by
' family GUID and SI-converted parameters, and catalog XML is searched for table values.
' Structures and pipes are swapped, or moved between networks, by recreating them and reconnecting
' their pipes. The outlet of a network is found, and its pipes are ordered upstream for
' renumbering. Most routines read the globals PARTLIST, NET and CURRLANG, so these must be set
' first; set_SharedContentPath must run before find_xml_of_PrtID.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common

Imports Autodesk.AECC.Interop
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.UiPipe
Imports Autodesk.AECC.Interop.UiLand

Imports Microsoft.VisualBasic.Collection
Imports System.IO

Imports System.Xml


Public Module C3DRENESG
    Public CURRLANG As String
    ''' <summary>
    ''' One aggregated row built by get_lista: a part family index (PF) and size filter index (SF)
    ''' into PARTLIST, the summed quantity, and the size filter's display name.
    ''' </summary>
    Public Structure LISTA
        Dim SF, PF As Integer
        Dim QTD As Double
        Dim NOME As String
    End Structure

    ''' <summary>
    ''' Pairs a part family index (PF) with a size filter index (SF) into PARTLIST, plus a type
    ''' string and two Double arrays; get_lista reads only PF and SF.
    ''' </summary>
    Public Structure PFSF
        Dim SF, PF As Integer
        Dim TIPO As String
        Dim WTH() As Double
        Dim VALA() As Double

    End Structure
    Public LSTRUCTURE_TYPE As PFSF()

    Public LPIPE_TYPE As PFSF()
    Public USEFILTRO As Boolean
    Public ALINHAGERATRIZ, CORRIGEDPROF, AUTOCORRIGEDECL As Boolean
    Public QTDERROS As Integer
    Public OVERRRIDEDESCRIPTION As Boolean
    ''' <summary>
    ''' Network that renumera_rede and GET_LAST_PV work on; do_subst_obj reassigns it to the network
    ''' of each part it replaces.
    ''' </summary>
    Public NET As AeccPipeNetwork


    ''' <summary>
    ''' Upper-cased folder of the running assembly, found by deleting "&lt;ASSEMBLYNAME&gt;.DLL"
    ''' from its path: "C:\ADDINS\X.DLL" becomes "C:\ADDINS\", keeping the trailing backslash that
    ''' INIFILE, SIGFILE and H append to.
    ''' </summary>
    Public PASTA As String = System.Reflection.Assembly.GetExecutingAssembly.Location.ToUpper.Replace(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToUpper & ".DLL", "")
    Public INIFILE As String = PASTA & "C3D_DREN_RALROVO.INI"
    Public SIGFILE As String = PASTA & "C3D_DREN_RALROVO.LIC"

    Public AcadApp As AcadApplication = Application.AcadApplication
    Public SharedContentPath As String
    Public PipeApp As New AeccPipeApplication
    Public LandApp As New AeccApplication

    Public PREVIEW_EXAGERO As Double
    Public PREVIEW_COBRIMENTO, PREVIEW_PROFMAX, PREVIEW_TUBOERR, PREVIEW_LAMINA, PREVIEW_BACKGROUND, PREVIEW_TERRENO, PREVIEW_PV, PREVIEW_TUBO, PREVIEW_TUBO2 As System.Drawing.Color
    ''' <summary>
    ''' Part list that is_in_partlist searches and get_lista and move_pipes_and_structures index
    ''' into; it must be assigned before any of them is called.
    ''' </summary>
    Public PARTLIST As AeccPartList

    ''' <summary>
    ''' The [GUIDS] section of INIFILE maps a part family GUID to "type,description,style". Spaces
    ''' are stripped from the whole value, so "Concrete Pipe" comes back as "ConcretePipe". A
    ''' missing key yields "OBJ" for every property. Any prop other than TIPO or DESC (renumera_rede
    ''' passes "STYLE") returns the third field.
    ''' </summary>
    Public Function GET_GID_PROP(ByVal GID As String, ByVal prop As String) As String

        Dim campos As Object = GPPS(INIFILE, "GUIDS", GID, "OBJ,OBJ,OBJ").Replace(" ", "").Split(",")
        If prop = "TIPO" Then
            GET_GID_PROP = campos(0)
        ElseIf prop = "DESC" Then
            GET_GID_PROP = campos(1)
        Else
            GET_GID_PROP = campos(2)
        End If

    End Function

    ''' <summary>
    ''' ANSI Win32 INI-file calls wrapped by GPPS and WPPS.
    ''' </summary>
    Private Declare Ansi Function GetPrivateProfileStringA Lib "Kernel32" (ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String, ByVal strReturnedString As String, ByVal lngSize As Int32, ByVal strFileNameName As String) As Int32
    Private Declare Ansi Function WritePrivateProfileStringA Lib "Kernel32" (ByVal strSection As String, ByVal strKey As String, ByVal strString As String, ByVal strFileNameName As String) As Int32

    ''' <summary>
    ''' Falls back to letting the user pick a part list when the network's reference part list
    ''' cannot be read.
    ''' </summary>
    Public Function get_partlist(ByVal NET As AeccPipeNetwork) As AeccPartList
        Try
            get_partlist = NET.ReferencePartList
        Catch
            get_partlist = get_partlist2()
        End Try
    End Function

    ''' <summary>
    ''' A drawing with exactly one part list uses it without asking; otherwise a dialog picks one by
    ''' index, and cancelling returns Nothing.
    ''' </summary>
    Public Function get_partlist2() As AeccPartList
        Dim partlists As AeccPartLists = PipeApp.ActiveDocument.Settings.partlists
        Dim r As AeccPartList = Nothing


        If partlists.Count = 1 Then
            r = partlists.Item(0)
            GoTo final
        End If

        Dim h As New CHOOSEPARTLIST
        If h.ShowDialog = Windows.Forms.DialogResult.OK Then
            r = partlists.Item(h.plindex)
            h.Dispose()
        End If

final:
        get_partlist2 = r
    End Function


    ''' <summary>
    ''' LOBJ and LTUBO are parallel arrays read by the same index I. Each entry is counted as 1 when
    ''' LTUBO is Nothing, otherwise as that pipe's 2D length, and totals are grouped under the key
    ''' "PF_SF". Pipes with PF 0 and SF 2 and lengths 10.5 and 4.5 give one row keyed "0_2" with QTD
    ''' 15.
    ''' </summary>
    Public Function get_lista(ByVal LOBJ() As PFSF, ByVal LTUBO() As AeccPipe) As Collection
        get_lista = New Collection
        Dim I As Integer = 0
        Dim nome As String
        For Each r In LOBJ
            nome = LOBJ(I).PF & "_" & LOBJ(I).SF


            Dim qtd As Double
            If LTUBO Is Nothing Then
                qtd = 1
            Else
                qtd = LTUBO(I).Length2D
            End If

            If get_lista.Contains(nome) Then
                ' LISTA is a structure, so the item comes back as a copy; the updated copy must
                ' replace the stored one under the same key or the new total is lost.
                Dim p As LISTA = get_lista.Item(nome)
                p.QTD += qtd
                get_lista.Remove(nome)
                get_lista.Add(p, nome)
            Else
                Dim p As New LISTA
                p.NOME = PARTLIST.Item(r.PF).SizeFilters.Item(r.SF).Name
                p.QTD = qtd
                p.SF = LOBJ(I).SF
                p.PF = LOBJ(I).PF
                get_lista.Add(p, nome)

            End If
            I += 1
        Next
    End Function

    ''' <summary>
    ''' Returns {family index, size filter index} into PARTLIST for the family whose Guid equals the
    ''' part's PrtID. Within that family, size filters are compared on parameters chosen by the
    ''' GUID, all converted to SI. When those parameters differ, the part's PrtSN is compared with
    ''' the filter name. Only the first family with that GUID is searched. An exception on any
    ''' filter, or no match, returns Nothing. A parameter missing on both sides reads as -1 on each,
    ''' so the two count as equal.
    ''' </summary>
    Public Function is_in_partlist(ByVal obj As IAeccPipeNetworkPart) As Integer()

        Dim prtid As String = obj.PartDataRecord.Find("PrtID").Tag
        Dim I As Integer
        Dim I2 As Integer

        Dim IDTABELA As String = GPPS(INIFILE, "GUIDS", prtid, "OBJ,OBJ,OBJ").Replace(" ", "").Split(",")(0)

        For Each fam As AeccPartFamily In PARTLIST
            I2 = 0
            If fam.Guid = prtid Then
                For Each F As AeccPartSizeFilter In fam.SizeFilters
                    Try

                        Select Case prtid
                            Case "C71BCD45-9DB0-468E-8A26-D364D8AF42BD", "68D9BC69-72CF-40EE-A969-E18080A44E4E", "0C89BE72-828C-4BD8-BBFC-B8A35F9F561A"
                                If get_param_SI(obj, "PID", -1) <> get_param_SI(F, "PID", -1) Then
                                    GoTo confereNome
                                End If
                                is_in_partlist = {I, I2}
                                Exit Function

                            Case "E0156B07-4726-443F-88E5-F725B7B37798", "E0156B07-4726-443F-88E5-F725B7B32298"
                                If get_param_SI(obj, "PIH", -1) = get_param_SI(F, "PIH", -1) And get_param_SI(obj, "PIW", -1) = get_param_SI(F, "PIW", -1) Then
                                    is_in_partlist = {I, I2}
                                    Exit Function
                                Else
                                    GoTo confereNome
                                End If

                            Case "6F5A2706-9B15-405D-87F3-36EB5A68FDB4", "DD578D66-4965-4650-9FF0-6EF96C707F50"
                                If get_param_SI(obj, "SBSW", -1) <> get_param_SI(F, "SBSW", -1) Then
                                    GoTo confereNome
                                End If
                                is_in_partlist = {I, I2}
                                Exit Function

                            Case "FDA76CB5-8CB6-4CD0-93C6-2F888139B47A"
                                If get_param_SI(obj, "SID", -1) <> get_param_SI(F, "SID", -1) Then
                                    GoTo confereNome
                                End If
                                is_in_partlist = {I, I2}
                                Exit Function

                            Case Else
                                ' Unlike the cases above, a mismatch here simply falls through to
                                ' the name comparison below.
                                If get_param_SI(obj, "SIL", -1) = get_param_SI(F, "SIL", -1) And get_param_SI(obj, "SIW", -1) = get_param_SI(F, "SIW", -1) Then
                                    is_in_partlist = {I, I2}
                                    Exit Function
                                End If
                        End Select

confereNome:
                        ' Fallback when the parameters disagree: the part's size name (PrtSN) must
                        ' equal the size filter's name exactly.
                        If obj.PartDataRecord.Find("PrtSN").Tag = F.Name Then
                            is_in_partlist = {I, I2}
                            Exit Function
                        End If


                    Catch
                        is_in_partlist = Nothing
                        Exit Function
                    End Try
                    I2 += 1
                Next
                GoTo final
            End If
            I += 1
        Next

final:

        is_in_partlist = Nothing

    End Function


    ''' <summary>
    ''' A COM handle is a hex string, for example "2A3", which parses to 675 and is looked up in the
    ''' active document's database as an ObjectId.
    ''' </summary>
    Public Function AcadObjectToObjectID(ByVal obj As AcadObject) As ObjectId
        Dim intHandle As Long = Long.Parse(obj.Handle, Globalization.NumberStyles.HexNumber)
        Dim objHandle As Handle = New Handle(intHandle)
        AcadObjectToObjectID = Application.DocumentManager.MdiActiveDocument.Database.GetObjectId(False, objHandle, 0)
    End Function
    ''' <summary>
    ''' Among the alignments in s2 for which a station and offset can be computed at the structure's
    ''' position, picks the one with the smallest absolute offset. Ties keep the first alignment
    ''' found. When no offset is below 100000, the result is Nothing.
    ''' </summary>
    Public Function get_nearst_align(ByVal pv As AeccStructure, ByVal s2 As AcadSelectionSet, ByVal redef As Boolean) As AeccAlignment
        'encontra o alinhamento mais próximo só se ainda não existe ou se for redefinição
        If Not redef And pv.Alignment IsNot Nothing Then
            get_nearst_align = pv.Alignment
        Else
            Dim minoff As Double = 100000
            Dim al As AeccAlignment
            For Each y As AeccAlignment In s2
                Dim station As Double
                Dim off As Double
                If (y.StationOffsetEx(pv.Position.X, pv.Position.Y, 0.0001, station, off) = AeccAlignmentReturnValue.aeccTrue) Then
                    If Math.Abs(off) < minoff Then
                        minoff = Math.Abs(off)
                        al = y
                    End If
                End If
            Next
            get_nearst_align = al
        End If
    End Function

    ''' <summary>
    ''' If the menu group is not loaded, the routine returns silently. Only the first popup menu and
    ''' the first toolbar are relabelled: an item tagged "ID12" gets H(12) as its help string.
    ''' </summary>
    Public Sub seta_menu_lang()
        Dim mg As AcadMenuGroup
        Try
            mg = AcadApp.MenuGroups.Item("C3DRENESG")
        Catch : Exit Sub
        End Try

        For Each pu As AcadPopupMenuItem In mg.Menus.Item(0)
            If pu.TagString <> "" Then
                pu.HelpString = H(CInt(pu.TagString.Replace("ID", "")))
            End If
        Next


        For Each pu As AcadToolbarItem In mg.Toolbars.Item(0)
            If pu.TagString <> "" Then
                pu.HelpString = H(CInt(pu.TagString.Replace("ID", "")))
            End If
        Next

    End Sub


    Public Sub logme(ByVal str As String)

        AcadApp.ActiveDocument.Utility.Prompt(vbCrLf & str)
    End Sub


    ''' <summary>
    ''' The first two passes prefix "_" to every pipe and structure name, so the new numeric names
    ''' cannot collide with names already in use. Each pipe in lst then becomes ".n" and its start
    ''' structure "n", where n = index + IINI. With 3 pipes and IINI 1, the pipes become .1 to .3
    ''' and their start structures 1 to 3. The end structure of the last pipe becomes 4. Cancelling
    ''' part way leaves the names partly prefixed.
    ''' </summary>
    Public Sub renumera_rede(ByVal lst() As AeccPipe)
        Dim pmeter As New MyProgressMeter
        pmeter.seta_params(NET.Pipes.Count + NET.Structures.Count, H(1))
        Dim p As AeccPipe
        For Each p In NET.Pipes
            p.Name = "_" & p.Name
            If pmeter.count_and_cancel() Then Exit Sub
        Next

        Dim pv As AeccStructure
        For Each pv In NET.Structures
            pv.Name = "_" & pv.Name
            If pmeter.count_and_cancel Then Exit Sub
        Next

        pmeter.seta_params(UBound(lst), H(2))
        Dim IINI As Short
        Dim NxData() As Short
        Dim XData() As Object
        ' Item 1 of the network's C3DRENESG_NUM XData holds the first number to use; without that
        ' XData, numbering starts at 1.
        NET.GetXData("C3DRENESG_NUM", NxData, XData)
        If NxData IsNot Nothing Then
            IINI = XData(1)
        Else
            IINI = 1
        End If


        Dim i As Integer
        For i = 0 To UBound(lst)
            p = lst(i)
            NOMEIA_PV(p.StartStructure, i, IINI)
            p.Name = "." & (i + IINI)
            Dim prtid As String = p.PartDataRecord.Find("PrtID").Tag
            If OVERRRIDEDESCRIPTION Then
                p.Description = GET_GID_PROP(prtid, "DESC")
            End If
            Try
                p.Style = PipeApp.ActiveDocument.PipeStyles.ITEM(GET_GID_PROP(prtid, "STYLE"))

            Catch

            End Try
            p.Update()
            If pmeter.count_and_cancel Then Exit Sub
        Next
        ' After the For loop, i equals UBound(lst) + 1, so the final downstream structure takes
        ' the next number after the last pipe's.
        NOMEIA_PV(p.EndStructure, i, IINI)
        pmeter.fim()
    End Sub

    ''' <summary>
    ''' Accepts either separator. When both are present, the one appearing first is taken as the
    ''' thousands separator and dropped: "1,234.5" and "1.234,5" give "1234.5". A lone comma
    ''' becomes a dot: "2,5" gives "2.5". Unparsable text gives 0.
    ''' </summary>
    Public Function cdbl2(ByVal str As String) As Double
        If str.IndexOf(",") >= 0 And str.IndexOf(".") >= 0 Then
            If str.IndexOf(",") < str.IndexOf(".") Then
                str = str.Replace(",", "")
            Else
                str = str.Replace(".", "").Replace(",", ".")
            End If
        ElseIf str.IndexOf(",") >= 0 Then
            str = str.Replace(",", ".")
        End If

        Try
            ' CDbl follows the current culture. If "0.1" parses as 0.1, the culture uses a dot for
            ' decimals and str is parsed as it stands; otherwise the dots are turned back into
            ' commas, so "2.5" is read as "2,5".
            If CDbl("0.1") = 0.1 Then
                cdbl2 = CDbl(str)
            Else
                cdbl2 = CDbl(str.Replace(".", ","))
            End If

        Catch
            cdbl2 = 0
        End Try
    End Function

    ''' <summary>
    ''' The user picks two network parts, and the shortest path between them in their common network
    ''' is returned as ObjectIds. Cancelling either pick, parts from different networks, or no path
    ''' gives Nothing.
    ''' </summary>
    Public Function get_objectts_bettwen() As ObjectId()
        Dim Ed As Editor = Application.DocumentManager.MdiActiveDocument.Editor
        Dim vla1 As IAeccPipeNetworkPart = selecione_coletor()

        If vla1 Is Nothing Then Return Nothing
        Dim vla2 As IAeccPipeNetworkPart = selecione_coletor()
        If vla2 Is Nothing Then Return Nothing
        Dim n1, n2 As AeccPipeNetwork
        n1 = get_network(vla1)
        n2 = get_network(vla2)

        If n1.ObjectID <> n2.ObjectID Then
            Ed.WriteMessage(vbCrLf & H(248)) 'elementos em rededes diferentes
            Return Nothing
        End If

        Dim lstobjs() As IAeccPipeNetworkPart
        Dim cost As Double
        n1.FindShortestNetworkPath(vla1, vla2, lstobjs, cost)

        If lstobjs Is Nothing Then
            Ed.WriteMessage(vbCrLf & H(249)) 'não encontrei caminho
            Return Nothing
        End If

        ' The path array is grown by one slot and the second picked part is placed last.
        ReDim Preserve lstobjs(lstobjs.Length)
        lstobjs(lstobjs.Length - 1) = vla2

            Dim lstid(lstobjs.Length - 1) As ObjectId
            For i = 0 To lstobjs.Length - 1
                lstid(i) = AcadObjectToObjectID(lstobjs(i))
            Next
        get_objectts_bettwen = lstid

    End Function


    ''' <summary>
    ''' Reads the SharedContentPath value from the first subkey under the active profile's
    ''' Preferences key whose name contains "AeccUiNetwork". The text after the last backslash is
    ''' dropped, so "C:\Cat\Metric" becomes "C:\Cat", and find_xml_of_PrtID then searches that
    ''' folder's subfolders.
    ''' </summary>
    Public Sub set_SharedContentPath()

        Dim currprofile As String = AcadApp.Preferences.Profiles.ActiveProfile
        Dim strKEY As String = SystemObjects.DynamicLinker.ProductKey & "\Profiles\" & currprofile & "\Preferences\"
        For Each sK In Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKEY).GetSubKeyNames
            If sK.IndexOf("AeccUiNetwork") >= 0 Then
                strKEY &= sK
                Exit For
            End If
        Next

        SharedContentPath = CStr(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKEY).GetValue("SharedContentPath"))
        SharedContentPath = Mid(SharedContentPath, 1, SharedContentPath.LastIndexOf("\"))

    End Sub


    ''' <summary>
    ''' Streams each .apc file in the immediate subfolders of SharedContentPath. The first attribute
    ''' named id equal to PartID arms a flag, and the next xlink:href attribute whose value contains
    ''' ".XML" past its first character gives the result. That href is joined to the subfolder path.
    ''' The search stops at the first hit; otherwise Nothing is returned.
    ''' </summary>
    Public Function find_xml_of_PrtID(ByVal PartID As String) As String

        Dim direct As New DirectoryInfo(SharedContentPath)


        Dim coleta As String = Nothing
        For Each di As DirectoryInfo In direct.GetDirectories
            Dim files() As FileInfo = di.GetFiles("*.apc")
            If files.Length > 0 Then
                For Each f As FileInfo In files
                    Dim xmlReader As New Xml.XmlTextReader(di.FullName & "\" & f.Name)
                    ' With no resolver, the reader does not fetch external DTDs or entities while
                    ' scanning.
                    xmlReader.XmlResolver = Nothing
                    Dim achou1 As Boolean = False
                    Dim achou2 As Boolean = False
                    While (xmlReader.Read())
                        If xmlReader.NodeType = XmlNodeType.Element AndAlso xmlReader.HasAttributes Then
                            While xmlReader.MoveToNextAttribute()

                                ' Exit While leaves only the attribute loop; achou1 stays set for
                                ' the rest of the file, so the href may come from a later element.
                                If xmlReader.Name = "id" And xmlReader.Value = PartID Then
                                    achou1 = True
                                    Exit While
                                ElseIf achou1 And xmlReader.Name = "xlink:href" And xmlReader.Value.ToString.ToUpper.IndexOf(".XML") > 0 Then
                                    achou2 = True
                                    coleta = di.FullName & "\" & xmlReader.Value
                                    GoTo final
                                End If
                            End While
                        End If
                    End While
final:
                    xmlReader.Close()

                    If achou2 Then Exit For

                Next
            End If

        Next
        find_xml_of_PrtID = coleta
    End Function

    ''' <summary>
    ''' Collects the text values after the element whose name attribute equals tab, until the next
    ''' Column end tag. Each value is parsed with cdbl2 and converted to metres using the unit
    ''' attribute. A table that is not found gives an empty array. A column declared with unit "mm"
    ''' and holding "300" gives 0.3.
    ''' </summary>
    Public Function read_table_xml_catalog(ByVal PXML As String, ByVal tab As String) As Double()

        Dim xmlReader As New Xml.XmlTextReader(PXML)
        xmlReader.XmlResolver = Nothing
        Dim achou As Boolean = False
        Dim result(-1) As Double
        Dim umedida As String = "m"
        Dim wunit As String = ""
        While (xmlReader.Read())
            Select Case xmlReader.NodeType
                Case XmlNodeType.Element
                    If xmlReader.HasAttributes Then
                        While xmlReader.MoveToNextAttribute()
                            If xmlReader.Name = "name" And xmlReader.Value = tab Then
                                achou = True
                            ElseIf xmlReader.Name = "unit" Then
                                ' wunit is kept from element to element, so a matching element
                                ' without its own unit attribute takes the unit last seen in the
                                ' file.
                                wunit = xmlReader.Value
                            End If
                        End While
                        If achou Then umedida = wunit
                    End If
                Case XmlNodeType.Text
                    If achou Then
                        ReDim Preserve result(UBound(result) + 1)
                        result(UBound(result)) = conv_to_SI(cdbl2(xmlReader.Value), umedida)
                    End If
                Case XmlNodeType.EndElement
                    If xmlReader.Name = "Column" Then achou = False

            End Select

        End While
        xmlReader.Close()
        read_table_xml_catalog = result
    End Function

    ''' <summary>
    ''' obj is late bound, so parts and size filters both work as long as they expose
    ''' PartDataRecord. A missing tag or a non-numeric value returns defaultval. Parsing uses the
    ''' culture-dependent CDbl, not cdbl2.
    ''' </summary>
    Public Function get_param_SI(ByVal obj As Object, ByVal tagname As String, ByVal defaultval As Double) As Double

        Try
            Dim c1 As Double = CDbl(obj.PartDataReCORd.Find(tagname).Tag)
            Dim u As String = obj.PartDataReCORd.Find(tagname).Units
            get_param_SI = conv_to_SI(c1, u)
        Catch
            get_param_SI = defaultval
        End Try

    End Function


    ''' <summary>
    ''' Unknown or empty unit names leave the value unchanged; 2 ft gives 0.6096 and 300 mm gives
    ''' 0.3.
    ''' </summary>
    Public Function conv_to_SI(ByVal valor As Double, ByVal unidade As String) As Double
        Select Case unidade
            Case "m", "meter"
                conv_to_SI = valor
            Case "mm", "millimeter"
                conv_to_SI = valor / 1000
            Case "cm", "centimeter"
                conv_to_SI = valor / 100
            Case "in", "inch"
                conv_to_SI = valor * (25.4 / 1000)
            Case "ft", "feet"
                conv_to_SI = valor * (304.8 / 1000)
            Case Else
                conv_to_SI = valor
        End Select

    End Function

    ''' <summary>
    ''' Replaces the family and size of selected parts of one kind with the size chosen in the
    ''' SUBSTPV dialog. When the selection mixes PrtIDs, a keyword prompt decides whether to touch
    ''' only parts sharing the PrtID of a sample pick, or all of them. Each part is replaced in its
    ''' own network, so subst_pv and subst_tb first try an in-place swap.
    ''' </summary>
    Public Sub do_subst_obj(ByVal tipo As String)

        Dim WPR(2) As Double
        Dim prtend As IAeccPipeNetworkPart
        Dim ss2 As AcadSelectionSet = get_selectionset(tipo, H(5), "C3DREN_SELECTION")
        If ss2.Count = 0 Then Exit Sub
        Dim col As Collection = New Collection

        Dim PRTID As String
        For Each s As IAeccPipeNetworkPart In ss2
            PRTID = s.PartDataRecord.Find("PrtID").Tag
            If Not col.Contains(PRTID) Then
                col.Add(PRTID, PRTID)
                ' Two distinct PrtIDs are enough to know the selection is mixed, so scanning stops
                ' there.
                If col.Count > 1 Then Exit For
            End If
        Next

        Dim msg2 As String
        If USEFILTRO Then msg2 = H(242) Else msg2 = H(243)
        Dim PRTID_AMOSTRA As String
        If col.Count > 1 Then
            AcadApp.ActiveDocument.Utility.InitializeUserInput(0, H(242) & " " & H(243))
            Try
                PRTID = AcadApp.ActiveDocument.Utility.GetKeyword(vbCrLf & H(252) & " <" & H(242) & " " & H(243) & "> [" & msg2 & "]") '"Diferentes tipos de elementos foram encontrados." & vbLf & vbCrLf & "Deseja Continuar?"
            Catch
                Exit Sub
            End Try
            ' An empty reply (Enter) accepts the bracketed default, which is the choice stored in
            ' USEFILTRO from the previous run.
            If PRTID = "" Then PRTID = msg2
            USEFILTRO = (PRTID = H(242))
            If USEFILTRO Then
                'ENTAO PRECISO OBTER UMA AMOSTRA PARA COMPARAçãO
                Try
                    AcadApp.ActiveDocument.Utility.GetEntity(prtend, WPR, H(30)) 'mensagem na barra de status (escolha a sáida)
                    PRTID_AMOSTRA = prtend.PartDataRecord.Find("PrtID").Tag
                Catch
                    logme(H(7)) 'cancelado pelo usuario
                    Exit Sub
                End Try
            End If
        End If

        Dim cat As AeccPipeNetworkDomain
        If tipo = "AECC_STRUCTURE" Then cat = AeccPipeNetworkDomain.aeccStructureDomain Else cat = AeccPipeNetworkDomain.aeccPipeDomain

        Dim frm As New SUBSTPV(cat, Nothing)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The chosen tree node's parent Tag indexes a collection held in the grandparent's Tag
            ' to give the family, and the node's own Tag indexes that family's size filters.
            Dim PARTFAmily As AeccPartFamily = frm.ESCOLHIDO.Parent.Parent.Tag.item(frm.ESCOLHIDO.Parent.Tag)
            Dim PARTF As AeccPartSizeFilter = PARTFAmily.SizeFilters.Item(frm.ESCOLHIDO.Tag)
            Dim GIDNEW As String = PARTFAmily.Guid
            Dim pmeter As New MyProgressMeter
            pmeter.seta_params(ss2.Count, H(8))
            For Each s As IAeccPipeNetworkPart In ss2
                If pmeter.count_and_cancel Then Exit For
                If col.Count > 1 And USEFILTRO Then
                    If s.PartDataRecord.Find("PrtID").Tag <> PRTID_AMOSTRA Then GoTo proximo
                End If
                NET = get_network(s)
                If tipo = "AECC_STRUCTURE" Then
                    subst_pv(s, GIDNEW, NET, PARTF)
                Else
                    subst_tb(s, GIDNEW, NET, PARTF)
                End If
proximo:
            Next
            pmeter.fim()

        End If
    End Sub

    ''' <summary>
    ''' Moves structures first, then pipes, into rededestino by recreating each part with the family
    ''' and size that is_in_partlist finds for it. Parts whose network already has the destination's
    ''' name are skipped. A part missing from PARTLIST is logged and makes the result False.
    ''' Cancelling exits with the Boolean default, False.
    ''' </summary>
    Public Function move_pipes_and_structures(ByVal rededestino As AeccPipeNetwork, ByVal sspvs As Object, ByVal sstubos As Object) As Boolean
        Dim sem_problemas As Boolean = True


        Dim PARTFAmily As AeccPartFamily
        Dim IDXS() As Integer
        Dim pf As AeccPartSizeFilter

        Dim N As Integer = sspvs.Count
        Dim N2 As Integer = sstubos.Count
        Dim pmeter As New MyProgressMeter
        pmeter.seta_params(N, H(10))

        For Each s As AeccStructure In sspvs
            If pmeter.count_and_cancel Then Exit Function

            If get_network(s).Name <> rededestino.Name Then

                IDXS = is_in_partlist(s)
                If IDXS Is Nothing Then
                    logme(String.Format(H(11), s.Name))
                    sem_problemas = False
                Else
                    PARTFAmily = PARTLIST.Item(IDXS(0))
                    pf = PARTFAmily.SizeFilters.Item(IDXS(1))
                    subst_pv(s, PARTFAmily.Guid, rededestino, pf)
                End If
            End If
        Next
        pmeter.seta_params(N2, H(12))
        For Each s As AeccPipe In sstubos
            If pmeter.count_and_cancel Then Exit Function
            If get_network(s).Name <> rededestino.Name Then
                IDXS = is_in_partlist(s)
                If IDXS Is Nothing Then
                    logme(String.Format(H(13), s.Name))
                    sem_problemas = False
                Else
                    PARTFAmily = PARTLIST.Item(IDXS(0))
                    pf = PARTFAmily.SizeFilters.Item(IDXS(1))
                    subst_tb(s, PARTFAmily.Guid, rededestino, pf)
                End If
            End If
        Next
        pmeter.fim()
        Return sem_problemas
    End Function


    ''' <summary>
    ''' Within the same network, the family and size are swapped in place and the description
    ''' restored. If that swap throws, or the networks differ, a new structure is built in
    ''' rededestino at the old position and rotation. Its properties, XData and custom parameters
    ''' are copied, and when the network is the same the pipes are moved over. Finally the old
    ''' structure is removed and the new one takes its name. A failed Add logs and returns Nothing.
    ''' </summary>
    Public Function subst_pv(ByVal oldpv As AeccStructure, ByVal gidnew As String, ByVal rededestino As AeccPipeNetwork, ByVal sf As AeccPartSizeFilter) As AeccStructure
        Dim re As AeccPipeNetwork = get_network(oldpv)
        Dim mesmarede As Boolean = (re.ObjectID = rededestino.ObjectID)
        Dim newpv As AeccStructure

        Try
            If mesmarede Then
                ' Since we are using Description as one of my parameter to populate my query filter we are losing the field values everytime after swap.
                Dim desc As String = oldpv.Description

                oldpv.SwapPartFamilyAndSize(gidnew, sf)
                oldpv.Description = desc
                subst_pv = oldpv
                Exit Function
            End If

        Catch

        End Try


        Dim newname As String

        With oldpv
            newname = .Name
            Dim pos() As Double = {.Position.X, .Position.Y, .Position.Z}

            'ja temos a posição e o nome vamos criar o outro pv com a mesma partid que isto
            Try
                newpv = rededestino.Structures.Add(gidnew, sf, pos, .Rotation)
            Catch

                logme(String.Format(H(3), gidnew, oldpv.Name))
                subst_pv = Nothing
                Exit Function
            End Try

            ' Items from 1 onward in the DREN_4 XData are handles of drawing objects. Each of
            ' those objects is given DREN_4 XData holding the new structure's handle, the form
            ' selecione_coletor reads back. Handles that cannot be resolved are skipped. RALROVO_4
            ' data is copied unchanged.
            Dim xTYPE As Short()
            Dim xvalue As Object()
            .GetXData("DREN_4", xTYPE, xvalue)

            If xTYPE IsNot Nothing Then

                newpv.SetXData(xTYPE, xvalue)
                Dim i As Integer
                For i = 1 To UBound(xvalue)
                    Try
                        AcadApp.ActiveDocument.HandleToObject(xvalue(i)).SetXData(New Short() {1001, 1005}, New Object() {"DREN_4", newpv.Handle})
                    Catch
                    End Try
                Next
            Else
                .GetXData("RALROVO_4", xTYPE, xvalue)
                If xvalue IsNot Nothing Then
                    newpv.SetXData(xTYPE, xvalue)
                End If
            End If
        End With


        With newpv
            .Surface = oldpv.Surface
            .ControlSumpBy = oldpv.ControlSumpBy
            .Alignment = oldpv.Alignment
            .Rotation = oldpv.Rotation
            .Description = oldpv.Description
            .AutomaticRimSurfaceAdjustment = oldpv.AutomaticRimSurfaceAdjustment
            .RimElevation = oldpv.RimElevation
            .SumpElevation = oldpv.SumpElevation


            ' get_param_SI gives 0 when the old structure lacks a parameter, and that 0 is what
            ' gets written to the new one.
            set_param_si(newpv, "CoefC", get_param_SI(oldpv, "CoefC", 0))
            set_param_si(newpv, "CoefTC", get_param_SI(oldpv, "CoefTC", 0))
            set_param_si(newpv, "CIni", get_param_SI(oldpv, "CIni", 0))
            set_param_si(newpv, "TbTp", get_param_SI(oldpv, "TbTp", 0))

            Try
                ' A resize failure is only logged; the replacement continues with the copied
                ' elevations.
                .ResizeJunctionStructureByRimAndSumpElevations(gidnew, .RimElevation, .SumpElevation)
            Catch
                logme(String.Format(H(246), .Name))
            End Try

            ' The pipes are moved to the new structure before the old one is removed, so the
            ' connections are carried over.
            If mesmarede Then disconnect_old_connect_new(oldpv, newpv) 'se é na mesma rede então que passe as conexões todas

            ' The old part is removed by name from its own network first, freeing the name so the
            ' next line can give it to the new structure.
            re.Structures.Remove(newname)
            re.Update()
            newpv.Name = newname

        End With
        subst_pv = newpv

    End Function
    ''' <summary>
    ''' Same pattern as subst_pv for pipes: an in-place swap within one network, otherwise a new
    ''' pipe between the old start and end points in rededestino. Five hydraulic parameters, the
    ''' surface and the layer are copied. In the same network each end structure is connected to the
    ''' new pipe and then released from the old one, each step in its own Try so one failing end
    ''' does not block the other.
    ''' </summary>
    Public Function subst_tb(ByVal tuboold As AeccPipe, ByVal gidnew As String, ByVal rededestino As AeccPipeNetwork, ByVal sf As AeccPartSizeFilter) As AeccPipe
        Dim re As AeccPipeNetwork = get_network(tuboold)

        Dim mesmarede As Boolean = (re.ObjectID = rededestino.ObjectID)
        Dim newtubo As AeccPipe

        Try
            If mesmarede Then
                tuboold.SwapPartFamilyAndSize(gidnew, sf)

                subst_tb = tuboold
                Exit Function
            End If
        Catch
        End Try

        Dim newname As String

        With tuboold
            newname = .Name
            Dim P1() As Double = {.StartPoint.X, .StartPoint.Y, .StartPoint.Z}
            Dim P2() As Double = {.EndPoint.X, .EndPoint.Y, .EndPoint.Z}


            Try
                newtubo = rededestino.Pipes.Add(gidnew, sf, P1, P2)
            Catch

                ' Err.Description still holds the message of the exception from Pipes.Add, and it
                ' is shown ahead of the localized text.
                logme(String.Format(Err.Description & vbCrLf & H(4), gidnew))

                subst_tb = Nothing
                Exit Function
            End Try


            set_param_si(newtubo, "nManning", get_param_SI(tuboold, "nManning", 0))
            set_param_si(newtubo, "Lamina", get_param_SI(tuboold, "Lamina", 0))
            set_param_si(newtubo, "Coef", get_param_SI(tuboold, "Coef", 0))
            set_param_si(newtubo, "Qesc", get_param_SI(tuboold, "Qesc", 0))
            set_param_si(newtubo, "Deg", get_param_SI(tuboold, "Deg", 0))

            newtubo.Surface = .Surface
            newtubo.Layer = .Layer


            If mesmarede Then
                With tuboold
                    Try
                        .StartStructure.ConnectToPipe(newtubo, AeccPipeConnectorPos.aeccPipeStart)
                    Catch
                    End Try

                    Try
                        .StartStructure.Disconnect(tuboold)
                    Catch
                    End Try

                    Try
                        .EndStructure.ConnectToPipe(newtubo, AeccPipeConnectorPos.aeccPipeEnd)
                    Catch
                    End Try
                    Try
                        .EndStructure.Disconnect(tuboold)
                    Catch
                    End Try


                End With
            End If

            re.Pipes.Remove(newname)
            newtubo.Name = newname

        End With
        subst_tb = newtubo

    End Function

    ''' <summary>
    ''' Localized string n, read from "&lt;PASTA&gt;&lt;CURRLANG&gt;.lang" in the section named
    ''' CURRLANG under key n. With CURRLANG "EN" it reads key "30" of [EN] in EN.lang, and a missing
    ''' key returns "".
    ''' </summary>
    Public Function H(ByVal n As Integer) As String
        Return GPPS(PASTA & CURRLANG & ".lang", CURRLANG, n.ToString, "")
    End Function




    ''' <summary>
    ''' For each pipe connected to pvold, finds which end of the pipe is attached to pvold,
    ''' disconnects it, and connects that same end to novopv. A pipe whose ends do not point at
    ''' pvold is only disconnected. Each failure is logged and the loop continues.
    ''' </summary>
    Public Sub disconnect_old_connect_new(ByVal pvold As AeccStructure, ByVal novopv As AeccStructure)
        Dim i As Integer = 0

        Dim I2 As Integer = 0
        Dim achou As Boolean

        Dim L As Integer = pvold.ConnectedPipesCount

        ' ConnectedPipe is always read at index i, and i stays 0 after a successful read.
        ' Disconnecting a pipe from pvold shifts the remaining ones down, so index 0 yields the
        ' next pipe. i only moves past an index that could not be read. I2 counts the pipes
        ' handled or skipped against L, which is taken before any disconnect.
        Do While I2 < L 'não foi processado ou não é cavalete
            achou = False
            Dim T As AeccPipe
            Try
                T = pvold.ConnectedPipe(i)
            Catch EX As Exception
                logme(Err.Description)
                i += 1
                I2 += 1
                Continue Do
            End Try
            I2 += 1
            Dim connpv As AeccStructure
            'Para saber se está entrando, como?
            connpv = T.StartStructure
            Dim ORIENT As AeccPipeConnectorPos
            If Not connpv Is Nothing Then
                If connpv.ObjectID = pvold.ObjectID Then
                    achou = True
                    ORIENT = AeccPipeConnectorPos.aeccPipeStart
                End If
            End If


            If Not achou Then
                connpv = T.EndStructure
                If Not connpv Is Nothing Then
                    If connpv.ObjectID = pvold.ObjectID Then
                        achou = True
                        ORIENT = AeccPipeConnectorPos.aeccPipeEnd
                    End If
                End If
            End If
            Try
                pvold.Disconnect(T)
            Catch
                logme(String.Format(H(14), T.Name, pvold.Name))
            End Try
            If achou Then
                Try
                    novopv.ConnectToPipe(T, ORIENT)
                    logme(String.Format(H(15), T.Name, novopv.Name))
                Catch
                    logme(String.Format(H(245), T.Name, novopv.Name, ORIENT))
                End Try
            End If
        Loop


    End Sub

    ''' <summary>
    ''' Builds the platform string from the entry whose position matches the platform's major.minor
    ''' version in the parallel string array, then returns the licence object's own validation
    ''' result.
    ''' </summary>
    Public Function Verificar_Lic() As Boolean
        Dim elic As tbn2net.Utils5.Licence2 = New tbn2net.Utils5.Licence2
        elic.lang = tbn2net.Utils5.GERAL.LANG
        elic.Plataforma = "Civil3D_" & (New Integer() {2008, 2009, 2010})(Array.IndexOf(New String() {"17.1", "17.2", "18.0"}, Application.Version.Major & "." & Application.Version.Minor))
        elic.Progid = "C3DRENESG"
        elic.versao = 2510
        Return elic.Valida
    End Function

    ''' <summary>
    ''' The named selection set is deleted and recreated on each call, so earlier contents and name
    ''' clashes cannot carry over. Group code 0 filters on entity type (for example
    ''' "AECC_STRUCTURE"), and an empty pick returns an empty set.
    ''' </summary>
    Public Function get_selectionset(ByVal tipo As String, ByVal msg As String, ByVal sname As String) As AcadSelectionSet
        Dim ed As Editor = Application.DocumentManager.MdiActiveDocument.Editor

        Try
            get_selectionset = AcadApp.ActiveDocument.SelectionSets.Item(sname)
            get_selectionset.Delete()
        Catch
        End Try

        get_selectionset = AcadApp.ActiveDocument.SelectionSets.Add(sname)
        get_selectionset.Clear()
        ed.WriteMessage(vbCrLf & msg)
        get_selectionset.SelectOnScreen(New Short() {0}, New Object() {tipo})
    End Function

    Public Sub NOMEIA_PV(ByVal PV As AeccStructure, ByVal I As Integer, ByVal INI As Integer)

        ' I + INI is an integer sum converted to text, so I = 2 and INI = 1 name the structure
        ' "3".
        PV.Name = (I + INI)
        Dim prtid As String = PV.PartDataRecord.Find("PrtID").Tag
        If OVERRRIDEDESCRIPTION Then
            PV.Description = GET_GID_PROP(prtid, "DESC")
        End If
        Try
            ' A style name missing from the INI file or the drawing raises an exception here,
            ' which is ignored, and the current style is kept.
            PV.Style = PipeApp.ActiveDocument.StructureStyles.ITEM(GET_GID_PROP(prtid, "STYLE"))

        Catch

        End Try
        PV.Update()

    End Sub

    ''' <summary>
    ''' obj is late bound; any object with GetBoundingBox can be zoomed to, and failures are
    ''' reported in a message box.
    ''' </summary>
    Public Sub zoomobj(ByVal obj)
        Dim minpt As Object
        Dim maxpt As Object
        Try
            obj.GetBoundingBox(minpt, maxpt)
            AcadApp.ZoomWindow(minpt, maxpt)
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Validates NET and returns its outlet. Stage 1 requires every pipe to have two distinct end
    ''' structures. Stage 2 uses get_pipe_out to require that no structure connects to a pipe of
    ''' another network, has more than one outgoing pipe, or is a second structure with none. The
    ''' single structure with no outgoing pipe is returned, or Nothing if there is none. Any failure
    ''' zooms to the offending part, shows a message and returns Nothing.
    ''' </summary>
    Public Function GET_LAST_PV(ByVal obj As IAeccPipeNetworkPart) As AeccStructure
        Dim pmeter As New MyProgressMeter
        If NET.Pipes.Count = 0 Then
            MsgBox(H(21))
            GET_LAST_PV = Nothing
            Exit Function
        End If

        pmeter.seta_params(NET.Pipes.Count, H(22)) 'ETAPA 1
        Dim p As AeccPipe
        Dim pvfim1, pvini As AeccStructure
        For Each p In NET.Pipes
            pvfim1 = p.EndStructure
            pvini = p.StartStructure
            If pvfim1 Is Nothing Then
                MsgBox(String.Format(H(23), p.Name))
                zoomobj(p)
                pmeter.fim()
                GET_LAST_PV = Nothing
                Exit Function
            End If

            If pvini Is Nothing Then
                MsgBox(String.Format(H(24), p.Name))
                pmeter.fim()
                zoomobj(p)

                GET_LAST_PV = Nothing
                Exit Function
            End If

            If pvfim1.ObjectID = pvini.ObjectID Then
                MsgBox(String.Format(H(25), p.Name))
                pmeter.fim()
                zoomobj(p)
                GET_LAST_PV = Nothing
                Exit Function
            End If
            If pmeter.count_and_cancel Then
                GET_LAST_PV = Nothing
                Exit Function
            End If
        Next


        'ETAPA 2

        Dim PV1, PVFIM As AeccStructure
        Dim jatem As Boolean = False
        pmeter.seta_params(NET.Structures.Count, H(26))
        For Each PV1 In NET.Structures
            ' get_pipe_out fills p with the outgoing pipe; a read failure inside it throws, which
            ' this loop does not catch.
            Select Case get_pipe_out(PV1, p)
                Case -1
                    zoomobj(PV1)
                    MsgBox(String.Format(H(27), p.Name, PV1.Name))
                    pmeter.fim()
                    GET_LAST_PV = Nothing
                    Exit Function
                Case 0
                    If jatem Then
                        zoomobj(PV1)
                        MsgBox(String.Format(H(28), PV1.Name, PVFIM.Name))
                        pmeter.fim()
                        GET_LAST_PV = Nothing
                        Exit Function
                    Else
                        PVFIM = PV1
                        jatem = True
                    End If
                Case 1
                Case Else
                    zoomobj(PV1)
                    MsgBox(String.Format(H(29), PV1.Name))
                    pmeter.fim()
                    GET_LAST_PV = Nothing
                    Exit Function
            End Select

            If pmeter.count_and_cancel Then
                GET_LAST_PV = Nothing
                Exit Function
            End If
        Next

        pmeter.fim()
        GET_LAST_PV = PVFIM
    End Function


    ''' <summary>
    ''' Sorts an array of arrays in place, ascending by element (0) of each entry. Each pass runs
    ''' right to left, carrying the smallest value to the front, and passo skips the prefix already
    ''' settled. It stops after a pass with no swaps. For example, [[5],[2],[9]] becomes
    ''' [[2],[5],[9]] after one pass, and the second pass confirms it. The caller's array is the
    ''' same object that is returned.
    ''' </summary>
    Private Function BubbleSortArray(ByVal matriz As Object) As Object
        Dim esq As Long
        Dim dir As Long
        Dim passo As Long
        Dim troca As Boolean
        Dim aux As Object

        'Obtem os limites da matriz
        esq = CLng(LBound(matriz))
        dir = CLng(UBound(matriz))
        passo = 0
        'Ordena a matriz usando o Bubble Sort
        'Não trocar ainda
        troca = False

        'Trocar enquanto não estiver ordenada
        Do While (troca = False)
            'Trocar ainda
            troca = True
            For i = (dir - 1) To esq + passo Step -1
                If matriz(i + 1)(0) < matriz(i)(0) Then
                    ''Trocar ainda
                    troca = False
                    'Trocam de Array eles de posição.      
                    aux = matriz(i)
                    matriz(i) = matriz(i + 1)
                    matriz(i + 1) = aux
                End If
            Next
            passo += 1
        Loop

        'Retorna Valores
        Return matriz


    End Function

    Public Function get_pipes_in(ByVal pv As AeccStructure) As AeccPipe()        'retorna as tubucaes q se coenctam a ele com elevação bajo

        Dim NP As String = " "
        Dim tubos() As AeccPipe = Nothing
        Dim tubo As AeccPipe
        Dim I As Integer = 0
        Dim I2 As Integer = 0
        Dim L As Integer = 0
        With pv
            Do While I < .ConnectedPipesCount 'não foi processado ou não é cavalete
                Try
                    tubo = .ConnectedPipe(I2)
                    I += 1
                    If .ObjectID = tubo.EndStructure.ObjectID Then
                        ' NP is a space-delimited list of ObjectIDs seen so far: starting from "
                        ' ", id 123 is checked as " 123 " and NP becomes " 123 ", so a pipe
                        ' reported twice is kept once.
                        If NP.IndexOf(" " & tubo.ObjectID.ToString & " ") < 0 Then
                            NP &= tubo.ObjectID & " "
                            ReDim Preserve tubos(L)
                            tubos(L) = tubo
                            L += 1
                        End If
                    End If
                Catch

                End Try
                I2 += 1
            Loop
        End With
        Return tubos
    End Function


    ''' <summary>
    ''' Scans every pipe network in the drawing, checking Structures or Pipes depending on the
    ''' part's ObjectName, and returns the one holding the part's ObjectID, or Nothing.
    ''' </summary>
    Public Function get_network(ByVal vla As IAeccPipeNetworkPart) As AeccPipeNetwork

        Dim isstruct As Boolean = (vla.ObjectName = "AeccDbStructure")
        Dim objid As Long = vla.ObjectID

        For Each O As AeccPipeNetwork In PipeApp.ActiveDocument.PipeNetworks
            Dim l As Object
            If isstruct Then
                l = O.Structures
            Else
                l = O.Pipes
            End If

            For Each o2 In l
                If objid = o2.ObjectID Then
                    Return O
                End If
            Next
        Next


        Return Nothing
    End Function

    ''' <summary>
    ''' Turns whatever the user picks into a network part. Pipes and structures are returned as they
    ''' are; plan labels resolve through their pipe, their structure or their labeled object;
    ''' profile-view parts and their labels resolve to the model part. Text, polylines and hatches
    ''' resolve through the structure handle stored as item 1 of their DREN_4 XData, which subst_pv
    ''' keeps current. Cancelling, or any other pick, gives Nothing.
    ''' </summary>
    Public Function selecione_coletor() As IAeccPipeNetworkPart
        Dim doc As AcadDocument = AcadApp.ActiveDocument
        Dim ponto, ent As Object
        Dim xtipo, xvalor As Object
        Try
            doc.Utility.GetEntity(ent, ponto, H(30)) 'mensagem na barra de status (escolha a sáida)

        Catch
            Return Nothing
        End Try

        Dim tipo As Object = ent.ObjectName

        If tipo = "AeccDbPipe" OrElse tipo = "AeccDbStructure" Then
            selecione_coletor = ent
        Else

            If tipo = "AeccDbPipeLabel" Then
                Try
                    selecione_coletor = ent.pipe

                Catch
                    selecione_coletor = doc.ObjectIdToObject(ent.LabeledObject)
                End Try
            ElseIf tipo = "AeccDbStructureLabel" Then
                Try
                    selecione_coletor = ent.Structure

                Catch
                    selecione_coletor = doc.ObjectIdToObject(ent.LabeledObject)
                End Try

            ElseIf tipo = "AeccDbGraphProfileNetworkPart" OrElse tipo = "AeccDbGraphProfileNetworkPart" Then  '...AeccDbStructureProfileLabel, AeccDbPipeProfileLabel
                Try
                    selecione_coletor = ent.GetModelNetworkPart()
                Catch
                    selecione_coletor = Nothing : Exit Function
                End Try
            ElseIf tipo = "AeccDbStructureProfileLabel" OrElse tipo = "AeccDbPipeProfileLabel" Then
                Try
                    selecione_coletor = ent.ProfileNetworkPart.GetModelNetworkPart()
                Catch
                    selecione_coletor = Nothing : Exit Function
                End Try
            ElseIf tipo = "AcDbText" OrElse tipo = "AcDbPolyline" OrElse tipo = "AcDbHatch" Then 'DESENHO
                Try
                    ent.GetXData("DREN_4", xtipo, xvalor)
                    selecione_coletor = doc.HandleToObject(xvalor(1))
                Catch
                    selecione_coletor = Nothing
                End Try
                '***DEVE SER ROTULO , POLYLINE , HATCH
            Else
                logme(H(31)) 'escolha um coletor
                selecione_coletor = Nothing : Exit Function
            End If

        End If
    End Function
    ''' <summary>
    ''' Builds the upstream tree from LASTPV, sorts each level by its key, flattens it depth first
    ''' and reverses the result, so the outlet pipe ends up last. Outlet pipe A (length 10) fed by B
    ''' (5) and C (8) gives keys B 5 and C 8, so A has key 15; the flattened order A, B, C becomes
    ''' C, B, A.
    ''' </summary>
    Public Function get_calc_list(ByVal LASTPV As AeccStructure) As AeccPipe()

        get_calc_list = New AeccPipe() {}
        Dim ordenados = BubbleSortArray(do_lst(LASTPV))
        For Each p In ordenados
            do_lst2(p, get_calc_list)
        Next
        Array.Reverse(get_calc_list)

    End Function

    ''' <summary>
    ''' Pre-order append: the node's pipe z(1) goes first, then each child subtree in its stored
    ''' (sorted) order; lst2 is ByRef, so it grows through the recursion.
    ''' </summary>
    Private Sub do_lst2(ByVal z As Object, ByRef lst2() As AeccPipe)
        Dim po As Long = UBound(lst2) + 1
        ReDim Preserve lst2(po)
        lst2(po) = z(1)
        If z(2) Is Nothing Then Exit Sub
        Dim vla As Object
        For Each vla In z(2)
            do_lst2(vla, lst2)
        Next
    End Sub
    ''' <summary>
    ''' For each pipe flowing into pv, recurses to the pipe's start structure and stores {key, pipe,
    ''' sorted children}. The key is the pipe's 2D length plus the smallest child key, and a pipe
    ''' with no upstream pipes has its length as key. Returns Nothing when pv has no incoming pipes.
    ''' </summary>
    Private Function do_lst(ByVal pv As AeccStructure)
        Dim tubos As AeccPipe() = get_pipes_in(pv)
        If tubos Is Nothing Then do_lst = Nothing : Exit Function

        Dim R As Object() = New Object(UBound(tubos)) {}
        Dim I As Long = 0
        Dim elev As Double
        Dim lst2 As Object
        Dim tub As AeccPipe
        For Each tub In tubos
            lst2 = do_lst(tub.StartStructure)
            If lst2 Is Nothing Then elev = 0 : GoTo proximo

            lst2 = BubbleSortArray(lst2)

            elev = lst2(0)(0)
proximo:
            R(I) = New Object() {(tub.Length2D + elev), tub, lst2}
            I += 1
        Next
        do_lst = R
        'pega os tubos que se conectam a esta estrutura
    End Function

    ''' <summary>
    ''' Counts the connected pipes whose start structure is pv, leaving the last one found in tubo.
    ''' Networks are compared by name, and the first connected pipe from another network ends the
    ''' scan with -1. A pipe that cannot be read raises a new generic exception.
    ''' </summary>
    Public Function get_pipe_out(ByVal pv As AeccStructure, ByRef tubo As AeccPipe) As Integer

        'retorna 0 se encontrou apenas um tubo saindo e o tubo é passado poR REFERENCIA
        'retorna -1 falso se tiver o tubo de saida em outra rede
        'retorna 1 se for maior q 1
        'retorna erro se não achou tubo de saida

        Dim netname As String = get_network(pv).Name
        Dim T As AeccPipe
        Dim I As Long = 0
        Dim I2 As Long = 0
        Dim L As Long = 0
        With pv
            Do While I < .ConnectedPipesCount 'não foi processado ou não é cavalete
                Try
                    T = .ConnectedPipe(I2)

                    If .ObjectID = T.StartStructure.ObjectID Then
                        tubo = T
                        L += 1
                    End If

                    If get_network(T).Name <> netname Then
                        get_pipe_out = -1 : Exit Function
                    Else
                        I += 1

                    End If

                Catch
                    Throw New Exception
                End Try
                I2 += 1
            Loop
        End With
        get_pipe_out = L
    End Function

    ''' <summary>
    ''' Overload that writes to the add-in's INIFILE.
    ''' </summary>
    Public Function WPPS(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String) As Boolean
        Return WPPS(INIFILE, strSection, strKey, strValue)
    End Function

    Public Function WPPS(ByVal file As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String) As Boolean
        ' The API returns nonzero on success, which becomes True.
        If WritePrivateProfileStringA(strSection, strKey, strValue, file) > 0 Then
            WPPS = True
        Else
            WPPS = False
        End If
    End Function


    ''' <summary>
    ''' Reads into a 1024-character buffer and keeps only the characters the API reports as copied,
    ''' so longer values come back truncated. When the key is missing, strDefault is what gets
    ''' copied.
    ''' </summary>
    Public Function GPPS(ByVal fname As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String

        Dim sTemp As String ' Allocate some room for the returned string
        Dim lLen As Integer
        sTemp = Space(1024)
        lLen = sTemp.Length
        Dim K As Integer = GetPrivateProfileStringA(strSection, strKey, strDefault, sTemp, lLen, fname)
        GPPS = sTemp.Substring(0, K)
    End Function

End Module
