' Snapshots and restores named form values for undo and redo. save_to_undo splits a comma list of
' names, captures each value through get_var, and adds the list of name/value pairs to UNDOLIST.
' do_undo_redo takes a list of that shape, writes each value back through seta_var, and refreshes
' the grid columns or controls tied to that name. It returns pairs in the same shape, holding what
' seta_var returned. enable_undo_redo keeps the buttons and counters in step with the sizes of
' both lists.
Imports System.Runtime.InteropServices
Imports System.Math
Imports acApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors


Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form

#Region "DECLARACAO DE VARIÁVEIS DE ENTRADA DE DADOS"


    ' VARIÁVEIS DA TABELA


    ' VARIÁVEIS DOS CONTROLES

'*
'* FUNÇÕES DE SAVE / UNDO / REDO
'*

#End Region

    Private Function do_undo_redo(ByVal L()) As Object
        ' PROCESSA_EVENTOS is cleared before any grid cell or control is repopulated below, and
        ' this function does not set it back.
        PROCESSA_EVENTOS = False

        Dim V, R()
        For i As Integer = 0 To UBound(L)
            Dim _var As String = L(i)(0)
            Dim _value As Object = L(i)(1)
            ' V keeps whatever seta_var returns; the LTB branch indexes it as a pipe-type list and
            ' the returned pair stores it.
            V = seta_var(_var, _value)
            Select Case _var
                Case "LCOEFR"
                    POPULA_C_RET()
                Case "DTCBL"
                    POPULA_TCBL()
                Case "DC"
                    POPULA_C()
                    POPULA_CXA()
                Case "DOFFSET"
                    POPULA_OFFSET()
                Case "DCINI"
                    POPULA_CINI()
                    POPULA_SCINI()
                Case "DCOEF"
                    POPULA_COEF()
                    POPULA_EXTFIC()
                Case "LTB"
                    ' Only rows whose PF differs between V and the new LPIPE_TYPE get their DN
                    ' source rebuilt, but every row's DDN cell is rewritten with SF.
                    For j As Integer = 0 To QTD
                        If V(j).PF <> LPIPE_TYPE(j).PF Then
                            set_dn_datasource(j)
                        End If
                        Me.DataGridView1.Item("DDN", j).Value = LPIPE_TYPE(j).SF
                    Next
                Case "LPV", "RENUM"
                    POPULA_OFFSET()
                    reescreve_nomes_tabela()
                Case "DCFM", "DCD", "DPMSURF", "DTRSURF"
                    ' The grid column shares the variable's name, so element j goes to row j; the
                    ' array cannot have more elements than the grid has rows.
                    For j As Integer = 0 To UBound(_value)
                        Me.DataGridView1.Item(_var, j).Value = _value(j)
                    Next
                Case Else
                    popula_variaveis()
            End Select

            ' R grows by one slot per entry, so its order matches the order of L.
            ReDim Preserve R(i)
            R(i) = New Object() {_var, V}

        Next
        Return R
    End Function
    Private Sub enable_undo_redo()
        ' Each button is enabled exactly when its list holds at least one entry.
        If UNDOLIST.Count > 0 Then _
            BOTAO_DESFAZER.Enabled = True Else _
            BOTAO_DESFAZER.Enabled = False
        If REDOLIST.Count > 0 Then _
            BOTAO_REFAZER.Enabled = True Else _
            BOTAO_REFAZER.Enabled = False

        ul.Text = UNDOLIST.Count
        rl.Text = REDOLIST.Count
    End Sub
    Private Function get_var(ByVal nome As String)

        Dim value As Object
        Select Case nome
            Case "N_EQ" : value = N_EQ
            Case "RENUM" : value = RENUM
            Case "COEF_C" : value = COEF_C
            Case "TR" : value = TR
            Case "TC" : value = TC
            Case "VMAX" : value = VMAX
            Case "VMIN" : value = VMIN
            Case "LAMMAX" : value = LAMMAX
            Case "DEGMAX" : value = DEGMAX
            Case "COBRIMENTO" : value = COBRIMENTO
            Case "PRFMAX" : value = PRFMAX
            Case "OFFSET" : value = OFFSET
            Case "Q" : value = Q
            Case "g" : value = g
            Case "CTR" : value = CTR
            Case "PINI" : value = PINI
            Case "PFIM" : value = PFIM
            Case "GAMA" : value = GAMA
            Case "K1" : value = K1
            Case "K2" : value = K2
            Case "TINF" : value = TINF
            Case "TI" : value = TI
            Case "TF" : value = TF
            Case "QMIN" : value = QMIN
            Case "TTRAT" : value = TTRAT
            Case "DECLMIN" : value = DECLMIN
            Case "ALT_ESC_MAN" : value = ALT_ESC_MAN
            Case Else
                Dim temp
                Select Case nome
                    Case "DCOEF" : temp = LCOEF
                    Case "DCD" : temp = LCD
                    Case "DCFM" : temp = LCFM
                    Case "DCINI" : temp = LCINI
                    Case "DC" : temp = LC
                    Case "DOFFSET" : temp = LOFFSET
                    Case "DTCBL" : temp = LTCBL
                    Case "DPMSURF" : temp = LPMSURF
                    Case "DTRSURF" : temp = LTRSURF
                    Case "LPV" : temp = LSTRUCTURE_TYPE
                    Case "LTB" : temp = LPIPE_TYPE
                    Case "LCOEFR" : temp = LCOEFR
                End Select
                ' Array variables are copied into a new array of the same length, so later edits
                ' to that list do not change the stored snapshot. A name found in neither Select
                ' leaves temp as Nothing, and UBound then fails.
                Dim temp2(UBound(temp)) : Array.Copy(temp, temp2, temp.LENGTH)
                value = temp2

        End Select

        get_var = value

    End Function

    Private Sub save_to_undo(ByVal colunas As String)

        'line = ",LAY2,N_EQ, RENUM, DECLIV_MIN,..."
        Dim nomes() = colunas.Replace(" ", "").Split(",")
        Dim variaveis()

        For i As Integer = 0 To UBound(nomes)
            ReDim Preserve variaveis(i)
            variaveis(i) = New Object() {nomes(i), get_var(nomes(i))}
        Next

        ' Each call adds a single undo entry with every listed name. REDOLIST is not touched here.
        UNDOLIST.Add(variaveis)


        enable_undo_redo()


    End Sub
End Class
