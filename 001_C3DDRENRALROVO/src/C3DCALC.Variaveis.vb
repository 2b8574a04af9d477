' Replaces one of the form's calculation settings, chosen by its column name, with a new value and
' returns what it held before, so a caller can restore it later. Array settings are copied element
' by element into the existing arrays, and scalar settings are reassigned. The array lengths come
' from the shared count QTD, which must already be set before any call.
Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' valor must match the kind of setting named by col: an array of at least QTD+1 elements for
    ''' most array names, QTD+2 for LPV, DPMSURF, DOFFSET and DCFM, or a single value for the scalar
    ''' names.
    ''' </summary>
    Private Function seta_var(ByVal col As String, ByVal valor As Object) '1 ENTRADA 1 SAIDA

        Dim RET, ANT()
        ' ReDim with upper bound QTD gives QTD+1 slots; with QTD = 10 that is indexes 0 to 10,
        ' matching the 11 elements copied by the per-element cases.
        ReDim ANT(QTD)

        Select Case col

            Case "LCOEFR"
                ' Unlike the other array cases, ANT takes the field's current value by assignment
                ' rather than Array.Copy, and the field is then replaced by valor itself.
                ANT = LCOEFR
                LCOEFR = valor

            Case "DTRSURF"
                ' The old contents are copied out first, so the returned ANT holds the previous
                ' values before the field is overwritten in place.
                Array.Copy(LTRSURF, ANT, QTD + 1)
                Array.Copy(valor, LTRSURF, QTD + 1)

            Case "LTB"
                Array.Copy(LPIPE_TYPE, ANT, QTD + 1)
                Array.Copy(valor, LPIPE_TYPE, QTD + 1)

            Case "DCINI"
                Array.Copy(LCINI, ANT, QTD + 1)
                Array.Copy(valor, LCINI, QTD + 1)

            Case "DCOEF"
                Array.Copy(LCOEF, ANT, QTD + 1)
                Array.Copy(valor, LCOEF, QTD + 1)

            Case "DC"
                Array.Copy(LC, ANT, QTD + 1)
                Array.Copy(valor, LC, QTD + 1)

            Case "DTCBL"
                Array.Copy(LTCBL, ANT, QTD + 1)
                Array.Copy(valor, LTCBL, QTD + 1)

            Case "DCD"
                Array.Copy(LCD, ANT, QTD + 1)
                Array.Copy(valor, LCD, QTD + 1)

            Case "LPV"
                ' These four arrays hold one element more than the others, so ANT is resized to
                ' QTD+2 slots; with QTD = 10, 12 elements are saved and replaced.
                ReDim ANT(QTD + 1)
                Array.Copy(LSTRUCTURE_TYPE, ANT, QTD + 2)
                Array.Copy(valor, LSTRUCTURE_TYPE, QTD + 2)

            Case "DPMSURF"
                ReDim ANT(QTD + 1)
                Array.Copy(LPMSURF, ANT, QTD + 2)
                Array.Copy(valor, LPMSURF, QTD + 2)

            Case "DOFFSET"
                ReDim ANT(QTD + 1)
                Array.Copy(LOFFSET, ANT, QTD + 2)
                Array.Copy(valor, LOFFSET, QTD + 2)

            Case "DCFM"
                ReDim ANT(QTD + 1)
                Array.Copy(LCFM, ANT, QTD + 2)
                Array.Copy(valor, LCFM, QTD + 2)

            Case Else
                ' For scalar settings RET keeps the previous value and is returned at once, so the
                ' array result at the end is never reached. A name that matches nothing leaves
                ' every field unchanged and returns Nothing.
                Select Case col
                    Case "N_EQ"
                        RET = N_EQ
                        N_EQ = valor
                        ' The tooltip is refreshed only after N_EQ already holds the new value.
                        tootip_eq()
                    Case "COEF_C"
                        RET = COEF_C
                        COEF_C = valor
                    Case "CTR"
                        RET = CTR
                        CTR = valor
                    Case "PINI"
                        RET = PINI
                        ' CInt rounds to the nearest integer with halves going to the even
                        ' neighbour, so 2.5 becomes 2 and 3.5 becomes 4.
                        PINI = CInt(valor)
                    Case "PFIM"
                        RET = PFIM
                        PFIM = CInt(valor)
                    Case "GAMA"
                        RET = GAMA
                        GAMA = valor
                    Case "g"
                        RET = g
                        g = valor
                    Case "K1"
                        RET = K1
                        K1 = valor
                    Case "K2"
                        RET = K2
                        K2 = valor
                    Case "TINF"
                        RET = TINF
                        TINF = valor
                    Case "TTRAT"
                        RET = TTRAT
                        TTRAT = valor
                    Case "DECLMIN"
                        RET = DECLMIN
                        DECLMIN = valor
                    Case "QMIN"
                        RET = QMIN
                        QMIN = valor
                    Case "RENUM"
                        RET = RENUM
                        RENUM = valor
                    Case "TC"
                        RET = TC
                        TC = valor
                    Case "TR"
                        RET = TR
                        TR = valor
                    Case "VMAX"
                        RET = VMAX
                        VMAX = valor
                    Case "Q"
                        RET = Q
                        Q = valor
                    Case "VMIN"
                        RET = VMIN
                        VMIN = valor
                    Case "LAMMAX"
                        RET = LAMMAX
                        LAMMAX = valor
                    Case "DEGMAX"
                        RET = DEGMAX
                        DEGMAX = valor
                    Case "COBRIMENTO"
                        RET = COBRIMENTO
                        COBRIMENTO = valor
                    Case "PRFMAX"
                        RET = PRFMAX
                        PRFMAX = valor
                    Case "ALT_ESC_MAN"
                        RET = ALT_ESC_MAN
                        ALT_ESC_MAN = valor
                    Case "OFFSET"
                        RET = OFFSET
                        OFFSET = valor
                End Select
                Return RET

        End Select

        ' For array settings the caller receives the saved copy of the old contents, or, for
        ' LCOEFR, the previous value itself.
        Return ANT


    End Function


End Class
