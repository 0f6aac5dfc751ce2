' Writes the allowable-stress flexure and shear checks for a masonry stem wall into a PDF report,
' then updates the result labels on the main form. It first decides whether to print one combined
' flexure check or separate positive and negative moment checks. For the combined check it copies
' the governing negative-moment data into the positive-moment variables, so it changes shared
' module state. It then prints the demand, the section properties, the compression and tension
' capacities and an OK/NG verdict, and finishes with shear the same way. Each Output call appends
' text at the current cursor, so the order of calls is the layout. All ratios, indices, arrays and
' section values must already be computed in module fields before this runs.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports System.Reflection
Partial Module Stem_design


    ''' <summary>
    ''' doc, page and gfx are not used directly; they are passed unchanged to every Output call, and
    ''' this method writes no other output.
    ''' </summary>
    Private Sub print_CMU_ASD(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)

        ' "Yes" prints separate positive and negative moment sections; "No" prints one combined
        ' "Check for Flexure" section for the larger ratio.
        Dim checkmoment As String
        checkmoment = "Yes"
        If stemlongpos = "Centered" Then
            checkmoment = "No"
        End If
        ' Two layers with equal size, spacing and cover give the same section for either moment
        ' sign, so only the larger ratio needs to be reported, as with a centered layer.
        If stemlongpos = "Two layers" And stemlongsize = stem2longsize And stemlongspcg = stem2longspcg And stemlongcvr = stem2longcvr Then
            checkmoment = "No"
        End If


        If checkmoment = "No" Then
            ' The negative station, moment, depth and spacing are copied into the positive-moment
            ' variables so the single section below prints them. This overwrites the entry of
            ' factored_M at that index for any later reader.
            If M_ratio_neg > M_ratio Then
                M_ratio_i = M_ratio_neg_i
                factored_M(M_ratio_i) = factored_M_Neg(M_ratio_neg_i)
                M_ratio_d = M_ratio_neg_d
                stemlongspcg = stem2longspcg
            End If
            ' From here M_ratio holds the larger ratio, but M_ratio_neg keeps its own value for
            ' the note at 37 and the label at 332.
            M_ratio = Math.Max(M_ratio, M_ratio_neg)
        End If

        ' A ratio of zero or less prints no flexure section at all.
        If M_ratio > 0 Then

            If checkmoment = "Yes" Then
                Output.bold(doc, page, gfx, "Check for Positive Moment")
            End If
            If checkmoment = "No" Then
                Output.bold(doc, page, gfx, "Check for Flexure")
                If M_ratio_neg > 0 Then
                    Output.NewLine(doc, page, gfx, 1.25)
                    Output.reg(doc, page, gfx, "Because the vertical reinforcement is arranged synmmetrically with respect to the two faces of the wall, moment check at the most critical location is adequate.")
                End If
            End If

            Output.NewLine(doc, page, gfx, 1.25)

            Output.under(doc, page, gfx, "Flexural Strength:")

            Output.NewLine(doc, page, gfx, 1.25)

            ' The location treats the station index as steps of stemH/50 from the top; for
            ' example, index 25 with stemH = 10 prints 5.00 ft.
            Output.reg(doc, page, gfx, "Governing moment (at " & Format(M_ratio_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")

            Output.regsubreg(doc, page, gfx, "M", "app")

            ' Dividing by 1000 turns the stored moment into the printed kip-ft/ft.
            Output.reg(doc, page, gfx, " = " & Format(factored_M(M_ratio_i) / 1000, "##0.00") & " kip-ft/ft")

            Output.NewLine(doc, page, gfx, 1.15)

            ' M_ratio_d is held in feet; ×12 prints it in inches.
            Output.reg(doc, page, gfx, "Effective depth, d = " & Format(M_ratio_d * 12, "##0.00") & " in.")

            Output.NewLine(doc, page, gfx, 1.15)

            ' These lines print only the formula text; n_value, Rho_value, k_value and j_value are
            ' computed before this method runs.
            Output.regsubreg(doc, page, gfx, "n = E", "s")
            Output.regsubreg(doc, page, gfx, "/ E", "m")
            Output.regsubreg(doc, page, gfx, "= 29000000 / 900f'", "m")
            Output.reg(doc, page, gfx, "= " & Format(n_value, "##0.0"))

            Output.NewLine(doc, page, gfx, 1.15)

            Output.symb(doc, page, gfx, "r")
            Output.regsubreg(doc, page, gfx, " = A", "s")
            Output.reg(doc, page, gfx, "/ d = " & Format(Rho_value, "##0.0000"))

            Output.NewLine(doc, page, gfx, 1.15)

            Output.k_expression(doc, page, gfx)
            Output.reg(doc, page, gfx, " = " & Format(k_value, "##0.000"))

            Output.NewLine(doc, page, gfx, 1.15)

            Output.reg(doc, page, gfx, "j = 1 - k/3 = " & Format(j_value, "##0.000"))

            Output.NewLine(doc, page, gfx, 1.25)

            Output.regsubreg(doc, page, gfx, "M", "compression")

            ' The shift of 125 lines the "=" rows up under one another, after the label on the
            ' first row.
            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.reg(doc, page, gfx, " (1/2) [")

            ' A code string that matches none of these branches prints no stress coefficient, but
            ' the bracket is still printed.
            If code = "2012 IBC" Or code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                Output.regsubreg(doc, page, gfx, "0.45f'", "m")
            ElseIf code = "2009 IBC" Then
                Output.regsubreg(doc, page, gfx, "0.33f'", "m")
            End If


            Output.regsupreg(doc, page, gfx, "kjd", "2")
            Output.reg(doc, page, gfx, "]")

            Output.NewLine(doc, page, gfx, 1)

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            ' F_m is stored per square foot, so /144 prints psi, and d² in ft² ×144 prints in².
            ' For example, F_m = 129600 prints 900.0 psi.
            Output.reg(doc, page, gfx, "(1/2) (" & Format(F_m / 144, "##0.0") & " psi) " &
                       "(" & Format(k_value, "##0.000") & ") " &
                       "(" & Format(j_value, "##0.000") & ") " &
                       "(" & Format(M_ratio_d ^ 2 * 144, "##0.00"))

            Output.regsupreg(doc, page, gfx, " in.", "2")
            Output.reg(doc, page, gfx, ") = ")


            ' In feet this gives lb-ft per foot of wall, and /1000 gives kip-ft/ft. For example,
            ' F_m = 129600, k = 0.3, j = 0.9 and d = 0.5 give 4374, printed as 4.37.
            Output.reg(doc, page, gfx, Format(0.5 * F_m * k_value * j_value * M_ratio_d ^ 2 / 1000, "##0.00") & " kip-ft/ft")

            ' The two branches cover every case, so the initial 1 is always replaced by the hooked
            ' or straight development factor at the governing station.
            Dim bfactor As Single
            bfactor = 1
            If stemembed <> "Hooked" Then
                bfactor = Ld_factor(M_ratio_i)
            ElseIf stemembed = "Hooked" Then
                bfactor = Ldh_factor(M_ratio_i)
            End If

            Output.NewLine(doc, page, gfx, 1.15)

            Output.regsubreg(doc, page, gfx, "M", "tension")

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.regsubreg(doc, page, gfx, "(L", "d")
            Output.reg(doc, page, gfx, "-Factor)")
            Output.regsubreg(doc, page, gfx, "A", "s")
            Output.regsubreg(doc, page, gfx, "F", "s")
            Output.reg(doc, page, gfx, "jd")

            Output.NewLine(doc, page, gfx, 1)

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.reg(doc, page, gfx, "(" & Format(bfactor, "##0.00") & ") ")


            ' As_value is in ft² per foot, so ×144 prints in²/ft.
            Output.reg(doc, page, gfx, "(" & Format((As_value * 144), "##0.00"))

            Output.regsupreg(doc, page, gfx, " in.", "2")

            Output.reg(doc, page, gfx, "/ft) " &
                       "(" & Format(rebarfs, "##0.0") & " psi) " &
                       "(" & Format(j_value, "##0.000") & ") " &
                       "(" & Format(M_ratio_d * 12, "##0.00") & " in.)")

            Output.reg(doc, page, gfx, " = ")
            ' rebarfs in psi ×144 gives psf, and multiplying by As (ft²), j and d (ft) gives
            ' lb-ft/ft. For example, 24000 psi, As = 0.002, j = 0.9, d = 0.5 and a factor of 1
            ' give 3.11 kip-ft/ft.
            Output.reg(doc, page, gfx, Format(bfactor * rebarfs * 144 * As_value * j_value * M_ratio_d / 1000, "##0.00") & " kip-ft/ft")

            Output.NewLine(doc, page, gfx, 1.15)

            Output.reg(doc, page, gfx, "Governing M")

            Output.shift_x(125)

            ' The governing capacity is back-calculated as |M_app| divided by the ratio, not taken
            ' as the smaller of the two printed values. For example, 6000 with a ratio of 1.5
            ' prints 4.00. M_ratio > 0 guards the division.
            Output.reg(doc, page, gfx, "= " & Format(Math.Abs(factored_M(M_ratio_i)) / M_ratio / 1000, "##0.00") & " kip-ft/ft")
            ' A ratio above 1 means the demand exceeds the capacity; exactly 1 still prints OK.
            If M_ratio > 1 Then
                Output.regsubreg(doc, page, gfx, " < M", "app")
                Output.reg(doc, page, gfx, "(" & "= " & Format(Math.Abs(factored_M(M_ratio_i)) / 1000, "##0.00") & " kip-ft/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " M", "app")
                Output.reg(doc, page, gfx, "(" & "= " & Format(Math.Abs(factored_M(M_ratio_i)) / 1000, "##0.00") & " kip-ft/ft) ...OK")
            End If


        End If


        ' The separate negative section is printed only when the checks were not combined above.
        If M_ratio_neg > 0 And checkmoment = "Yes" Then
            Output.NewLine(doc, page, gfx, 2)

            Output.bold(doc, page, gfx, "Check for Negative Moment")

            Output.NewLine(doc, page, gfx, 1.25)

            Output.under(doc, page, gfx, "Flexural Strength:")

            Output.NewLine(doc, page, gfx, 1.25)

            ' This section indexes the _neg arrays with M_ratio_neg_i and never reads the
            ' positive-moment variables that may have been overwritten.
            Output.reg(doc, page, gfx, "Governing moment (at " & Format(M_ratio_neg_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")

            Output.regsubreg(doc, page, gfx, "M", "app")

            Output.reg(doc, page, gfx, " = " & Format(factored_M_Neg(M_ratio_neg_i) / 1000, "##0.00") & " kip-ft/ft")

            Output.NewLine(doc, page, gfx, 1.15)

            Output.reg(doc, page, gfx, "Effective depth, d = " & Format(M_ratio_neg_d * 12, "##0.00") & " in.")

            Output.NewLine(doc, page, gfx, 1.15)

            Output.regsubreg(doc, page, gfx, "n = E", "s")
            Output.regsubreg(doc, page, gfx, "/ E", "m")
            Output.regsubreg(doc, page, gfx, "= 29000000 / 900f'", "m")
            Output.reg(doc, page, gfx, "= " & Format(n_value, "##0.0"))

            Output.NewLine(doc, page, gfx, 1.15)

            Output.symb(doc, page, gfx, "r")
            Output.regsubreg(doc, page, gfx, " = A", "s")
            Output.reg(doc, page, gfx, "/ d = " & Format(Rho_value_neg, "##0.0000"))

            Output.NewLine(doc, page, gfx, 1.15)

            Output.k_expression(doc, page, gfx)
            Output.reg(doc, page, gfx, " = " & Format(k_value_neg, "##0.000"))

            Output.NewLine(doc, page, gfx, 1.15)

            Output.reg(doc, page, gfx, "j = 1 - k/3 = " & Format(j_value_neg, "##0.000"))

            Output.NewLine(doc, page, gfx, 1.25)

            Output.regsubreg(doc, page, gfx, "M", "compression")

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.reg(doc, page, gfx, " (1/2) [")

            If code = "2012 IBC" Or code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                Output.regsubreg(doc, page, gfx, "0.45f'", "m")
            ElseIf code = "2009 IBC" Then
                Output.regsubreg(doc, page, gfx, "0.33f'", "m")
            End If
            Output.regsupreg(doc, page, gfx, "kjd", "2")
            Output.reg(doc, page, gfx, "]")

            Output.NewLine(doc, page, gfx, 1.15)

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.reg(doc, page, gfx, "(1/2) (" & Format(F_m / 144, "##0.0") & " psi) " &
                       "(" & Format(k_value_neg, "##0.000") & ") " &
                       "(" & Format(j_value_neg, "##0.000") & ") " &
                       "(" & Format(M_ratio_neg_d ^ 2 * 144, "##0.00"))

            Output.regsupreg(doc, page, gfx, " in.", "2")

            ' For a centered layer, the computed value uses the positive-moment k and j; otherwise
            ' it uses the negative-moment k and j, along with the negative depth.
            If stemlongpos = "Centered" Then
                Output.reg(doc, page, gfx, ")" & " = " & Format(0.5 * F_m * k_value * j_value * M_ratio_neg_d ^ 2 / 1000, "##0.00") & " kip-ft/ft")
            Else
                Output.reg(doc, page, gfx, ")" & " = " & Format(0.5 * F_m * k_value_neg * j_value_neg * M_ratio_neg_d ^ 2 / 1000, "##0.00") & " kip-ft/ft")
            End If
            Dim bfactor As Single
            bfactor = 1
            ' The development factor comes from the negative-moment arrays at the negative
            ' station, again chosen by hooked or straight embedment.
            If stemembed <> "Hooked" Then
                bfactor = Ld_neg_factor(M_ratio_neg_i)
            ElseIf stemembed = "Hooked" Then
                bfactor = Ldh_neg_factor(M_ratio_neg_i)
            End If
            Output.NewLine(doc, page, gfx, 1)

            Output.regsubreg(doc, page, gfx, "M", "tension")

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.regsubreg(doc, page, gfx, "(L", "d")
            Output.reg(doc, page, gfx, "-Factor)")
            Output.regsubreg(doc, page, gfx, "A", "s")
            Output.regsubreg(doc, page, gfx, "F", "s")
            Output.reg(doc, page, gfx, "jd")

            Output.NewLine(doc, page, gfx, 1.15)

            Output.shift_x(125)

            Output.reg(doc, page, gfx, "= ")

            Output.reg(doc, page, gfx, "(" & Format(bfactor, "##0.00") & ") ")

            ' For a centered layer, the steel area and j come from the positive-moment values;
            ' otherwise from the negative-face values. The depth is always the negative one.
            If stemlongpos = "Centered" Then
                Output.reg(doc, page, gfx, "(" & Format((As_value * 144), "##0.00"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft) " &
                           "(" & Format(rebarfs, "##0.0") & " psi) " &
                           "(" & Format(j_value, "##0.000") & ") " &
                           "(" & Format(M_ratio_neg_d * 12, "##0.00") & " in.)")

                Output.reg(doc, page, gfx, " = " & Format(bfactor * rebarfs * 144 * As_value * j_value * M_ratio_neg_d / 1000, "##0.00") & " kip-ft/ft")
            Else
                Output.reg(doc, page, gfx, "(" & Format((As_value_neg * 144), "##0.00"))
                Output.regsupreg(doc, page, gfx, " in.", "2")

                Output.reg(doc, page, gfx, "/ft) " &
                           "(" & Format(rebarfs, "##0.0") & " psi) " &
                           "(" & Format(j_value_neg, "##0.000") & ") " &
                           "(" & Format(M_ratio_neg_d * 12, "##0.00") & " in.)")

                Output.reg(doc, page, gfx, " = " & Format(bfactor * rebarfs * 144 * As_value_neg * j_value_neg * M_ratio_neg_d / 1000, "##0.00") & " kip-ft/ft")
            End If


            Output.NewLine(doc, page, gfx, 1.15)

            Output.reg(doc, page, gfx, "Governing M")

            Output.shift_x(125)

            ' This uses the same back-calculation as the positive section, dividing by
            ' M_ratio_neg, which is greater than 0 inside this block.
            Output.reg(doc, page, gfx, "= " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / M_ratio_neg / 1000, "##0.00") & " kip-ft/ft")
            If M_ratio_neg > 1 Then
                Output.regsubreg(doc, page, gfx, " < M", "app")
                Output.reg(doc, page, gfx, "(" & "= " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / 1000, "##0.00") & " kip-ft/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " M", "app")
                Output.reg(doc, page, gfx, "(" & "= " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / 1000, "##0.00") & " kip-ft/ft) ...OK")
            End If


        End If

        ' The label always shows the larger of the two ratios, whether or not the checks were
        ' combined, and turns red when it is above 1.
        MainForm.S_M_Label.Text = Format(Math.Max(M_ratio, M_ratio_neg), "##0.00")
        If Math.Max(M_ratio, M_ratio_neg) > 1 Then
            MainForm.S_M_Label.ForeColor = Color.Red
        Else
            MainForm.S_M_Label.ForeColor = Color.Green
        End If

        ' Shear is merged whatever the value of checkmoment. The governing negative shear
        ' overwrites the factored_V entry at that index and the shear depth.
        If V_ratio_neg > V_ratio Then
            V_ratio_i = V_ratio_neg_i
            factored_V(V_ratio_i) = factored_V_Neg(V_ratio_neg_i)
            V_ratio_d = V_ratio_neg_d
        End If
        V_ratio = Math.Max(V_ratio, V_ratio_neg)
        ' With a shear ratio of zero or less, no shear section is printed and S_V_Label keeps its
        ' earlier text and colour.
        If V_ratio > 0 Then


            Output.NewLine(doc, page, gfx, 2)

            Output.bold(doc, page, gfx, "Check for Shear")

            Output.NewLine(doc, page, gfx, 1.25)

            Output.reg(doc, page, gfx, "Governing shear (at " & Format(V_ratio_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")

            Output.regsubreg(doc, page, gfx, "V", "app")

            Output.reg(doc, page, gfx, " = " & Format(factored_V(V_ratio_i) / 1000, "##0.00") & " kip/ft")

            Output.NewLine(doc, page, gfx, 1.15)

            ' Under 2009 IBC no coefficient is printed before the root; the later codes print
            ' 1.125.
            If code = "2009 IBC" Then
                Output.reg(doc, page, gfx, "V = ")
            ElseIf code = "2012 IBC" Or code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                Output.reg(doc, page, gfx, "V = 1.125")
            End If

            Output.regsubreg_sqrt(doc, page, gfx, "f'", "m")
            Output.regsubreg(doc, page, gfx, "A", "nv")

            Output.NewLine(doc, page, gfx, 1.15)
            Output.shift_x(90)


            Output.reg(doc, page, gfx, "= ")
            If code = "2012 IBC" Or code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                Output.reg(doc, page, gfx, "(1.125) ")
            End If

            Output.reg(doc, page, gfx, "(")

            ' cmufm/144 is joined as an unformatted number, so it prints with every digit it has.
            Output.reg_sqrt(doc, page, gfx, cmufm / 144 & " psi")
            ' Subtracting 0.375 in. from the stem thickness gives the printed width; for example,
            ' stemT = 0.667 ft prints 7.63 in. Stem_Vn is read at the governing station, and /1000
            ' prints kip/ft.
            Output.reg(doc, page, gfx, " ) " &
                       "(" & Format(stemT * 12 - 0.375, "##0.00") & " in. × 12 in.) = " & Format(Stem_Vn(V_ratio_i) / 1000, "##0.00") & " kip/ft")

            Output.NewLine(doc, page, gfx, 1.15)
            Output.shift_x(90)

            MainForm.S_V_Label.Text = Format(V_ratio, "##0.00")
            ' As with flexure, only a ratio above 1 is NG, and the label colour is set in the same
            ' branch as the verdict.
            If V_ratio > 1 Then
                MainForm.S_V_Label.ForeColor = Color.Red
                Output.regsubreg(doc, page, gfx, "< V", "app")
                Output.reg(doc, page, gfx, "(" & "= " & Format(factored_V(V_ratio_i) / 1000, "##0.00") & " kip/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                MainForm.S_V_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " V", "app")
                Output.reg(doc, page, gfx, "(" & "= " & Format(factored_V(V_ratio_i) / 1000, "##0.00") & " kip/ft) ...OK")
            End If
        End If

        ' This label is always set to "NA" in green, whatever the results above.
        MainForm.S_O_Label.Text = "NA"
        MainForm.S_O_Label.ForeColor = Color.Green

    End Sub

End Module
