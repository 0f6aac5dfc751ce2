' Checks the cantilevered toe of a footing for flexure, bar development, reinforcement limits and
' one-way shear, and writes each step of the calculation into a PDF report through the Output
' module. The single routine toe reads geometry, material strengths, load factors and precomputed
' moment arrays from PublicVariables. It builds factored toe moments and shears for eight load
' combinations, then runs the checks in a fixed order. Results leave through the report,
' PublicVariables.governing and the MainForm labels T_M_Label, T_V_Label and T_O_Label. Lengths
' are in feet, bar diameters, cover and spacings in inches, and stresses are stored so that
' dividing by 144 gives psi.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Public Module toe_design
    Private doc As New PdfSharp.Pdf.PdfDocument
    ''' <summary>
    ''' doc is untyped, so it is an Object, and it is passed unchanged to every Output call. The
    ''' sections must stay in this order: S2 and a feed every later check, As_min from the
    ''' minimum-steel check sets the transverse ratio limit, and T_O_Label is set to OK only in the
    ''' strain check, so later checks can still override it with NG.
    ''' </summary>
    Sub toe(ByRef doc)
        Dim i As Integer
        Dim BRpres_x As Single
        ' The three arrays hold indices 0 to 8 and are indexed by load combination 1 to 8. Being
        ' locals, they start at zero on each call, which lets the loop below accumulate with x(i)
        ' = x(i) + ... without clearing them first.
        Dim totalmoment_footingNOdmgcase(8), totalmoment_backfilldmgcase(8), Shear_footingdmgcase(8), As_min As Single
        Dim hookedextension As Single
        Dim strtextension As Single
        Dim Mn, a As Single
        Dim comproductvalue As Single
        Dim phi_Vn, Vn As Single
        Dim S2 As Single
        Dim lambda, alpha As Single
        Dim i_governing As Integer
        ' M_envelope is the largest min(|toe moment|, stem moment) seen so far; M_governing and
        ' M_stem are the two moments of the combination that produced it. Shear_governing is the
        ' largest absolute toe shear.
        Dim Shear_governing, M_governing, M_stem, M_envelope As Single
        ' Every Output call in this routine works through the shared PublicVariables.page and
        ' PublicVariables.gfx, beginning with Addpage.
        Call Output.Addpage(doc, PublicVariables.page, PublicVariables.gfx)
        Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "TOE STRUCTURAL DESIGN")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        '***********************************************************************
        '************   Toe Structural Design for Design Section  1
        '***********************************************************************
        S2 = (PublicVariables.footT - (PublicVariables.toelongcvr + PublicVariables.toelong_db / 2) / 12)
        ' S2, set just above, is the effective depth d in feet: thickness less cover and half a
        ' bar, both given in inches. With footT 1.5 ft, 3 in. cover and a 0.75 in. bar, d = 1.5 -
        ' 3.375/12 = 1.219 ft (14.63 in.). It serves as d in the flexure, strain and shear checks,
        ' and as the offset of the shear section from the face.
        M_governing = 0
        M_envelope = 0
        M_stem = 0
        Shear_governing = 0
        ' Each pass builds one combination; column i of row 1 of gammaD, gammaH, gammaF, gammaL,
        ' gammaE, gamma_temp and gamma_temp2 supplies its load factors.
        For i = 1 To 8
            ' The weight of the toe slab acts as a uniform load over the toe width, which gives a
            ' cantilever moment wL²/2 at the face. Example: factor 1.2, 150 pcf, 1.5 ft thick, 4
            ' ft toe: 1.2 × 150 × 1.5 × 16 / 2 = 2,160 lb-ft/ft.
            totalmoment_footingNOdmgcase(i) = totalmoment_footingNOdmgcase(i) + PublicVariables.gammaD(1, i) * PublicVariables.concgamma * PublicVariables.footT * PublicVariables.toeW ^ 2 / 2
            ' Shear is taken at the section d from the face, so only the toe length toeW - S2
            ' beyond it loads that section. With the same numbers and d = 1.219 ft: 270 × 2.781 =
            ' 751 lb/ft.
            Shear_footingdmgcase(i) = Shear_footingdmgcase(i) + PublicVariables.gammaD(1, i) * PublicVariables.concgamma * PublicVariables.footT * (PublicVariables.toeW - S2)
            ' Soil of depth passD - footT over the toe adds weight only when that depth is
            ' nonzero, ifnopassintoedsgn is False and passanalysis is not "Neglect". And, unlike
            ' AndAlso, evaluates all three tests every time.
            If (PublicVariables.passD - PublicVariables.footT) <> 0 And Not PublicVariables.ifnopassintoedsgn And PublicVariables.passanalysis <> "Neglect" Then
                totalmoment_footingNOdmgcase(i) = totalmoment_footingNOdmgcase(i) + PublicVariables.gammaD(1, i) * PublicVariables.passgamma * (PublicVariables.passD - PublicVariables.footT) * PublicVariables.toeW ^ 2 / 2
                Shear_footingdmgcase(i) = Shear_footingdmgcase(i) + PublicVariables.gammaD(1, i) * PublicVariables.passgamma * (PublicVariables.passD - PublicVariables.footT) * (PublicVariables.toeW - S2)
            End If
            ' BRpres_x is the linear bearing pressure at distance toeW from the toe edge:
            ' appldBRpres falls by 12·P_BR·e_BR/B_foot³ for each foot. It does not depend on i, so
            ' every combination gets the same value.
            BRpres_x = PublicVariables.appldBRpres - 12 * PublicVariables.toeW * PublicVariables.P_BR * PublicVariables.e_BR / PublicVariables.B_foot ^ 3
            ' Bearing under the toe is a trapezoid from appldBRpres at the toe edge to
            ' BRpres_x at the face. It is factored by a fixed 1.4 whatever the combination.
            ' The lever arm is toeW less the trapezoid centroid measured from the toe edge.
            ' Example, 3000 and 2000 psf over 4 ft: resultant 1.4 × 5000 × 4 / 2 = 14,000 lb/ft,
            ' centroid 4 × 7000 / 15000 = 1.867 ft, arm 2.133 ft, moment 29,867 lb-ft/ft
            ' subtracted.
            totalmoment_footingNOdmgcase(i) = totalmoment_footingNOdmgcase(i) - 1.4 * (PublicVariables.appldBRpres + BRpres_x) * PublicVariables.toeW / 2 * (PublicVariables.toeW - PublicVariables.toeW * (PublicVariables.appldBRpres + 2 * BRpres_x) / 3 / (PublicVariables.appldBRpres + BRpres_x))
            ' Pressure is re-evaluated at the shear section, toeW - S2 from the toe edge, with the
            ' same linear slope as above. This overwrites the value used for the moment.
            BRpres_x = PublicVariables.appldBRpres - 12 * (PublicVariables.toeW - S2) * PublicVariables.P_BR * PublicVariables.e_BR / PublicVariables.B_foot ^ 3
            ' The trapezoid from the toe edge to the shear section, again factored by 1.4, opposes
            ' the slab and soil weight. Example: 3000 psf at the edge, slope 250 psf/ft, section
            ' at 2.781 ft: pressure 2305 psf, resultant 1.4 × 5305 × 2.781 / 2 = 10,327 lb/ft
            ' subtracted. A net below zero is handled by the Abs below.
            Shear_footingdmgcase(i) = Shear_footingdmgcase(i) - 1.4 * (PublicVariables.appldBRpres + BRpres_x) * (PublicVariables.toeW - S2) / 2
            ' The stem-side moment for the same combination uses entry 50 of each component moment
            ' array, each scaled by its factor: gammaH on backfill and passive, gammaF on water,
            ' gammaL on surcharge, adjacent and axial live, gammaD on axial dead, gamma_temp2 on
            ' top shear and moment, gamma_temp on lateral, and gammaE on seismic.
            totalmoment_backfilldmgcase(i) = PublicVariables.gammaH(1, i) * (PublicVariables.backfill_M(50) + PublicVariables.passive_M(50)) + PublicVariables.gammaF(1, i) * PublicVariables.water_M(50) + PublicVariables.gammaL(1, i) * (PublicVariables.surcharge_M(50) + PublicVariables.adjacent_M(50) + PublicVariables.axialLL_M(50)) + PublicVariables.gammaD(1, i) * PublicVariables.axialDL_M(50) + PublicVariables.gamma_temp2(1, i) * (PublicVariables.topshear_M(50) + PublicVariables.topmoment_M(50)) + PublicVariables.gamma_temp(1, i) * PublicVariables.lateral_M(50) + PublicVariables.gammaE(1, i) * PublicVariables.seismic_M(50)
            ' The restraint_M columns at row 50 are added under the same grouping: columns 0 and 2
            ' with gammaH, 1 with gammaF, 3, 4 and 8 with gammaL, 7 with gammaD, 9 with
            ' gamma_temp2, 5 with gamma_temp and 6 with gammaE.
            totalmoment_backfilldmgcase(i) = totalmoment_backfilldmgcase(i) + (PublicVariables.gammaH(1, i) * (PublicVariables.restraint_M(50, 0) + PublicVariables.restraint_M(50, 2)) + PublicVariables.gammaF(1, i) * PublicVariables.restraint_M(50, 1) + PublicVariables.gammaL(1, i) * (PublicVariables.restraint_M(50, 3) + PublicVariables.restraint_M(50, 4) + PublicVariables.restraint_M(50, 8)) + PublicVariables.gammaD(1, i) * PublicVariables.restraint_M(50, 7) + PublicVariables.gamma_temp2(1, i) * PublicVariables.restraint_M(50, 9) + PublicVariables.gamma_temp(1, i) * PublicVariables.restraint_M(50, 5) + PublicVariables.gammaE(1, i) * PublicVariables.restraint_M(50, 6))

            ' The governing combination is the one whose toe moment, capped by its stem moment, is
            ' largest. Example: toe 30 and stem 25 kip-ft gives 25, while toe 20 and stem 40 gives
            ' 20, so the first wins. A ties goes to the earlier combination because the test is
            ' strict. If no min is positive, governing keeps the value it held before this call
            ' and M_governing stays 0.
            If Math.Min(Math.Abs(totalmoment_footingNOdmgcase(i)), totalmoment_backfilldmgcase(i)) > M_envelope Then
                M_envelope = Math.Min(Math.Abs(totalmoment_footingNOdmgcase(i)), totalmoment_backfilldmgcase(i))
                ' governing is written to PublicVariables rather than to a local, and it selects
                ' the combination label printed below.
                PublicVariables.governing = i
                M_governing = Math.Abs(totalmoment_footingNOdmgcase(i))
                M_stem = totalmoment_backfilldmgcase(i)
            End If
            ' Shear is chosen independently of moment, so i_governing may name a different
            ' combination than governing. If every shear is zero, i_governing stays 0.
            If Math.Abs(Shear_footingdmgcase(i)) > Shear_governing Then
                i_governing = i
                Shear_governing = Math.Abs(Shear_footingdmgcase(i))
            End If
        Next i
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "Based on the governing load combination for moment ")
        ' Only values 1 to 8 print a label; any other governing value leaves the sentence without
        ' one.
        If PublicVariables.governing = 1 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.4(D + F)]:")
        ElseIf PublicVariables.governing = 2 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6(L + H)]:")
        ElseIf PublicVariables.governing = 3 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6H + 0.5L]:")
        ElseIf PublicVariables.governing = 4 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6H + 0.5W]:")
        ElseIf PublicVariables.governing = 5 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.0W + 0.5L + 1.6H]:")
        ElseIf PublicVariables.governing = 6 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.0E + 0.5L + 1.6H]:")
        ElseIf PublicVariables.governing = 7 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[0.9D+ 1.0W+ 1.6H]:")
        ElseIf PublicVariables.governing = 8 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[0.9(D + F) + 1.0E+ 1.6H]:")
        End If
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
        ' The note states the fixed 1.4 bearing factor used in the loop, which the printed
        ' combination does not include.
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(Bearing pressure is simply factored by an average value of 1.4.)")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
        '***********************************************************************
        '************   Checking Toe Structural DESIGN for design Section 1
        '***********************************************************************
        Dim y As Single = PublicVariables.dispYLOC
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 13)
        Call Output.toe_disp(doc, PublicVariables.page, PublicVariables.gfx, y)
        Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "Check for Flexure")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)

        '******  Flexural Strength for Design Section 1  ***************
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Flexural Strength:")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "At the critical section for moment:")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "M", "u")
        ' Mu is printed first as the uncapped |toe moment|. The lines below then either replace it
        ' by M_stem or state that no reduction applies.
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(M_governing / 1000, "##0.00") & " kip-ft/ft")

        ' M_stem is never below M_envelope, but M_governing can exceed M_stem. In that case the
        ' stem moment caps the design moment, and M_governing is overwritten before the capacity
        ' check uses it.
        If M_governing > M_stem Then
            M_governing = M_stem
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> M", "u,stem")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(M_stem / 1000, "##0.00") & " kip-ft/ft); therefore ")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "M", "u")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(M_stem / 1000, "##0.00") & " kip-ft/ft")
        Else
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "<")

            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " M", "u,stem")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(M_stem / 1000, "##0.00") & " kip-ft/ft); no reduction is required.")
        End If

        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        ' This is the stress-block depth a = As fy / (0.85 f'c b), worked per foot. toelong_As /
        ' 144 converts in² to ft², 12 / toelongspcg is bars per foot, and the 144 factors in fy
        ' and f'c cancel, leaving a in feet. Example: 0.44 in² at 12 in., 60,000 and 4000 psi:
        ' 0.44 × 60000 / (0.85 × 4000 × 12) = 0.647 in. = 0.0539 ft.
        a = PublicVariables.toelong_As / 144 * (12 / PublicVariables.toelongspcg) * PublicVariables.rebarfy / 0.85 / PublicVariables.concfc
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "a = A", "s")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "f", "y")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "/ 0.85f'", "c")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & Format(PublicVariables.toelong_As * (12 / PublicVariables.toelongspcg), "##0.0"))
        Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
        ' Format(a, ...) returns a string that VB converts back to a number before the × 12. The
        ' inches shown therefore come from a rounded to 0.01 ft, so 0.0539 ft prints as 0.6 in.;
        ' the printed S2 values are rounded the same way.
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft) (" & PublicVariables.rebarfy / 144 & " psi) / (0.85)(" & PublicVariables.concfc / 144 & " psi) = " & Format(a, "##0.00") * 12 & " in.")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        ' This is the design strength φMn = φ As fy (d - a/2) in lb-ft per foot; the stored fy
        ' times As in ft² gives pounds directly. Example with Phi_M 0.9 and the numbers above: 0.9
        ' × 26,400 × (1.219 - 0.027) = 28,320 lb-ft/ft, about 28.3 kip-ft/ft.
        Mn = PublicVariables.Phi_M * (PublicVariables.toelong_As / 144) * (12 / PublicVariables.toelongspcg) * PublicVariables.rebarfy * (S2 - 0.5 * a)
        Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "M", "n")
        Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "= f ")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " A", "s")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "f", "y")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(d - a/2)")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.shift_x(90)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & PublicVariables.Phi_M & ") (" & Format(PublicVariables.toelong_As * (12 / PublicVariables.toelongspcg), "##0.0"))
        Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft) (" & PublicVariables.rebarfy / 144 & " psi) [(" & Format(S2, "##0.00") * 12 & " in.) - (" & Format(a, "##0.00") * 12 / 2 & " in.)] = " & Format(Mn / 1000, "##0.00") & " kip-ft/ft")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.shift_x(90)
        ' The label shows demand over capacity, Mu / φMn. It turns red only when Mu exceeds φMn,
        ' so a ratio equal to 1 stays green.
        MainForm.T_M_Label.Text = Format(M_governing / Mn, "##0.00")
        If M_governing > Mn Then
            MainForm.T_M_Label.ForeColor = Color.Red

            ' The NG branch prints < because capacity is below demand.
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "< M", "u")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(M_governing / 1000, "##0.00") & " kip-ft/ft) ...")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        Else
            MainForm.T_M_Label.ForeColor = Color.Green
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " M", "u")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(M_governing / 1000, "##0.00") & " kip-ft/ft) ...OK")
        End If
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
        ' Both factors are fixed at 1.0, so their product stays under the 1.7 cap used in the
        ' straight-length formulas below.
        Dim psi_t As Single = 1.0
        Dim coating As Single = 1.0
        Dim largebar As Single
        ' Bars of 0.75 in. diameter or less take a 0.8 size factor in the straight length; larger
        ' bars take 1.
        If PublicVariables.toelong_db <= 0.75 Then
            largebar = 0.8
        Else
            largebar = 1
        End If
        Dim psi_c As Single
        Dim cover_spacing As Single
        Dim c_min As Single
        Dim A_tr As Single
        Dim n_b As Single
        ' The confinement term is the lesser of half the spacing and the distance to the bar
        ' center. Example: 12 in. spacing, 3 in. cover and a 0.75 in. bar give min(6, 3.375) =
        ' 3.375 in.; 3.375 / 0.75 = 4.5, which is then capped at 2.5.
        cover_spacing = Math.Min(PublicVariables.toelongspcg / 2, PublicVariables.toelongcvr + 0.5 * PublicVariables.toelong_db)
        ' c_min is 0 on both code paths, so the confinement ratio is cover_spacing / db alone.
        c_min = 0
        'development length for uncoated bars
        If Not (PublicVariables.code = "2021 IBC") Then
            A_tr = 1
            ' ψc is 0.7 for bars of 1.375 in. or smaller at a spacing of at least 5 in., otherwise
            ' 1. A_tr is fixed at 1 on this path.
            If PublicVariables.toelong_db <= 1.375 And PublicVariables.toelongspcg >= 5 Then
                psi_c = 0.7
            Else
                psi_c = 1
            End If
            '	 Straight embedment
            strtextension = Math.Max(12, PublicVariables.toelong_db * (3 * PublicVariables.rebarfy / 144 / 40 / PublicVariables.lambda / Math.Sqrt(PublicVariables.concfc / 144)) * (largebar * Math.Min(1.7, psi_t * coating) / Math.Min(2.5, (cover_spacing + c_min) / PublicVariables.toelong_db))) / 12
            'Hooked embedment
            hookedextension = Math.Max(Math.Max(8 * PublicVariables.toelong_db, 6), PublicVariables.toelong_db * 0.02 * coating * psi_c * A_tr * PublicVariables.rebarfy / 144 / PublicVariables.lambda / Math.Sqrt(PublicVariables.concfc / 144)) / 12
        End If
        '  IBC 2021: ACI 318-19: section 25.4.3 :Hooked embedmennt
        'dth = ( fy db ) / ( 50 λ √'f c ) (25.4.3.1c)
        'dte = ( fy db ) / ( 60 λ √'f c ) (25.4.3.2b)
        If PublicVariables.code = "2021 IBC" Then
            ' The local lambda set here is separate from PublicVariables.lambda. The 2021 straight
            ' length multiplies by this local factor, while both lengths still divide by
            ' PublicVariables.lambda.
            A_tr = 1.6
            lambda = 1

            ' Steel above 60,000 psi raises the local factor to 1.15, and above 80,000 psi to 1.3;
            ' the second test overrides the first. At exactly 60,000 psi the factor stays 1,
            ' giving the same straight length as the other path, 1.42 ft in the example.
            If PublicVariables.rebarfy / 144 > 60000 Then lambda = 1.15
            If PublicVariables.rebarfy / 144 > 80000 Then lambda = 1.3
            ' n_b is 1 for bars of 1.375 in. or smaller spaced at least 12 db apart, else 1.25.
            ' With 0.75 in. bars, the spacing must be at least 9 in. for n_b to be 1.
            If PublicVariables.toelong_db <= 1.375 And PublicVariables.toelongspcg >= 12 * PublicVariables.toelong_db Then
                n_b = 1
            Else
                n_b = 1.25
            End If
            ' Below 6000 psi, ψc grows linearly from 0.6: 4000 psi gives 4000/15000 + 0.6 = 0.867.
            ' From 6000 psi up it is 1. The hooked length then scales with db^1.5: 0.0182 × 1.6 ×
            ' 0.867 × 60000 × 0.75^1.5 / 63.25 = 15.6 in., or 1.30 ft, never below 8db or 6 in.
            If PublicVariables.concfc / 144 < 6000 Then
                psi_c = PublicVariables.concfc / 144 / 15000 + 0.6
            Else
                psi_c = 1
            End If
            '	 Straight embedment (25.4.2.3a)
            strtextension = Math.Max(12, PublicVariables.toelong_db * (3 * PublicVariables.rebarfy / 144 / 40 / PublicVariables.lambda / Math.Sqrt(PublicVariables.concfc / 144)) * (largebar * lambda * Math.Min(1.7, psi_t * coating) / Math.Min(2.5, (cover_spacing + c_min) / PublicVariables.toelong_db))) / 12
            'Hooked embedment
            hookedextension = Math.Max(Math.Max(8 * PublicVariables.toelong_db, 6), PublicVariables.toelong_db ^ 1.5 * 0.0182 * coating * A_tr * n_b * psi_c * (PublicVariables.rebarfy / 144) / PublicVariables.lambda / Math.Sqrt(PublicVariables.concfc / 144)) / 12
        End If
        ' Section numbers are printed only for the five code strings tested here; any other value
        ' of code ends the heading after "Sections".
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Required development length for " & MainForm.ComboBox11.Text & " bars (ACI 318 Sections")
        If PublicVariables.code = "2012 IBC" Or PublicVariables.code = "2009 IBC" Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " 12.2 and 12.5):")
        ElseIf PublicVariables.code = "2015 IBC" Or PublicVariables.code = "2018 IBC" Or PublicVariables.code = "2021 IBC" Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " 25.4.2 and 25.4.3):")
        End If
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "Straight embedment: ")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "L", "d")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(strtextension, "##0.00") & " ft          Hooked embedment: ")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "L", "dh")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(hookedextension, "##0.00") & " ft")
        Dim bcheck As String
        Dim Beta1 As Single
        '	IBC 2021: ACI 318-19: section 7.3.3.1 (replaces 10.3.5)
        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = "2012 IBC" Then
            ' bcheck is set only for the listed code strings. For any other value it stays
            ' Nothing, which VB concatenates as an empty string in the heading.
            bcheck = "10.3.5"
        ElseIf PublicVariables.code = "2015 IBC" Or PublicVariables.code = "2018 IBC" Or PublicVariables.code = "2021 IBC" Then
            bcheck = "7.3.3.1"
        End If
        ' β1 is 0.85 up to 4000 psi and drops 0.05 per 1000 psi above it, never below 0.65. For
        ' example, 5000 psi gives 0.80, and 8000 psi and up give 0.65.
        If PublicVariables.concfc / 144 <= 4000 Then
            Beta1 = 0.85
        Else
            Beta1 = Math.Max(0.65, 0.85 - (PublicVariables.concfc / 144 - 4000) / 1000 * 0.05)
        End If

        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.5)
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Maximum Flexural Steel (ACI 318 Section " & bcheck & "):")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
        Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "e", "t")

        Call Output.shift_x(80)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.003[d/(a/")
        Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "b", "1")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") - 1]")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
        Call Output.shift_x(80)
        ' The net tensile strain is εt = 0.003(d/c - 1) with c = a/β1. Example: c = 0.0539 / 0.85
        ' = 0.0634 ft, d/c = 19.2, so εt = 0.003 × 18.2 = 0.055. The printed inputs are rounded,
        ' but the result uses full S2 and a.
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.003[(" & Format(S2, "##0.00") * 12 & " in.)/(" & Format(a, "##0.00") * 12 & " in./" & Format(Beta1, "##0.00") & ") - 1] = " & Format(0.003 * (S2 / (a / Beta1) - 1), "##0.000"))

        ' For "2021 IBC" the required strain is fy/Es + 0.003, with rebarfy / 144000 giving ksi:
        ' 60 / 29000 + 0.003 = 0.00507. Every other code uses a flat 0.004.
        If PublicVariables.code = "2021 IBC" Then
            'ACI318-19: εt,min = (fy/Es) + 0.003 with Es = 29000 ksi
            comproductvalue = (PublicVariables.rebarfy / 144000) / 29000 + 0.003
        Else
            comproductvalue = 0.004
        End If

        ' This is the only place T_O_Label becomes OK. The minimum-steel, spacing and transverse
        ' checks below can only turn it to NG, so the label ends OK only if all of them pass. A
        ' strain equal to the limit passes.
        If 0.003 * (S2 / (a / Beta1) - 1) >= comproductvalue Then
            MainForm.T_O_Label.Text = "OK"
            MainForm.T_O_Label.ForeColor = Color.Green
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " " & Format(comproductvalue, "##0.0000") & " ...OK")
        Else
            MainForm.T_O_Label.Text = "NG"
            MainForm.T_O_Label.ForeColor = Color.Red
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " < " & Format(comproductvalue, "##0.0000") & " ...")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If
        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = "2012 IBC" Then
            bcheck = "10.5.4"
        ElseIf PublicVariables.code = "2015 IBC" Or PublicVariables.code = "2018 IBC" Or PublicVariables.code = "2021 IBC" Then
            bcheck = "7.6.1.1"
        End If
        '   IBC 2021: As min = 0.0018A g (for δ f y ranging in between 60 ksi and 80 ksi)
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.5)
        Call Output.CheckLine(doc, PublicVariables.page, PublicVariables.gfx, 3)
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Minimum Flexural Steel (ACI 318 Section " & bcheck & "):")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)

        ' As_min is the minimum steel area in in²/ft. 0.0216 is 0.0018 over a 12
        ' in. strip, so a 1.5 ft footing gives 0.0216 × 18 = 0.389 in²/ft. The three branches
        ' cover every code and fy, so As_min is always set before the transverse check reads it.
        If PublicVariables.code = "2021 IBC" Then
            As_min = 0.0216 * PublicVariables.footT * 12
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "s,min")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.0018")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "g")
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            Call Output.shift_x(95)
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (0.0018) (12 in.) (" & Format(PublicVariables.footT * 12, "##0.00") & " in.)")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(As_min, "##0.000"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft")
        End If
        ' For fy of 60 ksi or more under the older codes, As_min is the larger of 0.0018 ×
        ' 60,000/fy and 0.0014, each times the gross area per foot.
        If Not (PublicVariables.code = "2021 IBC") And PublicVariables.rebarfy / 144000 >= 60 Then
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "s,min")
            Call Output.shift_x(95)
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= Greater of  (0.0018×60,000 /")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "f", "y")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, ") A", "g")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "  and  0.0014")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "g")
            ' 108 / fy(psi) equals 0.0018 × 60,000 / fy; multiplying by 12 in. and the thickness
            ' in inches gives in²/ft. Example, 18 in. thick: fy 75 ksi gives 0.00144 × 216 =
            ' 0.311, above 0.0014 × 216 = 0.302. At 80 ksi, 0.00135 falls below the 0.0014 floor
            ' (0.0168 = 0.0014 × 12), so the floor governs.
            As_min = 108 / (PublicVariables.rebarfy / 144) * 12 * PublicVariables.footT * 12
            As_min = Math.Max(As_min, 0.0168 * PublicVariables.footT * 12)
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            Call Output.shift_x(95)
            ' The same expression is recomputed, so equality holds exactly when the first term
            ' governed, and it decides which coefficient is printed.
            If As_min = 108 / (PublicVariables.rebarfy / 144) * 12 * PublicVariables.footT * 12 Then
                Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & Format(108 / (PublicVariables.rebarfy / 144), "##0.0000") & ") (12 in.) (" & Format(PublicVariables.footT * 12, "##0.00") & " in.)")
            Else
                Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & 0.0014 & ") (12 in.) (" & Format(PublicVariables.footT * 12, "##0.00") & " in.)")
            End If
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(As_min, "##0.000"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft")
        End If
        If Not (PublicVariables.code = "2021 IBC") And PublicVariables.rebarfy / 144000 < 60 Then
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "s,min")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.0020")

            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "g")
            ' 0.024 is 0.0020 × 12 in.; an 18 in. footing needs 0.024 × 18 = 0.432 in²/ft.
            As_min = 0.024 * PublicVariables.footT * 12
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            Call Output.shift_x(95)
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (0.0020 ) (12 in.) (" & Format(PublicVariables.footT * 12, "##0.00") & " in.)")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(As_min, "##0.000"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft")
        End If
        ' Provided steel per foot is bar area × 12 / spacing; for example, 0.44 in² at 12 in.
        ' gives 0.44 in²/ft, which passes a 0.389 requirement. Equality passes.
        If As_min <= PublicVariables.toelong_As * (12 / PublicVariables.toelongspcg) Then
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " A", "s,provided")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(PublicVariables.toelong_As * (12 / PublicVariables.toelongspcg), "##0.000"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft)")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " ...OK")
        Else
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> A", "s,provided")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(PublicVariables.toelong_As * (12 / PublicVariables.toelongspcg), "##0.000"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft)")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, " ...NG")

            MainForm.T_O_Label.Text = "NG"
            MainForm.T_O_Label.ForeColor = Color.Red
        End If
        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = "2012 IBC" Then
            bcheck = "10.5.4"
        ElseIf PublicVariables.code = "2015 IBC" Or PublicVariables.code = "2018 IBC" Or PublicVariables.code = "2021 IBC" Then
            bcheck = "7.7.2.3"
        End If
        '   max spacing of reinforcement distributed along maximum tension reinforcement in flexural member
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.5)
        Call Output.CheckLine(doc, PublicVariables.page, PublicVariables.gfx, 3)
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Maximum Spacing of Flexural Reinforcement (ACI 318 Section " & bcheck & "):")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "s = " & PublicVariables.toelongspcg & " in.")
        ' The spacing limit is the lesser of 18 in. and three times the thickness in inches; an 18
        ' in. footing gives min(18, 54) = 18 in. A failure only sets T_O_Label to NG.
        If PublicVariables.toelongspcg <= Math.Min(18, 3 * PublicVariables.footT * 12) Then
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " s", "max")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 3h and 18 in. = " & Format(Math.Min(18, 3 * PublicVariables.footT * 12), "##0.0") & " in.) ...OK")
        Else
            MainForm.T_O_Label.Text = "NG"
            MainForm.T_O_Label.ForeColor = Color.Red
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> s", "max")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 3h and 18 in. = " & Format(Math.Min(18, 3 * PublicVariables.footT * 12), "##0.0") & " in.) ...")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If

        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
        '  SHEAR FORCE DESIGN
        Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "Check for Shear")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "At the critical section for shear:")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "Based on the governing load combination for shear ")
        ' Only combinations 7 and 8 get a label in the shear header; for any other i_governing the
        ' sentence ends without one.
        If i_governing = 7 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[0.9D+ 1.0W+ 1.6H]:")
        ElseIf i_governing = 8 Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[0.9(D + F) + 1.0E+ 1.6H]:")
        End If
        If Not PublicVariables.code = "2021 IBC" Then
            ' This computes φVc = φ 2λ√f'c b d with b = 12 in. √concfc is 12√f'c(psi) and S2 is
            ' d/12, so 12 × √concfc × S2 equals 12√f'c × d in inches. Example with Phi_V 0.75,
            ' 4000 psi and d 14.63 in.: 0.75 × 2 × 63.25 × 12 × 14.63 = 16,650 lb/ft.
            phi_Vn = 12 * PublicVariables.Phi_V * 2 * PublicVariables.lambda * Math.Sqrt(PublicVariables.concfc) * S2
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "n")
            Call Output.shift_x(90)
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "= f")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " 2")
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "l")
            Call Output.regsubreg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "f'", "c")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "d")
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            Call Output.shift_x(90)
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & PublicVariables.Phi_V & ") (2) (" & PublicVariables.lambda & ") (")
            Call Output.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.concfc / 144 & " psi")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") (" & Format(S2, "##0.00") * 12 & " in.) = " & Format(phi_Vn / 1000, "##0.00") & " kip/ft")
            ' This sets the shear ratio Vu / φVn for the label; its color is set by the comparison
            ' after the 2021 block.
            MainForm.T_V_Label.Text = Format(Shear_governing / phi_Vn, "##0.00")
        End If
        '   ACI 318-19: 22.5.5.1.3
        If PublicVariables.code = "2021 IBC" Then
            ' λs = √(2 / (1 + d/10)), with d in inches (12 × S2), capped at 1. Example, d = 14.63
            ' in.: √(2 / 2.463) = 0.901. It reaches 1 only for d of 10 in. or less.
            comproductvalue = Math.Sqrt(2 / (1 + 12 * S2 / 10))
            comproductvalue = Math.Min(comproductvalue, 1)
            ' ρw is one bar's area over spacing × d, the same as steel per foot over 12 d: 0.44 /
            ' (12 × 14.63) = 0.00251.
            alpha = PublicVariables.toelong_As / (PublicVariables.toelongspcg * (12 * S2))
            ' Vc = 8 λs λ ρw^0.33 √f'c b d, using the same 12 × √concfc × S2 identity as the older
            ' formula. Example: ρw^0.33 = 0.139, so 8 × 0.901 × 0.139 × 63.25 × 175.5 ≈ 11,090
            ' lb/ft.
            Vn = 8 * comproductvalue * PublicVariables.lambda * alpha ^ 0.33 * Math.Sqrt(PublicVariables.concfc) * 12 * S2
            phi_Vn = PublicVariables.Phi_V * Vn

            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
            Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "l", "s")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = ")
            Call Output.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "2 / (1 + d/10)")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " ")
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " 1  = ")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, Format(comproductvalue, "##0.000"))
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "          ACI 318 Section 22.5.5.1.3")
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
            Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "r", "w")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " = A", "s")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " / (12 in. x d)")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = (" & Format(PublicVariables.toelong_As * (12 / PublicVariables.toelongspcg), "##0.0"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft) / (12 in. x " & Format(S2, "##0.00") * 12 & " in.) = " & Format(alpha, "##0.0000"))

            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "c")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 8")
            Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "l", "s")
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "l")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(")
            Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "r", "w")
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, ")", "0.33")
            Call Output.regsubreg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "f'", "c")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "d")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 8 (" & Format(comproductvalue, "##0.000") & ") (" & PublicVariables.lambda & ") (" & Format(alpha, "##0.0000"))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, ")", "0.33")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " (")
            Call Output.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.concfc / 144 & " psi")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") (" & Format(S2, "##0.00") * 12 & " in.) = " & Format(Vn / 1000, "##0.00") & " kip/ft")

            ' comproductvalue is reused for the upper limit 5λ√f'c b d, which replaces Vn when
            ' smaller. In the example, 5 × 63.25 × 175.5 = 55,500 lb/ft does not bind.
            comproductvalue = 5 * PublicVariables.lambda * Math.Sqrt(PublicVariables.concfc) * 12 * S2
            If comproductvalue < Vn Then Vn = comproductvalue
            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "c,max")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 5")
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "l")
            Call Output.regsubreg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "f'", "c")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "d")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 5 (" & PublicVariables.lambda & ") (")
            Call Output.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.concfc / 144 & " psi")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") (" & Format(S2, "##0.00") * 12 & " in.) = " & Format(comproductvalue / 1000, "##0.00") & " kip/ft")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " => V", "c")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " & Format(Vn / 1000, "##0.00") & " kip/ft")

            Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " V", "n")
            Call Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "= f")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " V", "c")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 0.75 (" & Format(Vn / 1000, "##0.00") & ") = ")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, Format(phi_Vn / 1000, "##0.00") & " kip/ft ")
            MainForm.T_V_Label.Text = Format(Shear_governing / phi_Vn, "##0.00")
        End If
        ' One comparison serves both code paths, since each leaves its strength in phi_Vn;
        ' equality counts as OK.
        If Shear_governing > phi_Vn Then
            MainForm.T_V_Label.ForeColor = Color.Red
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "< V", "u")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(Shear_governing / 1000, "##0.00") & " kip/ft) ...")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        Else
            MainForm.T_V_Label.ForeColor = Color.Green
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " V", "u")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(Shear_governing / 1000, "##0.00") & " kip/ft) ...OK")
        End If
        '   OTHER STRUCTURAL CHECK
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
        Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "Other Structural Checks:")
        ' bcheck is reassigned before each heading; under 2015 and later codes, both transverse
        ' checks cite 7.6.4.1.
        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = "2012 IBC" Then
            bcheck = "7.12.2.1"
        ElseIf PublicVariables.code = "2015 IBC" Or PublicVariables.code = "2018 IBC" Or PublicVariables.code = "2021 IBC" Then
            bcheck = "7.6.4.1"
        End If
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Minimum Transverse Reinforcement (ACI 318 Section " & bcheck & "):")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "r", "t")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "= A", "s,t")
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "/ s", "t")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "t =")

        ' n_b is reused here for the provided transverse ratio: twice foottrns_As over spacing ×
        ' thickness in inches. Example: 0.31 in² at 12 in. in an 18 in. footing gives 0.62 / 12 /
        ' 18 = 0.00287. With iffoottrns False the ratio is 0, so the check below fails whenever
        ' As_min is positive.
        If PublicVariables.iffoottrns Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(" & Format(2 * PublicVariables.foottrns_As, "##0.00"))
            n_b = (2 * PublicVariables.foottrns_As / PublicVariables.foottrnsspcg / (PublicVariables.footT * 12))
            Call Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") / (" & PublicVariables.foottrnsspcg & " in.)(" & Format(PublicVariables.footT * 12, "##0.00") & " in.) = " & Format(n_b, "##0.0000"))
        Else
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "0.0")
            n_b = 0
        End If
        ' The required ratio divides As_min, the minimum area per foot from the flexure checks, by
        ' the 12 in. strip × thickness. It reduces to the coefficient used there, e.g.
        ' 0.389 / (12 × 18) = 0.0018.
        comproductvalue = As_min / (12 * PublicVariables.footT * 12)
        ' Equality passes; a failure only sets T_O_Label to NG.
        If n_b >= comproductvalue Then
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "  ")
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, " r", "t,min")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(comproductvalue, "##0.0000") & ") ...OK")
        Else
            MainForm.T_O_Label.Text = "NG"
            MainForm.T_O_Label.ForeColor = Color.Red
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "  <")
            Call Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, " r", "t,min")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(comproductvalue, "##0.0000") & ") ...")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If
        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = "2012 IBC" Then
            bcheck = "7.12.2.2"
        ElseIf PublicVariables.code = "2015 IBC" Or PublicVariables.code = "2018 IBC" Or PublicVariables.code = "2021 IBC" Then
            bcheck = "7.6.4.1"
        End If
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.5)
        Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Maximum Spacing of Transverse Reinforcement (ACI 318 Section " & bcheck & "):")
        Call Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "s", "t")
        Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & PublicVariables.foottrnsspcg & " in.")
        ' The limit is the lesser of 18 in. and five times the thickness in inches, so any footing
        ' 3.6 in. or thicker is limited to 18 in. foottrnsspcg is checked whether or not
        ' iffoottrns is set.
        If PublicVariables.foottrnsspcg <= Math.Min(18, 5 * PublicVariables.footT * 12) Then
            Call Output.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " s", "t,max")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 5h and 18 in. = " & Format(Math.Min(18, 5 * PublicVariables.footT * 12), "##0.0") & " in.) ...OK")

        Else
            MainForm.T_O_Label.Text = "NG"
            MainForm.T_O_Label.ForeColor = Color.Red
            Call Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> s", "t,max")
            Call Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 5h and 18 in. = " & Format(Math.Min(18, 5 * PublicVariables.footT * 12), "##0.0") & " in.) ...")
            Call Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If
    End Sub
End Module
