' Registers AutoCAD commands for Civil 3D pipe networks. They draw profiles and alignments from
' network parts, add labels, rotate, assign and offset structures, and reconnect or join networks.
' They also renumber, move parts between networks, list part data and set surfaces. Some commands
' only queue command-line text with SendStringToExecute, which runs after the .NET command returns
' and in the order queued. Others edit interop objects directly, often pairing a structure
' selection set with an alignment selection set. Long loops use MyProgressMeter: seta_params comes
' first, then count_and_cancel once per item, then fim.
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.EditorInput
Imports acmgd = Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.Interop.Common
Imports Autodesk.AutoCAD.Interop.Common.AcadObject
Imports Autodesk.AutoCAD.Interop.Common.AcadUtility
Imports System.Math
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.UiPipe
Imports Autodesk.AECC.Interop.UiLand


Public Module COMANDOS

    ''' <summary>
    ''' Gets the network parts from get_objectts_bettwen and has the user pick a profile view
    ''' entity. It preselects the parts and queues AddNetworkPartsToProf, passing the picked entity
    ''' by handle.
    ''' </summary>
    <CommandMethod("C3DDrawProf")>
    Public Sub C3DDrawProf()


        Dim NetObjID() As ObjectId = get_objectts_bettwen()
        If NetObjID Is Nothing Then Exit Sub

        Dim ed = acmgd.Application.DocumentManager.MdiActiveDocument.Editor
        Dim res As PromptEntityResult = ed.GetEntity(vbNewLine & H(250))
        If (res.Status = PromptStatus.OK) Then

            Dim HANDPERF As String = res.ObjectId.Handle.ToString()
            ' The implied selection is emptied and then filled with the parts, so the queued
            ' command starts with exactly those parts preselected.
            ed.SetImpliedSelection(New ObjectId() {})
            ed.SetImpliedSelection(NetObjID)
            ' Wrapping the handle in (handent "...") makes the LISP reader turn it into an entity
            ' name, which answers the queued command's next prompt.
            acmgd.Application.DocumentManager.MdiActiveDocument.SendStringToExecute("AddNetworkPartsToProf" & vbLf & "(handent " & Chr(34) & HANDPERF & Chr(34) & ")" & vbLf, False, False, False)

        End If
    End Sub


    <CommandMethod("C3DDrawAlign")>
    Public Sub C3DDrawAlign()


        Dim NetObjID() As ObjectId = get_objectts_bettwen()
        If NetObjID Is Nothing Then Exit Sub

        Dim acDoc As Document = acmgd.Application.DocumentManager.MdiActiveDocument
        ' These queued strings run in order: the command, then one handent answer per part, then a
        ' bare newline that ends the part input.
        acDoc.SendStringToExecute("AeccCreateAlignFromNetwork" & vbLf, False, False, False)
        For Each id As ObjectId In NetObjID
            acDoc.SendStringToExecute("(handent " & Chr(34) & id.Handle.ToString() & Chr(34) & ")" & vbLf, False, False, False)
        Next
        acDoc.SendStringToExecute(vbLf, False, False, False)

        acDoc = Nothing
    End Sub

    <CommandMethod("C3DFINDCAT")>
    Public Sub C3DFINDCAT()
        ' Reads the picked part's PrtID tag and looks up the catalog file for it.
        ' set_SharedContentPath is called before the lookup.
        Dim objPart As IAeccPipeNetworkPart
        objPart = selecione_coletor()
        If objPart Is Nothing Then Exit Sub

        set_SharedContentPath()

        Dim arquivo As String = find_xml_of_PrtID(objPart.PartDataRecord.Find("PrtID").Tag)
        ' When the lookup returns Nothing, a fixed message takes its place so logme still prints a
        ' line.
        If arquivo Is Nothing Then arquivo = H(75)
        logme(arquivo)
    End Sub

    ''' <summary>
    ''' Late-bound scan of obj.Labels that returns the zero-based position of the first label whose
    ''' style name matches, or -1. Example: labels styled A, B, C searched for "B" give contador 0,
    ''' then 1, and return 1. That index is what Labels.Remove expects.
    ''' </summary>
    Private Function get_label_index(ByVal obj As Object, ByVal labelName As String) As Integer
        Dim contador As Integer = -1
        For Each X In obj.Labels
            contador += 1
            If X.LabelStyle.Name = labelName Then Return contador
        Next
        Return -1
    End Function

    ' obj pode ser um structure ou um pipe
    Private Sub label_me(obj As Object, labelName As String)
        ' Skips objects that already carry a label of this style. The label itself is added by the
        ' queued LISP function *FL*, which c3dlabels defines before any call here. Because queued
        ' text runs only after the command ends, this check sees only labels that existed before
        ' the command.
        If get_label_index(obj, labelName) <> -1 Then Exit Sub
        acmgd.Application.DocumentManager.MdiActiveDocument.SendStringToExecute("(*FL* " & Chr(34) & obj.HANDLE & Chr(34) & Chr(32) & Chr(34) & labelName & Chr(34) & ")" & vbLf, False, False, False)
    End Sub

    <CommandMethod("C3Dlabels")>
    Public Sub c3dlabels()


        Dim frm As New LABEL_CONDICIONAL
        ' A cancelled dialog disposes the form and ends the command before anything is queued.
        If frm.ShowDialog() <> DialogResult.OK Then frm.Dispose() : Exit Sub

        ' Este trecho de codigo adiciona a rotina no lisp:
        acmgd.Application.DocumentManager.MdiActiveDocument.SendStringToExecute("(DEFUN *FL* (H S) (VL-LOAD-COM) (setq H (ssadd (HANDENT H) (ssadd))) (sssetfirst H H) (command" & Chr(34) & "AeccAddNetworkPartPlanLabel" & Chr(34) & ")(SSSETFIRST NIL NIL)(vlax-put-property(VLAX-ENAME->VLA-OBJECT (ENTLAST)) " & Chr(34) & "labelstyle" & Chr(34) & " S)(PRINC))" & vbLf, False, False, False)

        Dim retorno As Integer


        Dim d, deg_min As Double
        ' Every pipe network in the drawing is processed, not only a selected one.
        For Each rede As AeccPipeNetwork In PipeApp.ActiveDocument.Pipenetworks

            If frm.chk_struc.Checked = True Then
                For Each PV As AeccStructure In rede.Structures
                    label_me(PV, frm.cb_struc.SelectedItem)
                Next
            End If

            If frm.chk_tubos.Checked = True Then
                For Each DUTO As AeccPipe In rede.Pipes
                    label_me(DUTO, frm.cb_tubos.SelectedItem)
                Next
            End If


            ' Drop labels depend on get_param_SI's "Deg" value, which defaults to 0.0. Example
            ' with tb_hmin = 0.5 and chk_tq checked: d = 0.8 removes the cb_degrau label and adds
            ' the cb_tq style; d = 0.3 adds the cb_degrau style; d = 0 removes both.
            If frm.chk_degrau.Checked = True Then
                deg_min = cdbl2(frm.tb_hmin.Text)
                For Each DUTO As AeccPipe In rede.Pipes
                    d = get_param_SI(DUTO, "Deg", 0.0)
                    If d > 0.0 Then
                        If frm.chk_tq.Checked And d > deg_min Then
                            retorno = get_label_index(DUTO, frm.cb_degrau.SelectedItem)
                            ' Labels.Remove acts at once, while label_me only queues its work, so
                            ' the old label is gone before the new one is added.
                            If retorno <> -1 Then DUTO.Labels.Remove(retorno)
                            label_me(DUTO, frm.cb_tq.SelectedItem)
                        Else
                            label_me(DUTO, frm.cb_degrau.SelectedItem)
                        End If
                    Else
                        retorno = get_label_index(DUTO, frm.cb_tq.SelectedItem)
                        If retorno <> -1 Then DUTO.Labels.Remove(retorno)
                        retorno = get_label_index(DUTO, frm.cb_degrau.SelectedItem)
                        If retorno <> -1 Then DUTO.Labels.Remove(retorno)
                    End If

                Next
            End If

        Next

        frm.Dispose()

    End Sub

    ''' <summary>
    ''' For structures whose TIPO is "ALA" or "TL", the rotation follows an attached pipe. When
    ''' get_pipe_out returns 1, the outlet's start-to-end direction is used; otherwise the first
    ''' inlet's end-to-start direction is used. Both point away from the structure along the pipe.
    ''' All other structures, and those with no pipe, turn toward the nearest alignment.
    ''' </summary>
    <CommandMethod("C3DRotStruc")>
    Public Sub C3DRotStruc()


        Dim sset As AcadSelectionSet
        Dim sset2 As AcadSelectionSet
        sset = get_selectionset("AECC_STRUCTURE", H(77), "C3DREN_SELECTION")
        If sset.Count = 0 Then Exit Sub
        sset2 = get_selectionset("AECC_ALIGNMENT", H(78), "C3DREN_SELECTION_S2")
        If sset2.Count = 0 Then Exit Sub


        Dim tipo_pv As String
        Dim dist_m, dist_menor_h, sta_menor, coord_h, v, nova_sta, lixo As Double
        Dim PV As AeccStructure
        Dim DUTO As AeccPipe
        Dim align, align_menor As AeccAlignment

        Dim objProgress As New MyProgressMeter
        objProgress.seta_params(sset.Count, H(79))
        For Each PV In sset

            If objProgress.count_and_cancel() Then Exit For
            tipo_pv = GET_GID_PROP(PV.PartDataRecord.Find("PrtID").Tag, "TIPO")
            If tipo_pv = "ALA" Or tipo_pv = "TL" Then

                If get_pipe_out(PV, DUTO) = 1 Then
                    ' Atan2(dy, dx) yields radians in (-π, π]. A pipe from (0,0) to (0,5) gives
                    ' π/2.
                    PV.Rotation = Atan2(DUTO.EndPoint.Y - DUTO.StartPoint.Y, DUTO.EndPoint.X - DUTO.StartPoint.X)
                    Continue For
                Else
                    Dim dutos() As AeccPipe
                    dutos = get_pipes_in(PV)
                    If Not dutos Is Nothing Then
                        DUTO = dutos(0)
                        PV.Rotation = Atan2(DUTO.StartPoint.Y - DUTO.EndPoint.Y, DUTO.StartPoint.X - DUTO.EndPoint.X)
                        Continue For
                    End If
                End If

            End If


            ' Alignments whose offset is 100000 units or more are never chosen. A structure that
            ' projects onto none of them keeps its rotation.
            dist_menor_h = 100000.0
            align_menor = Nothing

            For Each align In sset2
                ' Only alignments onto which the structure projects, within a 0.0001 tolerance,
                ' take part in the nearest-alignment search.
                If align.StationOffsetEx(PV.Position.X, PV.Position.Y, 0.0001, nova_sta, dist_m) = AeccAlignmentReturnValue.aeccTrue Then
                    If Abs(dist_m) < dist_menor_h Then
                        dist_menor_h = Abs(dist_m)
                        sta_menor = nova_sta
                        align_menor = align
                    End If
                End If
            Next

            ' The point at the best station with offset 0 lies on the alignment, so the structure
            ' turns to face it. A structure lying exactly on the alignment gets Atan2(0,0) = 0.
            If align_menor IsNot Nothing AndAlso align_menor.PointLocationEx(sta_menor, 0.0, 0.0001, coord_h, v, lixo) = AeccAlignmentReturnValue.aeccTrue Then
                PV.Rotation = Atan2(v - PV.Position.Y, coord_h - PV.Position.X)
            End If

        Next

        objProgress.fim()

    End Sub

    <CommandMethod("C3DSetAlign")>
    Public Sub C3DSetAlign()


        Dim sset As AcadSelectionSet
        Dim sset2 As AcadSelectionSet
        sset = get_selectionset("AECC_STRUCTURE", H(77), "C3DREN_SELECTION")
        If sset.Count = 0 Then Exit Sub
        sset2 = get_selectionset("AECC_ALIGNMENT", H(78), "C3DREN_SELECTION_S2")
        If sset2.Count = 0 Then Exit Sub


        Dim objProgress As New MyProgressMeter
        objProgress.seta_params(sset.Count, H(79))
        Dim nova_sta, dist_m As Double
        Dim PV As AeccStructure
        For Each PV In sset

            If objProgress.count_and_cancel() Then Exit For

            ' get_nearst_align is given the alignment set and True. The alignment is assigned only
            ' if StationOffsetEx can project the structure onto it.
            Dim ALIGN As AeccAlignment = get_nearst_align(PV, sset2, True)
            If ALIGN.StationOffsetEx(PV.Position.X, PV.Position.Y, 0.0001, nova_sta, dist_m) = AeccAlignmentReturnValue.aeccTrue Then
                PV.Alignment = ALIGN
            End If

        Next

        objProgress.fim()

    End Sub

    <CommandMethod("C3DoffsetStruc")>
    Public Sub C3DoffsetStruc()
        Dim sset As AcadSelectionSet
        Dim sset2 As AcadSelectionSet
        sset = get_selectionset("AECC_STRUCTURE", H(77), "C3DREN_SELECTION")
        If sset.Count = 0 Then Exit Sub
        sset2 = get_selectionset("AECC_ALIGNMENT", H(78), "C3DREN_SELECTION_S2")
        If sset2.Count = 0 Then Exit Sub

        Dim ed As Editor = acmgd.Application.DocumentManager.MdiActiveDocument.Editor
        ' The first distance is the required offset; the second is the tolerance that decides
        ' which structures get moved.
        Dim offsetDIST As PromptDoubleResult = ed.GetDistance(New PromptDistanceOptions("Qual o offset?"))
        If offsetDIST.Status <> PromptStatus.OK Then Exit Sub
        Dim offsetERRO As PromptDoubleResult = ed.GetDistance(New PromptDistanceOptions("Qual o erro?"))
        If offsetERRO.Status <> PromptStatus.OK Then Exit Sub

        Dim PV As AeccStructure
        Dim DUTO As AeccPipe

        Dim offset As Double
        Dim objProgress As New MyProgressMeter
        objProgress.seta_params(sset.Count, H(79))
        Dim nova_sta, dist_m As Double
        For Each PV In sset

            If objProgress.count_and_cancel() Then Exit For

            Dim ALIGN As AeccAlignment = get_nearst_align(PV, sset2, False)
            If ALIGN.StationOffsetEx(PV.Position.X, PV.Position.Y, 0.0001, nova_sta, dist_m) = AeccAlignmentReturnValue.aeccTrue Then
                ' The sign of dist_m keeps the structure on its own side of the alignment; a
                ' dist_m of exactly 0 takes the negative side.
                If dist_m > 0.0 Then
                    offset = offsetDIST.Value
                Else
                    offset = offsetDIST.Value * -1
                End If
                ' Example with offset 3 and tolerance 0.5: dist_m = -3.3 gives |3.3 - 3| = 0.3,
                ' which is less than 0.5, so the structure goes to offset -3 at the same station.
                ' dist_m = 3.6 gives 0.6, so it is left alone.
                If Abs(Abs(dist_m) - offsetDIST.Value) < offsetERRO.Value Then
                    Dim h, v, lixo As Double
                    If ALIGN.PointLocationEx(nova_sta, offset, 0.0001, h, v, lixo) = AeccAlignmentReturnValue.aeccTrue Then
                        PV.Position.X = h
                        PV.Position.Y = v
                        ' Attached pipes are moved with the structure: the outlet's start point
                        ' and each inlet's end point are set to the new XY.
                        If get_pipe_out(PV, DUTO) = 1 Then
                            DUTO.StartPoint.X = h
                            DUTO.StartPoint.Y = v
                        End If
                        Dim dutos() As AeccPipe
                        dutos = get_pipes_in(PV)
                        If Not dutos Is Nothing Then
                            For Each DUTO In dutos
                                DUTO.EndPoint.X = h
                                DUTO.EndPoint.Y = v
                            Next
                        End If
                    End If
                End If
            End If

        Next

        objProgress.fim()

    End Sub

    <CommandMethod("C3DrenMenu")>
    Public Sub C3DrenMenu()

        Dim Resultado As AcadMenuGroup

        Try
            ' Item throws when the menu group is not loaded, which sends control to loading
            ' C3DRENESG.mnu from PASTA. If that load also fails, a message is shown and the
            ' command exits.
            Resultado = AcadApp.MenuGroups.Item("C3DRENESG")
        Catch
            Try
                Resultado = AcadApp.MenuGroups.Load(PASTA & "C3DRENESG.mnu")
            Catch
                MsgBox(H(80))
                Exit Sub
            End Try
        End Try

        Try
            ' Appends the group's first menu at the end of the menu bar; any error from the insert
            ' is ignored.
            Resultado.Menus.InsertMenuInMenuBar(Resultado.Menus.Item(0).Name, AcadApp.MenuBar.Count)
        Catch
        End Try


        Call seta_menu_lang()

    End Sub

    <CommandMethod("C3DRecon")>
    Public Sub C3DRecon()

        Dim obj As AeccPipeNetworkPart
        obj = selecione_coletor()
        If obj Is Nothing Then Exit Sub

        Dim ed As Editor = acmgd.Application.DocumentManager.MdiActiveDocument.Editor

        Dim x, y, z As Double
        ' Rebuilds connections in three passes. Every structure is disconnected from every pipe,
        ' then both ends of every pipe are disconnected, then pipe ends close to a structure are
        ' reconnected. Failures on single disconnects are swallowed, and only an error from the
        ' loops themselves leads to the AUDIT message.
        NET = get_network(obj)

        ' Primeiro desconectando todas as estruturas de todas as outras coisas.
        Dim objProgress As New MyProgressMeter
        objProgress.seta_params(NET.Structures.Count, H(81))
        Try
            For Each PV As AeccStructure In NET.Structures
                For Each DUTO As AeccPipe In NET.Pipes
                    Try
                        PV.Disconnect(DUTO)
                    Catch

                    End Try
                Next
                If objProgress.count_and_cancel Then Exit Sub
            Next
        Catch
            MsgBox("Perfom AUDIT Command")
            Exit Sub
        End Try

        objProgress.seta_params(NET.Pipes.Count, H(82))
        Try
            For Each DUTO As AeccPipe In NET.Pipes

                Try
                    DUTO.Disconnect(AeccPipeConnectorPos.aeccPipeEnd)
                Catch
                End Try

                Try
                    DUTO.Disconnect(AeccPipeConnectorPos.aeccPipeStart)
                Catch
                End Try
                If objProgress.count_and_cancel Then Exit Sub
            Next

        Catch
            MsgBox("Perfom AUDIT Command")
            Exit Sub
        End Try

        objProgress.seta_params(NET.Structures.Count, H(83))
        For Each PV As AeccStructure In NET.Structures

            ' Passo 2 conectando os pvs
            Try
                ' GetPoint fills x, y, z from the structure position; only x and y are used in the
                ' distance tests below.
                PV.Position.GetPoint(x, y, z)
            Catch
                MsgBox("ERRO")
                Exit Sub
            End Try
            ed.WriteMessage(vbNewLine & H(84), PV.Name)
            For Each DUTO As AeccPipe In NET.Pipes
                ' A pipe end connects when its XY distance to the structure is under 0.1. Example:
                ' structure at (10,10) and start at (10.05,10.05) give about 0.0707, so the start
                ' connects. The start is tested first, so a pipe whose two ends both fall near one
                ' structure connects only by its start. Output marks "i" for start, "f" for end,
                ' and "e_i"/"e_f" plus the error text for failures.
                If Math.Sqrt((x - DUTO.StartPoint.X) ^ 2 + (y - DUTO.StartPoint.Y) ^ 2) < 0.1 Then
                    ed.WriteMessage(vbNewLine & vbTab & DUTO.Name & "[")
                    Try
                        PV.ConnectToPipe(DUTO, AeccPipeConnectorPos.aeccPipeStart)
                        ed.WriteMessage("i")
                    Catch
                        ed.WriteMessage("e_i" & Err.Description)
                    End Try
                    ed.WriteMessage("]")
                ElseIf Math.Sqrt((x - DUTO.EndPoint.X) ^ 2 + (y - DUTO.EndPoint.Y) ^ 2) < 0.1 Then
                    ed.WriteMessage(vbNewLine & vbTab & DUTO.Name & "[")
                    Try
                        PV.ConnectToPipe(DUTO, AeccPipeConnectorPos.aeccPipeEnd)
                        ed.WriteMessage("f")
                    Catch
                        ed.WriteMessage("e_f" & Err.Description)
                    End Try
                    ed.WriteMessage("]")
                End If

            Next
            If objProgress.count_and_cancel Then Exit Sub
        Next
        objProgress.fim()


    End Sub

    <CommandMethod("C3DJoin")>
    Public Sub C3DJoin()

        logme(H(85) & vbNewLine)

        Dim obj1 As AeccPipeNetworkPart
        obj1 = selecione_coletor()
        If obj1 Is Nothing Then Exit Sub

        logme(H(86) & vbNewLine)

        Dim obj2 As AeccPipeNetworkPart
        obj2 = selecione_coletor()
        If obj2 Is Nothing Then Exit Sub

        Dim net_after As AeccPipeNetwork
        Dim net_befor As AeccPipeNetwork
        net_after = get_network(obj1)
        net_befor = get_network(obj2)

        ' The two picks must come from networks with different names. The network of the first
        ' pick has its structures and pipes moved into the second pick's network, and it is
        ' deleted only when move_pipes_and_structures returns True.
        If net_after.Name = net_befor.Name Then
            MsgBox(H(87))
            Exit Sub
        End If

        ' PARTLIST is set to the receiving network's part list before the move, and a Nothing
        ' result stops the command.
        PARTLIST = get_partlist(net_befor)
        If PARTLIST Is Nothing Then Exit Sub

        If move_pipes_and_structures(net_befor, net_after.Structures, net_after.Pipes) Then net_after.Delete()

    End Sub

    <CommandMethod("C3DelArea")>
    Public Sub C3DelArea()


        Dim PONTO(2) As Double
        Dim Obj As AcadObject
        Try
            AcadApp.ActiveDocument.Utility.GetEntity(Obj, PONTO, H(30))
        Catch
            Exit Sub
        End Try

        Dim tipo() As Short
        Dim cod() As Object
        ' GetXData leaves tipo as Nothing when the entity has no DREN_4 data, which ends the
        ' command.
        Obj.GetXData("DREN_4", tipo, cod)

        If tipo Is Nothing Then Exit Sub

        ' When the pick is not a structure, the handle in cod(1) leads to the structure and its
        ' own DREN_4 data is read instead.
        If Obj.ObjectName <> "AeccDbStructure" Then
            Try
                Obj = AcadApp.ActiveDocument.HandleToObject(cod(1))
                Obj.GetXData("DREN_4", tipo, cod)
            Catch

            End Try
        End If

        Try
            ' Setting only the 1001 application name removes the rest of that application's xdata
            ' from the object at cod(1). The objects at cod(2) and cod(3) are deleted, and each
            ' step is wrapped so a missing handle does not stop the others.
            CType(AcadApp.ActiveDocument.HandleToObject(cod(1)), AcadObject).SetXData(New Short() {1001}, New Object() {"DREN_4"})
        Catch
        End Try

        Try
            CType(AcadApp.ActiveDocument.HandleToObject(cod(2)), AcadObject).Delete()
        Catch
        End Try

        Try
            CType(AcadApp.ActiveDocument.HandleToObject(cod(3)), AcadObject).Delete()
        Catch

        End Try

        Obj.SetXData(New Short() {1001}, New Object() {"DREN_4"})

    End Sub

    <CommandMethod("C3DSubstPV")>
    Public Sub C3DSubstPV()

        ' The same substitution routine serves structures and pipes, chosen by the DXF type name
        ' passed in.
        Call do_subst_obj("AECC_STRUCTURE")

    End Sub

    <CommandMethod("C3DSubstTb")>
    Public Sub C3DSubstTb()

        Call do_subst_obj("AECC_PIPE")

    End Sub

    <CommandMethod("C3DNum")>
    Public Sub C3DNum()

        ' Seleciona rede.
        Dim parte As AeccPipeNetworkPart
        parte = selecione_coletor()
        If parte Is Nothing Then Exit Sub
        NET = get_network(parte)

        Dim PV_FIM As AeccStructure
        PV_FIM = GET_LAST_PV(parte)
        If PV_FIM Is Nothing Then Exit Sub

        Dim atual As Short = 1
        Dim NxData() As Short, XData() As Object
        ' The network keeps its last start number as xdata: XData(0) is the application name and
        ' XData(1) is the number. Without that data, 1 is offered.
        NET.GetXData("C3DRENESG_NUM", NxData, XData)
        If NxData IsNot Nothing Then atual = XData(1)

        Dim num As Short
        Try
            ' Bit 4 disallows negative input. When GetInteger fails with the keyword message, the
            ' offered number is kept; any other failure ends the command.
            AcadApp.ActiveDocument.Utility.InitializeUserInput(4)
            num = AcadApp.ActiveDocument.Utility.GetInteger(String.Format(H(95), atual))
        Catch
            If StrComp(Err.Description, "User input is a keyword", CompareMethod.Text) = 0 Then
                num = atual
            Else
                Exit Sub
            End If
        End Try

        ' The chosen number is stored back on the network before renumbering starts from the
        ' structure list built from PV_FIM.
        NET.SetXData(New Short() {1001, 1070}, New Object() {"C3DRENESG_NUM", num})

        ' Pega a lista de estruturas em ordem.
        renumera_rede(get_calc_list(PV_FIM))

    End Sub

    <CommandMethod("C3DMoveToNetWork")>
    Public Sub C3DMoveToNetWork()

        Dim rede As AeccPipeNetwork
        Dim nome_rede As String
        Dim sset As AcadSelectionSet
        Dim ITEM_SEL As Object
        Dim REDE_PV As New Collection
        Dim REDE_DUTO As New Collection

        sset = get_selectionset("AECC_STRUCTURE,AECC_PIPE", H(96) & vbNewLine, "C3DREN_SELECTION")
        If sset.Count = 0 Then Exit Sub

        nome_rede = AcadApp.ActiveDocument.Utility.GetString(1, vbNewLine & H(97) & vbNewLine)
        If nome_rede = "" Then Exit Sub

        ' Item throws for an unknown name, so the catch creates the network and gives it the part
        ' list from get_partlist2. A failed ReferencePartList assignment is ignored.
        Try
            rede = PipeApp.ActiveDocument.PipeNetworks.Item(nome_rede)
            PARTLIST = get_partlist(rede)
        Catch
            rede = PipeApp.ActiveDocument.PipeNetworks.Add(nome_rede)
            PARTLIST = get_partlist2()
            Try
                rede.ReferencePartList = PARTLIST
            Catch

            End Try
        End Try

        If PARTLIST Is Nothing Then Exit Sub

        For Each ITEM_SEL In sset
            ' The selection filter admits only structures and pipes, so anything that is not an
            ' AeccStructure is collected as a pipe.
            If TypeOf (ITEM_SEL) Is AeccStructure Then
                REDE_PV.Add(ITEM_SEL)
            Else
                REDE_DUTO.Add(ITEM_SEL)
            End If
        Next

        move_pipes_and_structures(rede, REDE_PV, REDE_DUTO)

    End Sub

    <CommandMethod("C3DList")>
    Public Sub C3DList()

        Dim obj As AeccPipeNetworkPart
        obj = selecione_coletor()
        If obj Is Nothing Then Exit Sub

        ' Logs each part data field as name, description, tag and units. A field that fails to
        ' format is logged by name followed by "Erro".
        For index = 0 To obj.PartDataRecord.Count - 1
            Try
                Dim campo As IAeccPartDataField
                campo = obj.PartDataRecord.Item(index)
                logme(campo.Name & "   (" & campo.Description & ") = " & campo.Tag & "  " & campo.Units)
                campo = Nothing
            Catch
                logme(obj.PartDataRecord.Item(index).Name & " Erro")
            End Try
        Next

    End Sub

    <CommandMethod("C3DrenRalrovoAjuda")>
    Public Sub C3DrenRalrovoAjuda()
        Help.ShowHelp(Nothing, PASTA & "c3drenesg.chm")
    End Sub

    <CommandMethod("C3DrenReg")>
    Public Sub C3DrenReg()

        ' When Verificar_Lic returns True a message is logged; otherwise the help file opens at
        ' its Suporte page.
        If Verificar_Lic() Then
            logme("C3DRENESG - " & H(98) & vbNewLine)
        Else
            Help.ShowHelp(Nothing, PASTA & "c3drenesg.chm", "./Suporte.html")
        End If
    End Sub

    <CommandMethod("C3DSETSURF")>
    Public Sub C3DSETSURF()

        Dim sset As AcadSelectionSet
        sset = get_selectionset("AECC_STRUCTURE,AECC_PIPE", H(101) & vbNewLine, "C3DREN_SELECTION")

        Dim SURF As IAeccSurface
        Dim NOME_SURF As String
        Try
            NOME_SURF = AcadApp.ActiveDocument.Utility.GetString(1, vbNewLine & H(102))
            ' Any failure, from the string prompt or from looking up a surface by that name,
            ' prints "Ops!" and ends the command.
            SURF = LandApp.ActiveDocument.surfaces(NOME_SURF)
        Catch
            AcadApp.ActiveDocument.Utility.Prompt(vbNewLine & "Ops!")
            Exit Sub
        End Try

        Dim objProgress As New MyProgressMeter
        objProgress.seta_params(sset.Count, H(103))
        For Each PV As Object In sset
            ' Late-bound, so the same assignment serves both structures and pipes. The cancel
            ' check comes after the assignment, so the current object is already updated when the
            ' loop stops.
            PV.surface = SURF
            If objProgress.count_and_cancel Then Exit For
        Next
        objProgress.fim()

    End Sub

End Module
