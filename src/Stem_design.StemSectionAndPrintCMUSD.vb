Imports PdfSharp.Drawing
Imports System.Math

Partial Module Stem_design

    ''' <summary>
    ''' Writes the stem design section: it prepares what RC_stem / CMU_stem read (covers, F_m,
    ''' development lengths and their factors along the stem), runs the one for WallType, finds the
    ''' governing demand/capacity ratios, draws the moment and shear graphs on the first page and
    ''' prints the table and checks on the next. Lengths in ft, bar data in in., stresses in psf.
    ''' </summary>
    Public Sub stem(ByRef doc As Object)
        Output.Addpage(doc, page, gfx)
        Output.bold(doc, page, gfx, "STEM STRUCTURAL DESIGN")
        Output.NewLine(doc, page, gfx, 1.25)

        stem_inputs()
        A_s_possible = True
        If WallType = "RC_Cant" Then
            RC_stem()
        ElseIf WallType = "CMU_Cant" Then
            CMU_stem()
        End If
        stem_ratios()

        ' The graphs come first: in the symmetric case the print routines overwrite the governing
        ' factored_M and factored_V entries with the negative values. The two frames and the
        ' legend take about 540 pt, so the printout starts on a new page.
        Output.stem_graphs_disp(doc, page, gfx, dispYLOC)

        Output.Addpage(doc, page, gfx)
        If WallType = "RC_Cant" Then
            print_RC(doc, page, gfx)
        ElseIf WallType = "CMU_Cant" Then
            print_CMU(doc, page, gfx)
        End If
    End Sub

    ''' <summary>
    ''' Sets the values RC_stem, CMU_stem and the print routines read and nothing else sets.
    ''' Development is limited at the stem top (unless the bars are developed there) by the depth
    ''' below the top, and at the base by L_d_prov plus the height above the footing; the factors
    ''' are available length over required length, at most 1.
    ''' </summary>
    Private Sub stem_inputs()
        Dim cc, cc_neg, db_neg, spcg_neg, t_a, Ltop, Ltop_neg, ftop, ftop_neg, emb As Single

        str_format = New XStringFormat
        ' The label column and eleven value columns fill the 504 pt body width.
        box_L1 = 130
        box_L = box_L1
        box_L2 = (dispallowedL - box_L1) / 11
        box_H = 20

        ' The bars run down into the footing to the cover above its bottom.
        L_d_prov = footT - toelongcvr / 12

        Psi_t = 1   'vertical bars
        Psi_e = 1   'uncoated bars
        Psi_s = 1
        If stemlong_db <= 0.75 Then Psi_s = 0.8
        Psi_g = 1
        If code = "2021 IBC" And rebarfy / 144 > 60000 Then Psi_g = 1.15
        If code = "2021 IBC" And rebarfy / 144 > 80000 Then Psi_g = 1.3
        K_tr = 0

        ' cc and cc_neg are the distances (in.) from the tension face to the bar centres. Layouts
        ' with one layer use the primary bars for both directions.
        If WallType = "RC_Cant" Then
            cc = stemlongcvr + stemlong_db / 2
            If stemlongpos = "Centered layer" Then cc = stemT * 12 / 2
            cc_neg = cc : db_neg = stemlong_db : spcg_neg = stemlongspcg
            If stemlongpos = "Two curtains" Then
                cc_neg = stem2longcvr + stem2long_db / 2 : db_neg = stem2long_db : spcg_neg = stem2longspcg
            End If
        Else
            ' Masonry: the 3/8 in. less than the nominal block is taken off d in CMU_stem, so the
            ' covers are from the faces of the actual thickness t_a. The bar positions follow the
            ' sketch: 2 in. from the backfill or the outer face, or at mid-thickness.
            t_a = stemT * 12 - 0.375
            If stemlongpos = "Inner (backfill) edge" Then
                cc = 2
            ElseIf stemlongpos = "Outer edge" Then
                cc = t_a - 2
            ElseIf stemlongpos = "Centered" Then
                cc = t_a / 2
            Else
                cc = stemlongcvr + stemlong_db / 2
            End If
            poscover = cc - stemlong_db / 2
            ' The negative-direction bars of a single layer lie on the same line.
            negcover = t_a - cc - stem2long_db / 2
            cc_neg = Min(cc, t_a - cc) : db_neg = stemlong_db : spcg_neg = stemlongspcg
            If stemlongpos = "Two layers" Then
                negcover = stem2longcvr
                cc_neg = Min(stem2longcvr + stem2long_db / 2, t_a - stem2longcvr - stem2long_db / 2) : db_neg = stem2long_db : spcg_neg = stem2longspcg
            End If
            cc = Min(cc, t_a - cc)

            ' Allowable compressive stress in flexure: 0.45f'm (TMS 402-11 and later), 0.33f'm
            ' (2009 IBC).
            If code = "2009 IBC" Then
                F_m = 0.33 * cmufm
            Else
                F_m = 0.45 * cmufm
            End If

            ' TMS 402: L_d = 0.13 db² fy γ / (K √f'm) >= 12 in., K the least of the masonry
            ' cover, the clear bar spacing and 9db.
            L_d_CMU_Gamma = CMU_gamma(stemlong_db)
            L_d_CMU_K = Min(Min(cc - stemlong_db / 2, stemlongspcg - stemlong_db), 9 * stemlong_db)
            L_d_CMU = Max(12, 0.13 * stemlong_db ^ 2 * rebarfy / 144 * L_d_CMU_Gamma / (L_d_CMU_K * Sqrt(cmufm / 144))) / 12
            L_d_CMU_Gamma_neg = CMU_gamma(db_neg)
            L_d_CMU_K_neg = Min(Min(cc_neg - db_neg / 2, spcg_neg - db_neg), 9 * db_neg)
            L_d_CMU_neg = Max(12, 0.13 * db_neg ^ 2 * rebarfy / 144 * L_d_CMU_Gamma_neg / (L_d_CMU_K_neg * Sqrt(cmufm / 144))) / 12
        End If

        Psi_s_neg = 1
        If db_neg <= 0.75 Then Psi_s_neg = 0.8
        c_b = Min(stemlongspcg / 2, cc)
        c_b_neg = Min(spcg_neg / 2, cc_neg)

        ' At the stem top the bars develop in the stem concrete; in the footing, in the footing
        ' concrete (masonry dowels too).
        If WallType = "RC_Cant" Then
            L_d_RC = L_straight(stemlong_db, c_b, Psi_s, stemconcfc)
            L_d_RC_neg = L_straight(db_neg, c_b_neg, Psi_s_neg, stemconcfc)
            Ltop = L_d_RC : Ltop_neg = L_d_RC_neg
        Else
            Ltop = L_d_CMU : Ltop_neg = L_d_CMU_neg
        End If
        L_d = L_straight(stemlong_db, c_b, Psi_s, concfc)
        L_d_neg = L_straight(db_neg, c_b_neg, Psi_s_neg, concfc)
        L_dh = L_hooked(stemlong_db, stemlongspcg)
        L_dh_neg = L_hooked(db_neg, spcg_neg)

        For h = 0 To 50
            ftop = 1 : ftop_neg = 1
            If ifbardevtop = False Then
                ftop = Min(1, z_stem(h) / Ltop)
                ftop_neg = Min(1, z_stem(h) / Ltop_neg)
            End If
            emb = L_d_prov + stemH - z_stem(h)
            Ld_factor(h) = Min(ftop, Min(1, emb / L_d))
            Ldh_factor(h) = Min(ftop, Min(1, emb / L_dh))
            Ld_neg_factor(h) = Min(ftop_neg, Min(1, emb / L_d_neg))
            Ldh_neg_factor(h) = Min(ftop_neg, Min(1, emb / L_dh_neg))
        Next
    End Sub

    ''' <summary>
    ''' Straight development length in ft (ACI 318 12.2.3 / 25.4.2.4), as heel_design works it:
    ''' db(3/40)(fy/λ√f'c)ψtψeψsψg / [(cb + Ktr)/db], (cb + Ktr)/db at most 2.5, at least 12 in.
    ''' </summary>
    Private Function L_straight(ByVal db As Single, ByVal cb As Single, ByVal psis As Single, ByVal fc As Single) As Single
        L_straight = Max(12, db * 3 * rebarfy / 144 / 40 / lambda / Sqrt(fc / 144) * Psi_t * Psi_e * psis * Psi_g / Min(2.5, (cb + K_tr) / db)) / 12
    End Function

    ''' <summary>
    ''' Hooked development length in ft in the footing concrete, with the heel_design factors for
    ''' each code edition; at least 8db and 6 in.
    ''' </summary>
    Private Function L_hooked(ByVal db As Single, ByVal spcg As Single) As Single
        Dim psic As Single = 1
        If code <> "2021 IBC" Then
            If db <= 1.375 And spcg >= 5 Then psic = 0.7
            L_hooked = Max(Max(8 * db, 6), db * 0.02 * Psi_e * psic * rebarfy / 144 / lambda / Sqrt(concfc / 144)) / 12
        Else
            Dim omega As Single = 1
            If Not (db <= 1.375 And spcg >= 12 * db) Then psic = 1.25
            If concfc / 144 < 6000 Then omega = concfc / 144 / 15000 + 0.6
            ' ACI 318-19 25.4.3.1: fy ψe ψr ψo ψc db^1.5 / (55λ√f'c), ψr = 1.6 without confining
            ' reinforcement.
            L_hooked = Max(Max(8 * db, 6), db ^ 1.5 * Psi_e * 1.6 * psic * omega * rebarfy / 144 / 55 / lambda / Sqrt(concfc / 144)) / 12
        End If
    End Function

    ''' <summary>
    ''' TMS 402 bar size factor γ: 1.0 for #3 to #5, 1.3 for #6 and #7, 1.5 for #8 and larger.
    ''' </summary>
    Private Function CMU_gamma(ByVal db As Single) As Single
        If db <= 0.625 Then
            CMU_gamma = 1
        ElseIf db <= 0.875 Then
            CMU_gamma = 1.3
        Else
            CMU_gamma = 1.5
        End If
    End Function

    ''' <summary>
    ''' Finds the largest demand/capacity ratios over the 51 stations, their station and the
    ''' effective depth there (ft). The capacity is the hooked one when the bars are hooked and the
    ''' straight one otherwise, as the print routines back-compute it. Stations without capacity
    ''' are skipped.
    ''' </summary>
    Private Sub stem_ratios()
        Dim d, d_neg, cap, cap_neg As Single

        M_ratio = 0 : M_ratio_i = 0 : M_ratio_d = 0
        M_ratio_neg = 0 : M_ratio_neg_i = 0 : M_ratio_neg_d = 0
        V_ratio = 0 : V_ratio_i = 0 : V_ratio_d = 0
        V_ratio_neg = 0 : V_ratio_neg_i = 0 : V_ratio_neg_d = 0

        For h = 0 To 50
            ' The depths as RC_stem works them; the masonry ones are constant.
            d = d_value : d_neg = d_value_neg
            If WallType = "RC_Cant" Then
                If stemlongpos <> "Centered layer" Then
                    d = stemT + (stemTtoe + stemTheel) * z_stem(h) / stemH - (stemlongcvr + stemlong_db / 2) / 12
                    d_neg = stemT + (stemTtoe + stemTheel) * z_stem(h) / stemH - (stem2longcvr + stem2long_db / 2) / 12
                    If stemlongpos = "One curtain" Then d_neg = (stemlongcvr + stemlong_db / 2) / 12
                Else
                    d = 0.5 * stemT + stemTtoe * z_stem(h) / stemH
                    d_neg = 0.5 * stemT + stemTheel * z_stem(h) / stemH
                End If
            End If

            If stemembed = "Hooked" Then
                cap = stem_Mh(h) : cap_neg = stem_Mh_neg(h)
            Else
                cap = stem_M(h) : cap_neg = stem_M_neg(h)
            End If

            If cap > 0 AndAlso factored_M(h) / cap > M_ratio Then
                M_ratio = factored_M(h) / cap : M_ratio_i = h : M_ratio_d = d
            End If
            If cap_neg > 0 AndAlso factored_M_Neg(h) / cap_neg > M_ratio_neg Then
                M_ratio_neg = factored_M_Neg(h) / cap_neg : M_ratio_neg_i = h : M_ratio_neg_d = d_neg
            End If
            If Stem_Vn(h) > 0 AndAlso factored_V(h) / Stem_Vn(h) > V_ratio Then
                V_ratio = factored_V(h) / Stem_Vn(h) : V_ratio_i = h : V_ratio_d = d
            End If
            If Stem_Vn_neg(h) > 0 AndAlso factored_V_Neg(h) / Stem_Vn_neg(h) > V_ratio_neg Then
                V_ratio_neg = factored_V_Neg(h) / Stem_Vn_neg(h) : V_ratio_neg_i = h : V_ratio_neg_d = d_neg
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prints the CMU strength design stem checks (TMS 402) from the results CMU_stem and stem()
    ''' left, and sets the S_M, S_V and S_O labels. A centered layer, or two identical layers, gets
    ''' one flexure check at the worse face. S_O_Label reports the maximum reinforcement check.
    ''' </summary>
    Private Sub print_CMU_SD(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)
        Dim sym As Boolean = False
        Dim tms_sec As String = "9.3"
        ' TMS 402-08 and -11 (2009 and 2012 IBC) number strength design as chapter 3.
        If code = "2009 IBC" Or code = "2012 IBC" Then tms_sec = "3.3"
        If stemlongpos = "Centered" Then sym = True
        If stemlongpos = "Two layers" And stemlongsize = stem2longsize And stemlongspcg = stem2longspcg And stemlongcvr = stem2longcvr Then sym = True

        MainForm.S_O_Label.Text = "NA"
        MainForm.S_O_Label.ForeColor = Color.Green

        If sym Then
            If M_ratio_neg > M_ratio Then
                CMU_SD_flexure(doc, page, gfx, "Check for Flexure", tms_sec, M_ratio_neg, M_ratio_neg_i, factored_M_Neg(M_ratio_neg_i), M_ratio_neg_d, As_value_neg, a_value_neg, Ld_neg_factor(M_ratio_neg_i), Ldh_neg_factor(M_ratio_neg_i))
            ElseIf M_ratio > 0 Then
                CMU_SD_flexure(doc, page, gfx, "Check for Flexure", tms_sec, M_ratio, M_ratio_i, factored_M(M_ratio_i), M_ratio_d, As_value, a_value, Ld_factor(M_ratio_i), Ldh_factor(M_ratio_i))
            End If
        Else
            If M_ratio > 0 Then
                CMU_SD_flexure(doc, page, gfx, "Check for Positive Moment", tms_sec, M_ratio, M_ratio_i, factored_M(M_ratio_i), M_ratio_d, As_value, a_value, Ld_factor(M_ratio_i), Ldh_factor(M_ratio_i))
            End If
            If M_ratio_neg > 0 Then
                If M_ratio > 0 Then Output.NewLine(doc, page, gfx, 2)
                CMU_SD_flexure(doc, page, gfx, "Check for Negative Moment", tms_sec, M_ratio_neg, M_ratio_neg_i, factored_M_Neg(M_ratio_neg_i), M_ratio_neg_d, As_value_neg, a_value_neg, Ld_neg_factor(M_ratio_neg_i), Ldh_neg_factor(M_ratio_neg_i))
            End If
        End If

        MainForm.S_M_Label.Text = Format(Max(M_ratio, M_ratio_neg), "##0.00")
        If Max(M_ratio, M_ratio_neg) > 1 Then
            MainForm.S_M_Label.ForeColor = Color.Red
        Else
            MainForm.S_M_Label.ForeColor = Color.Green
        End If

        ' Masonry shear strength is the same for both directions, so one check at the worse of
        ' the two shears covers them.
        Dim Vu As Single = factored_V(V_ratio_i)
        Dim iv As Integer = V_ratio_i
        Dim ratio As Single = V_ratio
        If V_ratio_neg > V_ratio Then
            Vu = factored_V_Neg(V_ratio_neg_i) : iv = V_ratio_neg_i : ratio = V_ratio_neg
        End If
        If ratio > 0 Then
            Output.NewLine(doc, page, gfx, 2)
            Output.bold(doc, page, gfx, "Check for Shear")
            Output.NewLine(doc, page, gfx, 1.25)
            Output.reg(doc, page, gfx, "Governing shear (at " & Format(iv * stemH / 50, "##0.00") & " ft from the top of the stem), ")
            Output.regsubreg(doc, page, gfx, "V", "u")
            Output.reg(doc, page, gfx, " = " & Format(Vu / 1000, "##0.00") & " kip/ft")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.symb(doc, page, gfx, "f")
            Output.regsubreg(doc, page, gfx, "V", "n")
            Output.symb(doc, page, gfx, "= f")
            Output.reg(doc, page, gfx, " 2.25")
            Output.regsubreg_sqrt(doc, page, gfx, "f'", "m")
            Output.regsubreg(doc, page, gfx, "A", "nv")
            Output.reg(doc, page, gfx, "   (TMS 402 Section " & tms_sec & ".4.1.2, M/Vd > 1)")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.shift_x(90)
            Output.reg(doc, page, gfx, "= (" & Phi_V & ") (2.25) (")
            Output.reg_sqrt(doc, page, gfx, cmufm / 144 & " psi")
            Output.reg(doc, page, gfx, ") (" & Format(stemT * 12 - 0.375, "##0.00") & " in. × 12 in.) = " & Format(Stem_Vn(iv) / 1000, "##0.00") & " kip/ft")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.shift_x(90)
            If ratio > 1 Then
                Output.regsubreg(doc, page, gfx, "< V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(Vu / 1000, "##0.00") & " kip/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(Vu / 1000, "##0.00") & " kip/ft) ...OK")
            End If
        End If
        MainForm.S_V_Label.Text = Format(ratio, "##0.00")
        If ratio > 1 Then
            MainForm.S_V_Label.ForeColor = Color.Red
        Else
            MainForm.S_V_Label.ForeColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' One flexure block of print_CMU_SD: a = As fy / 0.8f'm b, φMn = (Ld factor) φ As fy (d - a/2)
    ''' shown as |Mu| / ratio, then the maximum reinforcement check, which sets S_O_Label.
    ''' </summary>
    Private Sub CMU_SD_flexure(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal title As String, ByVal tms_sec As String,
                               ByVal ratio As Single, ByVal i As Integer, ByVal Mu As Single, ByVal d As Single, ByVal As_ As Single, ByVal a As Single,
                               ByVal fLd As Single, ByVal fLdh As Single)
        Dim rho As Single

        Output.bold(doc, page, gfx, title)
        If title = "Check for Flexure" And M_ratio_neg > 0 Then
            Output.NewLine(doc, page, gfx, 1.25)
            Output.reg(doc, page, gfx, "Because the vertical reinforcement is arranged symmetrically with respect to the two faces of the wall, moment check at the most critical location is adequate.")
        End If
        Output.NewLine(doc, page, gfx, 1.25)
        Output.under(doc, page, gfx, "Flexural Strength:")
        Output.NewLine(doc, page, gfx, 1.25)
        Output.reg(doc, page, gfx, "Governing moment (at " & Format(i * stemH / 50, "##0.00") & " ft from the top of the stem), ")
        Output.regsubreg(doc, page, gfx, "M", "u")
        Output.reg(doc, page, gfx, " = " & Format(Mu / 1000, "##0.00") & " kip-ft/ft")
        Output.NewLine(doc, page, gfx, 1.15)
        Output.reg(doc, page, gfx, "Effective depth, d = " & Format(d * 12, "##0.00") & " in.")
        Output.NewLine(doc, page, gfx, 1.15)
        ' As_ is in ft²/ft and a in ft; 144 and 12 print in.²/ft and in.
        Output.regsubreg(doc, page, gfx, "a = A", "s")
        Output.regsubreg(doc, page, gfx, "f", "y")
        Output.regsubreg(doc, page, gfx, "/ 0.8f'", "m")
        Output.reg(doc, page, gfx, "b = (" & Format(As_ * 144, "##0.00"))
        Output.regsupreg(doc, page, gfx, " in.", "2")
        Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) / (0.8)(" & cmufm / 144 & " psi)(12 in.) = " & Format(a * 12, "##0.00") & " in.")

        If stemembed = "Hooked" Then fLd = fLdh
        Output.NewLine(doc, page, gfx, 1.15)
        Output.symb(doc, page, gfx, "f")
        Output.regsubreg(doc, page, gfx, "M", "n")
        Output.shift_x(90)
        Output.reg(doc, page, gfx, "= ")
        Output.regsubreg(doc, page, gfx, "(L", "d")
        Output.reg(doc, page, gfx, "-Factor)")
        Output.symb(doc, page, gfx, "f")
        Output.regsubreg(doc, page, gfx, " A", "s")
        Output.regsubreg(doc, page, gfx, "f", "y")
        Output.reg(doc, page, gfx, "(d - a/2)")
        Output.NewLine(doc, page, gfx, 1.0#)
        Output.shift_x(90)
        Output.reg(doc, page, gfx, "= (" & Format(fLd, "##0.00") & ") (" & Phi_M & ") (" & Format(As_ * 144, "##0.00"))
        Output.regsupreg(doc, page, gfx, " in.", "2")
        Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) [(" & Format(d * 12, "##0.00") & " in.) - (" & Format(a * 12 / 2, "##0.00") & " in.)] = " & Format(Abs(Mu) / ratio / 1000, "##0.00") & " kip-ft/ft")
        Output.NewLine(doc, page, gfx, 1.0#)
        Output.shift_x(90)
        If ratio > 1 Then
            Output.regsubreg(doc, page, gfx, "< M", "u")
            Output.reg(doc, page, gfx, "(= " & Format(Mu / 1000, "##0.00") & " kip-ft/ft) ...")
            Output.bold(doc, page, gfx, "NG")
        Else
            Output.under(doc, page, gfx, ">")
            Output.regsubreg(doc, page, gfx, " M", "u")
            Output.reg(doc, page, gfx, "(= " & Format(Mu / 1000, "##0.00") & " kip-ft/ft) ...OK")
        End If

        ' ρ = As / bd with b = 1 ft; Rho_max from CMU_stem (εmu = 0.0025, α = 1.5).
        rho = As_ / d
        Output.NewLine(doc, page, gfx, 1.5)
        Output.under(doc, page, gfx, "Maximum Flexural Reinforcement (TMS 402 Section " & tms_sec & ".3.5):")
        Output.NewLine(doc, page, gfx, 1.15)
        Output.symbsubreg(doc, page, gfx, "r", "max")
        Output.reg(doc, page, gfx, "= 0.64f'm [0.0025 / (0.0025 + 1.5 fy / Es)] / fy = " & Format(Rho_max, "##0.0000"))
        Output.NewLine(doc, page, gfx, 1.15)
        Output.symb(doc, page, gfx, "r")
        Output.regsubreg(doc, page, gfx, " = A", "s")
        Output.reg(doc, page, gfx, "/ bd = (" & Format(As_ * 144, "##0.00"))
        Output.regsupreg(doc, page, gfx, " in.", "2")
        Output.reg(doc, page, gfx, ") / (12 in.)(" & Format(d * 12, "##0.00") & " in.) = " & Format(rho, "##0.0000") & " ")
        If rho <= Rho_max Then
            Output.under(doc, page, gfx, "<")
            Output.symbsubreg(doc, page, gfx, " r", "max")
            Output.reg(doc, page, gfx, " ...OK")
            If MainForm.S_O_Label.Text <> "NG" Then
                MainForm.S_O_Label.Text = "OK"
                MainForm.S_O_Label.ForeColor = Color.Green
            End If
        Else
            Output.reg(doc, page, gfx, ">")
            Output.symbsubreg(doc, page, gfx, " r", "max")
            Output.reg(doc, page, gfx, " ...")
            Output.bold(doc, page, gfx, "NG")
            MainForm.S_O_Label.Text = "NG"
            MainForm.S_O_Label.ForeColor = Color.Red
        End If
    End Sub

End Module
