' Prints the reinforced-concrete stem part of a PDF calculation report and updates the summary
' labels on MainForm. It computes little itself; it reads results already held in module-level
' fields. Those include factored shear and moment arrays sampled at stations down the stem,
' required steel, development lengths, and demand/capacity ratios with their governing station and
' depth. The order is: a table of shear, moment and required steel at eleven stations, then
' development lengths, then flexure and shear checks, then horizontal-steel checks. When the
' vertical steel is symmetric, the negative-face results are merged into the positive-face
' variables so that one combined check is printed. The routine also writes back into shared fields
' (factored_M, factored_V, stemlongspcg and, for a centered layer, stem2long_As and
' stem2longspcg), and those changes outlast the call.
Imports PdfSharp.Drawing
Partial Module Stem_design
    ''' <summary>
    ''' doc, page and gfx are passed ByRef to every Output helper, which lets a helper hand back a
    ''' different document, page or graphics object. Keep passing these same variables through, not
    ''' copies, so that later calls draw on whatever the helpers return.
    ''' </summary>
    Private Sub print_RC(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)
        ' The opening sentence is built from several reg calls. Only the exact value "Hooked" in
        ' stemembed prints the hooked wording; every other value prints the straight wording.
        Output.reg(doc, page, gfx, "Based on the governing values from all load combinations ")
        Output.reg(doc, page, gfx, "and " & MainForm.ComboBox15.Text & " bars")
        If stemembed = "Hooked" Then
            Output.reg(doc, page, gfx, " with hooked embedment:")
        Else
            Output.reg(doc, page, gfx, " with straight embedment:")
        End If

        Output.NewLine(doc, page, gfx, 1.0#)
        ' k holds the minimum net tensile strain for the maximum-steel checks. It is assigned just
        ' before each comparison, from the code edition, in both the positive and the negative
        ' section.
        Dim k As Single

        ' c_c and e_t hold the net tensile strain at the governing positive-moment and
        ' negative-moment locations. Each is compared against k.
        Dim c_c As Single, e_t As Single
        ' Provided vertical steel per foot of wall, in square inches, for the primary and
        ' secondary layers. A_s_prov_neg is assigned only inside the positive-moment block further
        ' down.
        Dim A_s_prov As Single, A_s_prov_neg As Single
        Dim d_double As Single

        'display table of required As
        Dim r As Single, l As Single

        ' The table starts at the shared cursor (dispXLOC, dispYLOC). One XRect is then moved cell
        ' by cell: X advances by the previous cell's width, and each row resets X and steps Y down
        ' by box_H.
        r = dispXLOC
        l = dispYLOC
        Dim rec As New XRect(r, l, box_L, box_H)
        ' str_format is a shared module object. Setting centered alignment here also affects every
        ' later textbox call that passes it.
        str_format.Alignment = XStringAlignment.Center
        str_format.LineAlignment = XLineAlignment.Center
        Output.textbox(doc, page, gfx, "z [from top] (ft)", rec, str_format, "bold")

        Dim ihoriz As Integer
        ' Eleven columns at tenths of the stem height, measured from the top. For stemH = 12 ft
        ' the headers read 0.0, 1.2, 2.4 … 12.0. X is advanced by the old width before the width
        ' is switched to box_L2, so the first value cell sits right after the label cell.
        For ihoriz = 0 To 10
            rec.X = rec.X + rec.Width
            rec.Width = box_L2
            Output.textbox(doc, page, gfx, Format(ihoriz * 0.1 * stemH, "##0.0"), rec, str_format, "reg")
        Next

        ' Each later row starts again at the left edge and one box_H lower, with a label cell of
        ' width box_L1. textbox_boldsubbold draws the symbol, its subscript and the unit text in
        ' one cell.
        rec.X = dispXLOC
        rec.Y = rec.Y + box_H
        rec.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "V", "u", "(kips/ft)", rec)
        ' Array index 5*ihoriz reads stations 0, 5, … 50, so the force arrays need at least 51
        ' entries. Entry i lies i*stemH/50 ft below the top, and index 5*ihoriz lands exactly on
        ' each tenth-height column.
        For ihoriz = 0 To 10
            rec.X = rec.X + rec.Width
            rec.Width = box_L2
            ' The cell shows whichever shear is larger, with the negative one printed with a minus
            ' sign. The two conditions are complementary, so exactly one value is drawn and a tie
            ' shows the positive value. Example: factored_V = 1500 and factored_V_Neg = 2200 lb/ft
            ' gives -2.20.
            If factored_V(5 * ihoriz) >= factored_V_Neg(5 * ihoriz) Then
                Output.textbox(doc, page, gfx, Format(factored_V(5 * ihoriz) / 1000, "##0.00"), rec, str_format, "reg")
            End If
            If factored_V(5 * ihoriz) < factored_V_Neg(5 * ihoriz) Then
                Output.textbox(doc, page, gfx, Format(-factored_V_Neg(5 * ihoriz) / 1000, "##0.00"), rec, str_format, "reg")
            End If
        Next

        rec.X = dispXLOC
        rec.Y = rec.Y + box_H
        rec.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "+M", "u", "(kip-ft/ft)", rec)

        For ihoriz = 0 To 10
            rec.X = rec.X + rec.Width
            rec.Width = box_L2
            ' Moments are stored in lb-ft per foot of wall; dividing by 1000 gives kip-ft/ft. For
            ' example, 8450 prints as 8.45.
            Output.textbox(doc, page, gfx, Format(factored_M(5 * ihoriz) / 1000, "##0.00"), rec, str_format, "reg")
        Next

        rec.X = dispXLOC
        rec.Y = rec.Y + box_H
        rec.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "+A", "s,req", "(sq.in/ft)", rec)
        For ihoriz = 0 To 10
            rec.X = rec.X + rec.Width
            rec.Width = box_L2
            ' req_As is stored in square feet per foot of wall; multiplying by 144 gives sq.in/ft.
            ' For example, 0.0025 prints as 0.36.
            Output.textbox(doc, page, gfx, Format(req_As(5 * ihoriz) * 144, "##0.00"), rec, str_format, "reg")
        Next


        rec.X = dispXLOC
        rec.Y = rec.Y + box_H
        rec.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "-M", "u", "(kip-ft/ft)", rec)
        For ihoriz = 0 To 10
            rec.X = rec.X + rec.Width
            rec.Width = box_L2
            Output.textbox(doc, page, gfx, Format(factored_M_Neg(5 * ihoriz) / 1000, "##0.00"), rec, str_format, "reg")
        Next


        rec.X = dispXLOC
        rec.Y = rec.Y + box_H
        rec.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "-A", "s,req", "(sq.in/ft)", rec)
        For ihoriz = 0 To 10
            rec.X = rec.X + rec.Width
            rec.Width = box_L2
            ' The negative row reads req_As_neg at the same stations as the moment row above it,
            ' so each column pairs a moment with the steel it needs.
            Output.textbox(doc, page, gfx, Format(req_As_neg(5 * ihoriz) * 144, "##0.00"), rec, str_format, "reg")
        Next

        ' Moves the shared vertical cursor to the bottom edge of the last table row, so that the
        ' text that follows is placed below the table instead of from where the table began.
        dispYLOC = rec.Y + rec.Height
        Output.NewLine(doc, page, gfx, 2.0#)
        Output.bold(doc, page, gfx, "Development Length of Stem Longitudinal Reinforcement")

        Output.NewLine(doc, page, gfx, 1.25)
        ' stemlongsize is the label of the primary vertical bar and is printed as given.
        Output.under(doc, page, gfx, "Development of primary reinforcement (" & stemlongsize & ") at the top of the stem")
        Output.NewLine(doc, page, gfx, 1.25)
        ' When ifbardevtop is set, the bars count as developed at the top and only Ld = 0 is
        ' printed. Otherwise the development formula is printed in three lines: symbols, numbers
        ' substituted, then the result.
        If ifbardevtop Then
            Output.regsubreg(doc, page, gfx, "Vertical bars are developed at the top of the stem --> L", "d")
            Output.reg(doc, page, gfx, " = 0 ft")
        Else
            ' This branch prints L_d_RC but does not compute it. The substituted numbers on the
            ' second line are therefore display only, and changing them does not change the
            ' printed result.
            Output.regsubreg(doc, page, gfx, "L", "d")
            Output.shift_x(80)
            Output.regsubreg(doc, page, gfx, "= d", "b")
            Output.reg(doc, page, gfx, "(3/40) (")
            Output.regsubreg(doc, page, gfx, "f", "y")
            Output.reg(doc, page, gfx, "/")
            ' The single letters passed to symb and symbsubreg stand for Greek letters in the
            ' printed formulas. Here l is lambda and y is psi; elsewhere f is phi, e is epsilon, b
            ' is beta and r is rho.
            Output.symb(doc, page, gfx, "l")
            Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
            Output.reg(doc, page, gfx, ") ")
            Output.symbsubreg(doc, page, gfx, "y", "t")
            Output.symbsubreg(doc, page, gfx, "y", "e")
            Output.symbsubreg(doc, page, gfx, "y", "s")
            ' The extra psi-g factor appears only for the "2021 IBC" code. The symbolic line and
            ' the numeric line each test code separately, so both tests must stay in step or the
            ' formula and its numbers will disagree.
            If code = "2021 IBC" Then
                Output.symbsubreg(doc, page, gfx, "y", "g")
            End If

            Output.regsubreg(doc, page, gfx, "/ [(c", "b")
            Output.regsubreg(doc, page, gfx, "+ K", "tr")
            Output.regsubreg(doc, page, gfx, ") / d", "b")
            Output.reg(doc, page, gfx, "] ")
            Output.under(doc, page, gfx, ">")
            Output.reg(doc, page, gfx, " 1.0 ft      (Development of straight bar in concrete)")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.shift_x(80)
            ' rebarfy and stemconcfc are stored per square foot; dividing by 144 gives psi. For
            ' example, 8,640,000 / 144 = 60000 psi. These values go into the text unformatted,
            ' while bar diameters and factors use fixed formats.
            Output.reg(doc, page, gfx, "= (" & Format(stemlong_db, "##0.0") & " in.) (3/40)[(" & rebarfy / 144 & " psi) / (" & Format(lambda, "##0.0") & ") ")
            Output.reg_sqrt(doc, page, gfx, "(" & stemconcfc / 144 & " psi)")
            Output.reg(doc, page, gfx, "] (" & Format(Psi_t, "##0.0") & ") (" & Format(Psi_e, "##0.0") & ") (" & Format(Psi_s, "##0.0") & ")")
            If code = "2021 IBC" Then
                Output.reg(doc, page, gfx, " (" & Format(Psi_g, "##0.00") & ")")
            End If

            ' c_b and K_tr are printed at two decimals and one decimal. stemlong_db is in inches,
            ' while L_d_RC on the next line is in feet.
            Output.reg(doc, page, gfx, " / [(" & Format(c_b, "##0.00") & " + " & Format(K_tr, "##0.0") & ") / (" & Format(stemlong_db, "##0.0") & " in.)]")
            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(80)
            Output.reg(doc, page, gfx, "= " & Format(L_d_RC, "##0.00") & " ft")
        End If

        Output.NewLine(doc, page, gfx, 1.15)
        ' For the footing, only stored values are listed: the straight length L_d, the hooked
        ' length L_dh and the length available in the footing, L_d_prov, all in feet.
        Output.under(doc, page, gfx, "Development of primary reinforcement (" & stemlongsize & ") in the footing")

        Output.NewLine(doc, page, gfx, 1.15)
        Output.regsubreg(doc, page, gfx, "L", "d")
        Output.reg(doc, page, gfx, "= " & Format(L_d, "##0.00") & " ft;  ")
        Output.regsubreg(doc, page, gfx, "L", "dh")
        Output.reg(doc, page, gfx, "= " & Format(L_dh, "##0.00") & " ft")

        Output.NewLine(doc, page, gfx, 1.0#)
        Output.regsubreg(doc, page, gfx, "L", "provided")
        Output.reg(doc, page, gfx, " in the footing =")
        Output.reg(doc, page, gfx, Format(L_d_prov, "##0.00") & " ft")


        Output.NewLine(doc, page, gfx, 1.25)
        ' Only a "Two curtains" arrangement has a secondary layer to report. The block mirrors the
        ' primary one but uses stem2longsize, stem2long_db, Psi_s_neg, c_b_neg and L_d_RC_neg.
        ' Psi_t, Psi_e, K_tr, lambda and Psi_g are shared by both layers.
        If stemlongpos = "Two curtains" Then
            Output.under(doc, page, gfx, "Development of secondary reinforcement (" & stem2longsize & ") at the top of the stem")
            Output.NewLine(doc, page, gfx, 1.25)
            If ifbardevtop Then
                Output.regsubreg(doc, page, gfx, "Vertical bars are developed at the top of the stem --> L", "d")
                Output.reg(doc, page, gfx, " = 0 ft")
            Else
                Output.regsubreg(doc, page, gfx, "L", "d")
                Output.shift_x(80)
                Output.regsubreg(doc, page, gfx, "= d", "b")
                Output.reg(doc, page, gfx, "(3/40) (")
                Output.regsubreg(doc, page, gfx, "f", "y")
                Output.reg(doc, page, gfx, "/")
                Output.symb(doc, page, gfx, "l")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, ") ")
                Output.symbsubreg(doc, page, gfx, "y", "t")
                Output.symbsubreg(doc, page, gfx, "y", "e")
                Output.symbsubreg(doc, page, gfx, "y", "s")
                If code = "2021 IBC" Then
                    Output.symbsubreg(doc, page, gfx, "y", "g")
                End If
                Output.regsubreg(doc, page, gfx, "/ [(c", "b")
                Output.regsubreg(doc, page, gfx, "+ K", "tr")
                Output.regsubreg(doc, page, gfx, ") / d", "b")
                Output.reg(doc, page, gfx, "] ")
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " 1.0 ft      (Development of straight bar in concrete)")
                Output.NewLine(doc, page, gfx, 1.15)
                Output.shift_x(80)
                Output.reg(doc, page, gfx, "= (" & Format(stem2long_db, "##0.0") & " in.) (3/40)[(" & rebarfy / 144 & " psi) / (" & Format(lambda, "##0.0") & ") ")
                Output.reg_sqrt(doc, page, gfx, "(" & stemconcfc / 144 & " psi)")
                ' Only the size factor switches to its secondary value, Psi_s_neg; the casting and
                ' coating factors are the same ones printed for the primary bars.
                Output.reg(doc, page, gfx, "] (" & Format(Psi_t, "##0.0") & ") (" & Format(Psi_e, "##0.0") & ") (" & Format(Psi_s_neg, "##0.0") & ")")
                If code = "2021 IBC" Then
                    Output.reg(doc, page, gfx, " (" & Format(Psi_g, "##0.00") & ")")
                End If
                Output.reg(doc, page, gfx, " / [(" & Format(c_b_neg, "##0.00") & " + " & Format(K_tr, "##0.0") & ") / (" & Format(stem2long_db, "##0.0") & " in.)]")
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(80)
                Output.reg(doc, page, gfx, "= " & Format(L_d_RC_neg, "##0.00") & " ft")
            End If


            Output.NewLine(doc, page, gfx, 1.25)
            Output.under(doc, page, gfx, "Development of secondary reinforcement (" & stem2longsize & ") in the footing")

            Output.NewLine(doc, page, gfx, 1.15)
            Output.regsubreg(doc, page, gfx, "L", "d")
            ' The secondary footing lengths come from L_d_neg and L_dh_neg, but the provided
            ' length on the next lines is the same L_d_prov used for the primary bars.
            Output.reg(doc, page, gfx, "= " & Format(L_d_neg, "##0.00") & " ft;  ")
            Output.regsubreg(doc, page, gfx, "L", "dh")
            Output.reg(doc, page, gfx, "= " & Format(L_dh_neg, "##0.00") & " ft")

            Output.NewLine(doc, page, gfx, 1.0#)
            Output.regsubreg(doc, page, gfx, "L", "provided")
            Output.reg(doc, page, gfx, " in the footing =")
            Output.reg(doc, page, gfx, Format(L_d_prov, "##0.00") & " ft")

            Output.NewLine(doc, page, gfx, 1.25)
        End If

        '***************************************************
        'START OF FLEXURE CHECK AT THE BOTTOM
        '***************************************************
        If Not ifrestd And ifrestd Then
            'development length:
            Output.under(doc, page, gfx, "At the base of the stem:")

            'check at the base of the stem
            Output.NewLine(doc, page, gfx, 1.0#)
            Output.regsubreg(doc, page, gfx, "a = A", "s")
            Output.regsubreg(doc, page, gfx, "f", "y")
            Output.regsubreg(doc, page, gfx, "/ 0.85f'", "c")

            Output.reg(doc, page, gfx, "= (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
            Output.regsupreg(doc, page, gfx, " in.", "2")
            Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) / (0.85)(" & stemconcfc / 144 & " psi) = " & Format(a_value, "##0.00") * 12 & " in.")

            If stemembed = "Hooked" Or stemembed = "Check both" Then
                Output.NewLine(doc, page, gfx, 2.0#)
                Output.reg(doc, page, gfx, "For hooked bars:")
                If L_d_prov / L_dh < 1 Then Output.reg(doc, page, gfx, " (considering development length limitation)")

                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(100)
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, " M", "n")
                Output.reg(doc, page, gfx, "= ")
                If L_d_prov / L_dh < 1 Then
                    Output.regsubreg(doc, page, gfx, "[T", "footing")
                    Output.regsubreg(doc, page, gfx, "/L", "dh")
                    Output.reg(doc, page, gfx, "]")
                End If
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, " A", "s")
                Output.regsubreg(doc, page, gfx, "f", "y")
                Output.reg(doc, page, gfx, "(d - a/2)")
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(132)
                Output.reg(doc, page, gfx, "= ")
                If L_d_prov / L_dh < 1 Then
                    Output.reg(doc, page, gfx, "[" & Format(L_d_prov, "##0.00") & "/" & Format(L_dh, "##0.00") & "] ")
                End If
                Output.reg(doc, page, gfx, "(" & Phi_M & ") (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) [(" & Format(d_value * 12, "##0.00") & " in.) - (" & Format(a_value * 12 / 2, "##0.00") & " in.)] = " & Format(stem_M_points(5, 3) / 1000, "##0.00") & " kip-ft/ft")
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(132)
                MainForm.S_M_Label.Text = Format(factored_M(5 * 10) / stem_M_points(5, 3), "##0.00")
                If factored_M(5 * 10) > stem_M_points(5, 3) Then
                    MainForm.S_M_Label.ForeColor = Color.Red
                    Output.regsubreg(doc, page, gfx, "< M", "u")
                    Output.reg(doc, page, gfx, "(= " & Format(factored_M(5 * 10) / 1000, "##0.00") & " kip-ft/ft) ...")
                    Output.bold(doc, page, gfx, "NG")
                Else
                    MainForm.S_M_Label.ForeColor = Color.Green
                    Output.under(doc, page, gfx, ">")
                    Output.regsubreg(doc, page, gfx, " M", "u")
                    Output.reg(doc, page, gfx, "(= " & Format(factored_M(5 * 10) / 1000, "##0.00") & " kip-ft/ft) ...OK")
                End If
            End If


            If stemembed = "Straight" Or stemembed = "Check both" Then
                Output.NewLine(doc, page, gfx, 2.0#)
                Output.reg(doc, page, gfx, "For straight bars:")
                If L_d_prov / L_d < 1 Then Output.reg(doc, page, gfx, " (considering development length limitation)")
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(100)
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, " M", "n")
                Output.reg(doc, page, gfx, "= ")

                If L_d_prov / L_d < 1 Then
                    Output.regsubreg(doc, page, gfx, "[T", "footing")
                    Output.regsubreg(doc, page, gfx, "/L", "d")
                    Output.reg(doc, page, gfx, "]")
                End If

                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, " A", "s")
                Output.regsubreg(doc, page, gfx, "f", "y")
                Output.reg(doc, page, gfx, "(d - a/2)")
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(132)
                Output.reg(doc, page, gfx, "= ")
                If L_d_prov / L_d < 1 Then
                    Output.reg(doc, page, gfx, "[" & Format(L_d_prov, "##0.00") & "/" & Format(L_d, "##0.00") & "] ")
                End If

                Output.reg(doc, page, gfx, "(" & Phi_M & ") (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                If MainForm.ComboBox14.Text <> "Centered layer" Then
                    d_value = stemT + stemTtoe + (stemTheel) - (stemlongcvr + stemlong_db / 2) / 12
                Else
                    d_value = 0.5 * (stemT + stemTtoe + stemTheel) - stemlong_db / 2 / 12
                End If
                Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) [(" & Format(d_value, "##0.00") * 12 & " in.) - (" & Format(a_value, "##0.00") * 12 / 2 & " in.)] = " & Format(stem_M_points(5, 2) / 1000, "##0.00") & " kip-ft/ft")
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(132)
                MainForm.S_M_Label.Text = Format(factored_M(5 * 10) / stem_M_points(5, 2), "##0.00")
                If factored_M(5 * 10) > stem_M_points(5, 2) Then
                    MainForm.S_M_Label.ForeColor = Color.Red
                    Output.regsubreg(doc, page, gfx, "< M", "u")
                    Output.reg(doc, page, gfx, "(= " & Format(factored_M(5 * 10) / 1000, "##0.00") & " kip-ft/ft) ...")
                    Output.bold(doc, page, gfx, "NG")
                Else
                    MainForm.S_M_Label.ForeColor = Color.Green
                    Output.under(doc, page, gfx, ">")
                    Output.regsubreg(doc, page, gfx, " M", "u")
                    Output.reg(doc, page, gfx, "(= " & Format(factored_M(5 * 10) / 1000, "##0.00") & " kip-ft/ft) ...OK")
                End If
            End If


            'SHEAR
            Output.NewLine(doc, page, gfx, 2.0#)
            Output.reg(doc, page, gfx, "Shear strength:")
            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(100)
            Output.symb(doc, page, gfx, "f")
            Output.regsubreg(doc, page, gfx, " V", "n")
            Output.symb(doc, page, gfx, "= f")
            Output.reg(doc, page, gfx, " 2")
            Output.symb(doc, page, gfx, "l")
            Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
            Output.reg(doc, page, gfx, "d")

            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(132)
            Output.reg(doc, page, gfx, "= (" & Phi_V & ") (2) (" & lambda & ") (")
            Output.reg_sqrt(doc, page, gfx, stemconcfc / 144)
            Output.reg(doc, page, gfx, " psi) (" & Format(d_value, "##0.00") * 12 & " in.) = " & Format(stem_V_points(2, 2) / 1000, "##0.00") & " kip/ft")

            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(132)
            MainForm.S_V_Label.Text = Format(factored_V(5 * 10) / stem_V_points(2, 2), "##0.00")

            If factored_V(5 * 10) > stem_V_points(2, 2) Then
                MainForm.S_V_Label.ForeColor = Color.Red
                Output.regsubreg(doc, page, gfx, "< V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_V(5 * 10) / 1000, "##0.00") & " kip/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                MainForm.S_V_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_V(5 * 10) / 1000, "##0.00") & " kip/ft) ...OK")
            End If
        End If
        '***************************************************
        'END OF FLEXURE CHECK AT THE BOTTOM
        '***************************************************

        '***************************************************
        'CHECKS
        '***************************************************

        Dim p As String, v As Integer
        Dim s_vert As Single

        'find out if the tension reinforcement intersects the neg reinforcement
        Dim check As String = "Yes"

        check = "Yes"
        ' A centered layer counts as symmetric only when the heel-side and toe-side thickenings
        ' are equal.
        If stemlongpos = "Centered layer" And (stemTheel = stemTtoe) Then check = "No"
        ' Two curtains count as symmetric only when bar size, spacing and cover all match between
        ' the curtains.
        If stemlongpos = "Two curtains" And (stemlongsize = stem2longsize And stemlongspcg = stem2longspcg And stemlongcvr = stem2longcvr) Then check = "No"
        ' One curtain counts as symmetric when its cover, in inches, equals half the stem
        ' thickness and there is no toe or heel thickening. For example, stemT = 1 ft needs a
        ' cover of exactly 6 in.
        If stemlongpos = "One curtain" And (stemlongcvr = 0.5 * stemT * 12) And stemTtoe = 0 And stemTheel = 0 Then check = "No"

        If check = "No" Then
            ' In the symmetric case a governing negative moment replaces the positive one: its
            ' station, moment and depth are copied into the positive variables. This writes into
            ' the shared factored_M array at that station and sets stemlongspcg to the secondary
            ' spacing. That spacing then feeds the As per foot printed below, A_s_prov and the
            ' spacing check. Example: M_ratio 0.6 and M_ratio_neg 0.9 at index 20 gives a single
            ' check at index 20 with ratio 0.9.
            If M_ratio_neg > M_ratio Then
                M_ratio_i = M_ratio_neg_i
                factored_M(M_ratio_i) = factored_M_Neg(M_ratio_neg_i)
                M_ratio_d = M_ratio_neg_d
                stemlongspcg = stem2longspcg
            End If
            ' After the merge, M_ratio always holds the larger of the two ratios, whether or not
            ' the station data was copied.
            M_ratio = Math.Max(M_ratio, M_ratio_neg)
            ' Shear is merged the same way, with station, shear value and depth, except that no
            ' spacing is changed.
            If V_ratio_neg > V_ratio Then
                V_ratio_i = V_ratio_neg_i
                factored_V(V_ratio_i) = factored_V_Neg(V_ratio_neg_i)
                V_ratio_d = V_ratio_neg_d
            End If
            V_ratio = Math.Max(V_ratio, V_ratio_neg)
        End If

        '***************************************************
        'START OF FLEXURE CHECK
        '***************************************************
        If M_ratio > 0 Then
            If check = "Yes" Then
                Output.bold(doc, page, gfx, "Check for Positive Moment")
            ElseIf check = "No" Then
                Output.bold(doc, page, gfx, "Check for Flexure")
                If M_ratio_neg > 0 Then
                    Output.NewLine(doc, page, gfx, 1.25)
                    Output.reg(doc, page, gfx, "Because the vertical reinforcement is arranged synmmetrically with respect to the two faces of the wall, moment check at the most critical location is adequate.")
                End If
            End If

            Output.NewLine(doc, page, gfx, 1.25)
            Output.under(doc, page, gfx, "Flexural Strength:")

            Output.NewLine(doc, page, gfx, 1.25)
            ' Array index converts to distance from the top as index*stemH/50. For example, index
            ' 35 on a 10 ft stem prints 7.00 ft.
            Output.reg(doc, page, gfx, "Governing moment (at " & Format(M_ratio_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")
            Output.regsubreg(doc, page, gfx, "M", "u")
            Output.reg(doc, page, gfx, " = " & Format(factored_M(M_ratio_i) / 1000, "##0.00") & " kip-ft/ft")
            Output.NewLine(doc, page, gfx, 1.15)
            ' M_ratio_d is the effective depth in feet at the governing station; multiplying by 12
            ' prints inches.
            Output.reg(doc, page, gfx, "At that location, the effective depth, d = " & Format(M_ratio_d * 12, "##0.00") & " in.")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.regsubreg(doc, page, gfx, "a = A", "s")
            Output.regsubreg(doc, page, gfx, "f", "y")
            Output.regsubreg(doc, page, gfx, "/ 0.85f'", "c")
            ' Steel per foot = area of one bar × (12 / spacing in inches). For example, 0.31 in²
            ' at 8 in. gives 0.465, printed as 0.5 with the one-decimal format. a_value is stored
            ' in feet and printed in inches.
            Output.reg(doc, page, gfx, "= (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
            Output.regsupreg(doc, page, gfx, " in.", "2")
            Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) / (0.85)(" & stemconcfc / 144 & " psi) = " & Format(a_value, "##0.00") * 12 & " in.")

            ' factor_b is the development-length reduction at the governing station. Any embedment
            ' other than "Hooked" reads Ld_factor, and "Hooked" reads Ldh_factor. It is only
            ' printed; the strength on the next line is not recomputed from it.
            Dim factor_b As Single = 1
            If stemembed <> "Hooked" Then
                factor_b = Ld_factor(M_ratio_i)
            ElseIf stemembed = "Hooked" Then
                factor_b = Ldh_factor(M_ratio_i)
            End If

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
            Output.reg(doc, page, gfx, "= ")
            Output.reg(doc, page, gfx, "(" & Format((factor_b), "##0.00") & ") ")
            Output.reg(doc, page, gfx, "(" & Phi_M & ") (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
            Output.regsupreg(doc, page, gfx, " in.", "2")
            ' The printed strength is worked back from the ratio as |Mu| / M_ratio, so it always
            ' agrees with the ratio in the OK/NG verdict. For example, Mu = 12,000 lb-ft/ft with
            ' M_ratio = 0.8 prints 15.00 kip-ft/ft.
            Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) [(" & Format(M_ratio_d * 12, "##0.00") & " in.) - (" & Format(a_value * 12 / 2, "##0.00") & " in.)] = " & Format(Math.Abs(factored_M(M_ratio_i)) / M_ratio / 1000, "##0.00") & " kip-ft/ft")

            Output.NewLine(doc, page, gfx, 1.0#)

            Output.shift_x(90)
            ' A ratio above 1 means demand exceeds strength; a ratio of exactly 1 passes.
            If M_ratio > 1 Then
                Output.regsubreg(doc, page, gfx, "< M", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_M(M_ratio_i) / 1000, "##0.00") & " kip-ft/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " M", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_M(M_ratio_i) / 1000, "##0.00") & " kip-ft/ft) ...OK")
            End If
            ' The label shows the merged ratio and turns red above 1. The negative-moment section
            ' below can raise the label further.
            MainForm.S_M_Label.Text = Format(M_ratio, "##0.00") 'now both pos and neg are considered

            If M_ratio > 1 Then
                MainForm.S_M_Label.ForeColor = Color.Red
            Else
                MainForm.S_M_Label.ForeColor = Color.Green
            End If


            '********************************************
            'STEM AS FLEXURE CHECK
            '********************************************

            If code = "2009 IBC" Or code = "2012 IBC" Then
                p = "10.3.5"
            ElseIf code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                p = "7.3.3.1"

            End If

            ' For 2021 the limit is the yield strain plus 0.003. rebarfy/144000 gives ksi, and
            ' dividing by 29000 ksi gives the strain. For example, 60 ksi gives 0.002069 + 0.003 =
            ' 0.005069, printed as 0.0051. Earlier editions use a fixed 0.004.
            If code = "2021 IBC" Then
                k = rebarfy / 144000 / 29000 + 0.003
            Else
                k = 0.004
            End If

            Output.NewLine(doc, page, gfx, 1.5)
            Output.under(doc, page, gfx, "Maximum Vertical Steel (ACI 318 Section " & p & "):")

            Output.NewLine(doc, page, gfx, 1.15)
            Output.symbsubreg(doc, page, gfx, "e", "t")
            Output.shift_x(80)
            Output.reg(doc, page, gfx, "= 0.003[d/(a/")
            Output.symbsubreg(doc, page, gfx, "b", "1")
            Output.reg(doc, page, gfx, ") - 1]")

            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(80)
            ' The neutral axis depth is c = a/beta_1, and the strain is 0.003(d/c − 1). For
            ' example, d = 0.5 ft, a = 0.05 ft and beta_1 = 0.85 give c = 0.0588 ft, d/c = 8.5 and
            ' a strain of 0.0225, which is at least 0.004, so OK.
            c_c = 0.003 * (M_ratio_d / (a_value / beta_1) - 1)
            Output.reg(doc, page, gfx, "= 0.003[(" & Format(M_ratio_d * 12, "##0.00") & " in.)/(" & Format(a_value * 12, "##0.00") & " in./" & Format(beta_1, "##0.00") & ") - 1] = " & Format(0.003 * (M_ratio_d / (a_value / beta_1) - 1), "##0.000") & " ")
            ' Within this method S_O_Label is set to "OK" only here, and every later check can
            ' only set it to "NG". This check must therefore stay ahead of the others for their
            ' failures to remain visible in the label.
            If c_c >= k Then
                MainForm.S_O_Label.Text = "OK"
                MainForm.S_O_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, "> ")
                Output.reg(doc, page, gfx, " " & Format(k, "##0.0000") & " ...OK")
            Else
                MainForm.S_O_Label.Text = "NG"
                MainForm.S_O_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, "< " & Format(k, "##0.0000") & " ...")
                Output.bold(doc, page, gfx, "NG")
            End If


            '****************************************
            'FLEXURE CHECK
            '****************************************
            '********************************************
            'STEM AS FLEXURE CHECK
            '********************************************

            If code = "2009 IBC" Or code = "2012 IBC" Then
                p = "10.5.4"
            ElseIf code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                p = "7.6.1.1"
            End If

            ' A_s_prov uses stemlongspcg, which the symmetric merge above may already have changed
            ' to the secondary spacing.
            A_s_prov = stemlong_As * (12 / stemlongspcg)
            ' A zero secondary spacing means there is no separate secondary layer, so the primary
            ' amount is used instead of dividing by zero.
            If stem2longspcg <> 0 Then A_s_prov_neg = stem2long_As * (12 / stem2longspcg)
            If stem2longspcg = 0 Then A_s_prov_neg = A_s_prov

            Output.NewLine(doc, page, gfx, 1.5)
            Output.under(doc, page, gfx, "Minimum Vertical Steel (ACI 318 Section " & p & ":")
            Output.NewLine(doc, page, gfx, 1.15)
            d_double = M_ratio_d + (stemlongcvr + stemlong_db / 2) / 12

            ' The three minimum-steel branches are mutually exclusive: the 2021 edition, then
            ' earlier editions with fy of 60 ksi or more, then earlier editions below 60 ksi.
            ' Exactly one sets A_s_min.
            If code = "2021 IBC" Then
                Output.regsubreg(doc, page, gfx, "A", "s,min")
                Output.shift_x(90)
                Output.reg(doc, page, gfx, "= 0.0018")
                Output.regsubreg(doc, page, gfx, "A", "g")
                ' 0.0216 is 0.0018 times a 12 in. strip, multiplied by the thickness in inches.
                ' For example, stemT = 1 ft gives 0.0216 × 12 = 0.259 in²/ft.
                A_s_min = 0.0216 * stemT * 12
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(90)
                Output.reg(doc, page, gfx, "= (0.0018) (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")

                Output.reg(doc, page, gfx, "= " & Format(A_s_min, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft")

            End If

            If code <> "2021 IBC" And rebarfy / 144000 >= 60 Then
                Output.regsubreg(doc, page, gfx, "A", "s,min")
                Output.reg(doc, page, gfx, "= Greater of [0.0018 x 60,000 /")
                Output.regsubreg(doc, page, gfx, "f", "y")
                Output.regsubreg(doc, page, gfx, "] A", "g")
                Output.reg(doc, page, gfx, "  and  0.0014")
                Output.regsubreg(doc, page, gfx, "] A", "g")
                ' 108 is 0.0018 × 60,000, so this is 0.0018 × 60000/fy on a 12 in. strip, and
                ' 0.0168 is 0.0014 × 12. For example, fy = 75 ksi and stemT = 1 ft give 0.00144 ×
                ' 144 = 0.207, which beats 0.202.
                A_s_min = 108.0 / (rebarfy / 144) * 12 * stemT * 12
                A_s_min = Math.Max(A_s_min, 0.0168 * stemT * 12)

                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(100)
                ' Recomputes the first term to find out whether it won the Math.Max, then prints
                ' the matching coefficient. At fy = 80 ksi the first term is 0.194 against 0.202,
                ' so the 0.0014 line is printed.
                If A_s_min = 108.0 / (rebarfy / 144) * 12 * stemT * 12 Then
                    Output.reg(doc, page, gfx, "= (" & Format(108.0 / (rebarfy / 144), "##0.0000") & ") (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")
                Else
                    Output.reg(doc, page, gfx, "= (" & 0.0014 & ") (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")
                End If

                Output.reg(doc, page, gfx, "= " & Format(A_s_min, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft")

            End If

            If code <> "2021 IBC" And rebarfy / 144000 < 60 Then

                Output.regsubreg(doc, page, gfx, "A", "s,min")
                Output.reg(doc, page, gfx, "= 0.0020")
                Output.regsubreg(doc, page, gfx, "] A", "g")
                ' 0.024 is 0.0020 times a 12 in. strip. For example, stemT = 0.75 ft gives 0.024 ×
                ' 9 = 0.216 in²/ft.
                A_s_min = 0.024 * stemT * 12

                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(100)
                Output.reg(doc, page, gfx, "= (0.0020 ) (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")

                Output.reg(doc, page, gfx, "= " & Format(A_s_min, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft")

            End If

            ' Equal amounts pass. A failure marks only S_O_Label; the moment label is not
            ' affected.
            If A_s_min <= A_s_prov Then
                Output.under(doc, page, gfx, "<")
                Output.regsubreg(doc, page, gfx, " A", "s,provided")
                Output.reg(doc, page, gfx, "(= " & Format(A_s_prov, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft)")
                Output.reg(doc, page, gfx, " ...OK")
            Else
                Output.regsubreg(doc, page, gfx, "> A", "s,provided")
                Output.reg(doc, page, gfx, "(= " & Format(A_s_prov, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft)")
                Output.bold(doc, page, gfx, " ...NG")
                MainForm.S_O_Label.Text = "NG"
                MainForm.S_O_Label.ForeColor = Color.Red

            End If

            'CHECK SPACING
            If code = "2009 IBC" Or code = "2012 IBC" Then
                p = "10.5.4"
            ElseIf code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                p = "7.7.2.3"
            End If
            ' The limit is the lesser of 18 in. and three times the thickness in inches. stemT =
            ' 0.4 ft gives min(18, 14.4) = 14.4 in.; any stemT of 0.5 ft or more gives 18 in.
            s_vert = stemlongspcg

            Output.NewLine(doc, page, gfx, 1.25)
            Output.under(doc, page, gfx, "Maximum Spacing of Flexural Reinforcement (ACI 318 Section " & p & "):")
            Output.NewLine(doc, page, gfx, 1.25)
            Output.regsubreg(doc, page, gfx, "s", "v")
            Output.reg(doc, page, gfx, "= " & s_vert & " in. ")
            If s_vert <= Math.Min(18, 3 * stemT * 12) Then
                Output.under(doc, page, gfx, "<")
                Output.regsubreg(doc, page, gfx, "  s", "v,max")
                Output.reg(doc, page, gfx, "(= Lesser of 3t and 18 in. = " & Format(Math.Min(18, 3 * stemT * 12), "##0.0") & " in.) ...OK")
            Else
                MainForm.S_O_Label.Text = "NG"
                MainForm.S_O_Label.ForeColor = Color.Red
                Output.regsubreg(doc, page, gfx, "> s", "v,max")
                Output.reg(doc, page, gfx, "(= Lesser of 3t and 18 in. = " & Format(Math.Min(18, 3 * stemT * 12), "##0.0") & " in.) ...")
                Output.bold(doc, page, gfx, "NG")
            End If

            Output.NewLine(doc, page, gfx, 2.0#)
        End If
        ' The negative-face section runs only when the faces are not symmetric. In the symmetric
        ' case the negative results were already merged into the positive check above.
        If M_ratio_neg > 0 And check = "Yes" Then
            Output.bold(doc, page, gfx, "Check for Negative Moment")

            Output.NewLine(doc, page, gfx, 1.25)
            Output.under(doc, page, gfx, "Flexural Strength:")

            Output.NewLine(doc, page, gfx, 1.25)
            ' The moment is printed as a magnitude through Math.Abs; the OK/NG decision still
            ' rests only on M_ratio_neg.
            Output.reg(doc, page, gfx, "Governing moment (at " & Format(M_ratio_neg_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")
            Output.regsubreg(doc, page, gfx, "M", "u")
            Output.reg(doc, page, gfx, " = " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / 1000, "##0.00") & " kip-ft/ft")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.reg(doc, page, gfx, "At that location, the effective depth, d = " & Format(M_ratio_neg_d * 12, "##0.00") & " in.")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.regsubreg(doc, page, gfx, "a = A", "s")
            Output.regsubreg(doc, page, gfx, "f", "y")
            Output.regsubreg(doc, page, gfx, "/ 0.85f'", "c")
            ' With a centered layer the same bars resist both faces, so the primary bar area and
            ' a_value are shown. Otherwise the secondary layer's area and a_value_neg are shown.
            If stemlongpos = "Centered layer" Then
                Output.reg(doc, page, gfx, "= (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) / (0.85)(" & stemconcfc / 144 & " psi) = " & Format(a_value, "##0.00") * 12 & " in.")
            Else
                Output.reg(doc, page, gfx, "= (" & Format(stem2long_As * (12 / stem2longspcg), "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) / (0.85)(" & stemconcfc / 144 & " psi) = " & Format(a_value_neg, "##0.00") * 12 & " in.")
            End If

            ' The same embedment test as the positive check, but reading the negative-side factor
            ' arrays at the governing negative station.
            Dim factor_b As Single = 1
            If stemembed <> "Hooked" Then
                factor_b = Ld_neg_factor(M_ratio_neg_i)
            ElseIf stemembed = "Hooked" Then
                factor_b = Ldh_neg_factor(M_ratio_neg_i)
            End If

            Output.NewLine(doc, page, gfx, 1.15)
            Output.symb(doc, page, gfx, "f")
            Output.regsubreg(doc, page, gfx, "M", "n")
            Output.reg(doc, page, gfx, "= ")
            Output.regsubreg(doc, page, gfx, "(L", "d")
            Output.reg(doc, page, gfx, "-Factor)")
            Output.symb(doc, page, gfx, "f")
            Output.regsubreg(doc, page, gfx, " A", "s")
            Output.regsubreg(doc, page, gfx, "f", "y")
            Output.reg(doc, page, gfx, "(d - a/2)")


            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(90)
            Output.reg(doc, page, gfx, "= ")
            Output.reg(doc, page, gfx, "(" & Format((factor_b), "##0.00") & ") ")
            ' For a centered layer this overwrites the shared fields stem2long_As and
            ' stem2longspcg with the primary values. The change persists after this call and also
            ' feeds the negative shear calculation further down.
            If stemlongpos = "Centered layer" Then
                stem2long_As = stemlong_As
                stem2longspcg = stemlongspcg
            End If
            Output.reg(doc, page, gfx, "(" & Phi_M & ") (" & Format(stem2long_As * (12 / stem2longspcg), "##0.0"))
            Output.regsupreg(doc, page, gfx, " in.", "2")
            ' As in the positive check, the strength is |Mu| / M_ratio_neg rather than a fresh
            ' calculation.
            Output.reg(doc, page, gfx, "/ft) (" & rebarfy / 144 & " psi) [(" & Format(M_ratio_neg_d * 12, "##0.00") & " in.) - (" & Format(a_value_neg * 12 / 2, "##0.00") & " in.)] = " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / M_ratio_neg / 1000, "##0.00") & " kip-ft/ft")

            Output.NewLine(doc, page, gfx, 1.0#)

            Output.shift_x(90)
            If M_ratio_neg > 1 Then
                Output.regsubreg(doc, page, gfx, "< M", "u")
                Output.reg(doc, page, gfx, "(= " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / 1000, "##0.00") & " kip-ft/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " M", "u")
                Output.reg(doc, page, gfx, "(= " & Format(Math.Abs(factored_M_Neg(M_ratio_neg_i)) / 1000, "##0.00") & " kip-ft/ft) ...OK")
            End If

            ' The label text changes only when the negative ratio is the larger one. The colour is
            ' only ever set to red here, so a passing negative check keeps the colour chosen by
            ' the positive section.
            If M_ratio_neg > M_ratio Then MainForm.S_M_Label.Text = Format(M_ratio_neg, "##0.00")
            If M_ratio_neg > 1 Then
                MainForm.S_M_Label.ForeColor = Color.Red
            End If


            '********************************************
            'STEM AS FLEXURE CHECK
            '********************************************

            If code = "2009 IBC" Or code = "2012 IBC" Then
                p = "10.3.5"
            ElseIf code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                p = "7.3.3.1"

            End If

            If code = "2021 IBC" Then
                k = rebarfy / 144000 / 29000 + 0.003
            Else
                k = 0.004
            End If

            Output.NewLine(doc, page, gfx, 1.5)
            Output.under(doc, page, gfx, "Maximum Vertical Steel (ACI 318 Section " & p & "):")

            Output.NewLine(doc, page, gfx, 1.15)
            Output.symbsubreg(doc, page, gfx, "e", "t")
            Output.shift_x(80)
            Output.reg(doc, page, gfx, "= 0.003[d/(a/")
            Output.symbsubreg(doc, page, gfx, "b", "1")
            Output.reg(doc, page, gfx, ") - 1]")

            Output.NewLine(doc, page, gfx, 1.0#)
            Output.shift_x(80)
            ' Same strain formula as the positive check, using the negative-side depth and
            ' compression block depth.
            e_t = 0.003 * (M_ratio_neg_d / (a_value_neg / beta_1) - 1)
            Output.reg(doc, page, gfx, "= 0.003[(" & Format(M_ratio_neg_d, "##0.00") * 12 & " in.)/(" & Format(a_value_neg, "##0.00") * 12 & " in./" & Format(beta_1, "##0.00") & ") - 1] = " & Format(0.003 * (M_ratio_neg_d / (a_value_neg / beta_1) - 1), "##0.000"))
            ' A failing negative strain check sets S_O_Label to NG. A pass leaves the label as the
            ' earlier checks left it.
            If e_t >= k Then
                Output.under(doc, page, gfx, " > ")
                Output.reg(doc, page, gfx, " " & Format(k, "##0.0000") & " ...OK")
            Else
                MainForm.S_O_Label.Text = "NG"
                MainForm.S_O_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, " < " & Format(k, "##0.0000") & " ...")
                Output.bold(doc, page, gfx, "NG")
            End If
            '****************************************
            'FLEXURE CHECK
            '****************************************
            '********************************************
            'STEM AS FLEXURE CHECK
            '********************************************

            If code = "2009 IBC" Or code = "2012 IBC" Then
                p = "10.5.4"
            ElseIf code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                p = "7.6.1.1"
            End If

            Output.NewLine(doc, page, gfx, 1.5)
            Output.under(doc, page, gfx, "Minimum Vertical Steel (ACI 318 Section " & p & ":")
            Output.NewLine(doc, page, gfx, 1.15)
            d_double = M_ratio_neg_d + (stem2longcvr + stem2long_db / 2) / 12

            If code = "2021 IBC" Then
                Output.regsubreg(doc, page, gfx, "A", "s,min")
                Output.shift_x(90)
                Output.reg(doc, page, gfx, "= 0.0018")
                Output.regsubreg(doc, page, gfx, "A", "g")
                A_s_min = 0.0216 * stemT * 12
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(90)
                Output.reg(doc, page, gfx, "= (0.0018) (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")

                Output.reg(doc, page, gfx, "= " & Format(A_s_min, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft")

            End If

            If code <> "2021 IBC" And rebarfy / 144000 >= 60 Then
                Output.regsubreg(doc, page, gfx, "A", "s,min")
                Output.reg(doc, page, gfx, "= Greater of [0.0018 x 60,000 /")
                Output.regsubreg(doc, page, gfx, "f", "y")
                Output.regsubreg(doc, page, gfx, "] A", "g")
                Output.reg(doc, page, gfx, "  and  0.0014")
                Output.regsubreg(doc, page, gfx, "] A", "g")
                A_s_min = 108.0 / (rebarfy / 144) * 12 * stemT * 12
                A_s_min = Math.Max(A_s_min, 0.0168 * stemT * 12)

                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(100)
                If A_s_min = 108.0 / (rebarfy / 144) * 12 * stemT * 12 Then
                    Output.reg(doc, page, gfx, "= (" & Format(108.0 / (rebarfy / 144), "##0.0000") & ") (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")
                Else
                    Output.reg(doc, page, gfx, "= (" & 0.0014 & ") (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")
                End If

                Output.reg(doc, page, gfx, "= " & Format(A_s_min, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft")

            End If

            If code <> "2021 IBC" And rebarfy / 144000 < 60 Then

                Output.regsubreg(doc, page, gfx, "A", "s,min")
                Output.reg(doc, page, gfx, "= 0.0020")
                Output.regsubreg(doc, page, gfx, "] A", "g")
                A_s_min = 0.024 * stemT * 12

                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(100)
                Output.reg(doc, page, gfx, "= (0.0020 ) (12 in.) (" & Format(stemT * 12, "##0.00") & " in.)")

                Output.reg(doc, page, gfx, "= " & Format(A_s_min, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft")

            End If

            ' The minimum is compared against the secondary layer's provided area, which equals
            ' A_s_prov when no secondary spacing was given.
            If A_s_min <= A_s_prov_neg Then
                Output.under(doc, page, gfx, "<")
                Output.regsubreg(doc, page, gfx, " A", "s,provided")
                Output.reg(doc, page, gfx, "(= " & Format(A_s_prov_neg, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft)")
                Output.reg(doc, page, gfx, " ...OK")
            Else
                Output.regsubreg(doc, page, gfx, "> A", "s,provided")
                Output.reg(doc, page, gfx, "(= " & Format(A_s_prov_neg, "##0.000"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft)")
                Output.bold(doc, page, gfx, " ...NG")
                MainForm.S_O_Label.Text = "NG"
                MainForm.S_O_Label.ForeColor = Color.Red

            End If

            'CHECK SPACING
            If code = "2009 IBC" Or code = "2012 IBC" Then
                p = "10.5.4"
            ElseIf code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                p = "7.7.2.3"
            End If
            ' The secondary spacing is checked only for "Two curtains"; the other arrangements use
            ' a single bar spacing on both faces.
            s_vert = stemlongspcg
            If stemlongpos = "Two curtains" Then s_vert = stem2longspcg

            Output.NewLine(doc, page, gfx, 1.25)
            Output.under(doc, page, gfx, "Maximum Spacing of Flexural Reinforcement (ACI 318 Section " & p & "):")
            Output.NewLine(doc, page, gfx, 1.25)
            Output.regsubreg(doc, page, gfx, "s", "v")
            Output.reg(doc, page, gfx, "= " & s_vert & " in. ")
            If s_vert <= Math.Min(18, 3 * stemT * 12) Then
                Output.under(doc, page, gfx, "<")
                Output.regsubreg(doc, page, gfx, "  s", "v,max")
                Output.reg(doc, page, gfx, "(= Lesser of 3t and 18 in. = " & Format(Math.Min(18, 3 * stemT * 12), "##0.0") & " in.) ...OK")
            Else
                MainForm.S_O_Label.Text = "NG"
                MainForm.S_O_Label.ForeColor = Color.Red
                Output.regsubreg(doc, page, gfx, "> s", "v,max")
                Output.reg(doc, page, gfx, "(= Lesser of 3t and 18 in. = " & Format(Math.Min(18, 3 * stemT * 12), "##0.0") & " in.) ...")
                Output.bold(doc, page, gfx, "NG")
            End If

            Output.NewLine(doc, page, gfx, 2.0#)
        End If
        ' A shear ratio of zero or less skips the shear check. The heading says "Positive Shear"
        ' only when the faces are checked separately.
        If V_ratio > 0 Then
            If check = "Yes" Then
                Output.bold(doc, page, gfx, "Check for Positive Shear")
            ElseIf check = "No" Then
                Output.bold(doc, page, gfx, "Check for Shear")
                If V_ratio_neg > 0 Then
                    Output.NewLine(doc, page, gfx, 1.25)
                    Output.reg(doc, page, gfx, "Because the vertical reinforcement is arranged synmmetrically with respect to the two faces of the wall, shear check at the most critical location is adequate.")
                End If
            End If

            Output.NewLine(doc, page, gfx, 1.25)
            ' Same index-to-distance conversion as for moment: V_ratio_i*stemH/50 ft from the top.
            Output.reg(doc, page, gfx, "Governing shear (at " & Format(V_ratio_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")
            Output.regsubreg(doc, page, gfx, "V", "u")
            Output.reg(doc, page, gfx, " = " & Format(Math.Abs(factored_V(V_ratio_i)) / 1000, "##0.00") & " kip/ft")
            Output.NewLine(doc, page, gfx, 1.15)
            ' Editions before 2021 use φ·2λ√f'c·d. The strength printed, Stem_Vn at the governing
            ' station, is a stored value and is not computed here.
            If code <> "2021 IBC" Then
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, "V", "n")
                Output.symb(doc, page, gfx, "= f")
                Output.reg(doc, page, gfx, " 2")
                Output.symb(doc, page, gfx, "l")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, "d")
                Output.reg(doc, page, gfx, " = (" & Phi_V & ") (2) (" & lambda & ") (")
                Output.reg_sqrt(doc, page, gfx, stemconcfc / 144 & " psi")
                Output.reg(doc, page, gfx, ") (" & Format(V_ratio_d * 12, "##0.00") & " in.) = " & Format(Stem_Vn(V_ratio_i) / 1000, "##0.00") & " kip/ft")

            End If

            ' The 2021 branch shows the size-effect method: lambda_s and rho_w are computed here,
            ' and the concrete shear is worked back from the stored strength.
            If code = "2021 IBC" Then
                Output.reg(doc, page, gfx, "Per ACI 318 Section 22.5.5.1:")
                Output.NewLine(doc, page, gfx, 1.15)
                ' The depth is converted to inches before use, and lambda_s is capped at 1. d = 10
                ' in. gives sqrt(2/2) = 1; d = 30 in. gives sqrt(2/4) = 0.707.
                Lambda_s = Math.Sqrt(2 / (1 + 12 * V_ratio_d / 10))
                Lambda_s = Math.Min(Lambda_s, 1)
                ' The reinforcement ratio is one bar's area over spacing × depth. For example,
                ' 0.31 in² at 12 in. with d = 10 in. gives 0.31/120 = 0.0026, the same as the
                ' per-foot form printed below.
                Rho_w = stemlong_As / (stemlongspcg * (12 * V_ratio_d))
                ' v_c is the nominal shear, found by dividing the stored design strength by Phi_V
                ' instead of evaluating the printed 8-lambda formula.
                Dim v_c As Single = Stem_Vn(V_ratio_i) / Phi_V
                Output.symbsubreg(doc, page, gfx, "l", "s")
                Output.reg(doc, page, gfx, " = ")
                Output.reg_sqrt(doc, page, gfx, "2 / (1 + d/10)")
                Output.reg(doc, page, gfx, " ")
                Output.under(doc, page, gfx, "<")
                Output.reg(doc, page, gfx, " 1  = ")
                Output.reg(doc, page, gfx, Format(Lambda_s, "##0.000"))

                Output.NewLine(doc, page, gfx, 1.15)
                Output.symbsubreg(doc, page, gfx, "r", "w")
                Output.regsubreg(doc, page, gfx, " = A", "s")
                Output.reg(doc, page, gfx, " / (12 in. x d)")
                Output.reg(doc, page, gfx, " = (" & Format(stemlong_As * (12 / stemlongspcg), "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft) / (12 in. x " & Format(V_ratio_d * 12, "##0.00") & " in.) = " & Format(Rho_w, "##0.0000"))
                Output.NewLine(doc, page, gfx, 1.25)

                Output.regsubreg(doc, page, gfx, "V", "c")
                Output.reg(doc, page, gfx, " = 8")
                Output.symbsubreg(doc, page, gfx, "l", "s")
                Output.symb(doc, page, gfx, "l")
                Output.reg(doc, page, gfx, "(")
                Output.symbsubreg(doc, page, gfx, "r", "w")
                Output.regsupreg(doc, page, gfx, ")", "0.33")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, "d")
                Output.reg(doc, page, gfx, " = 8 (" & Format(Lambda_s, "##0.000") & ") (" & lambda & ") (" & Format(Rho_w, "##0.0000"))
                Output.regsupreg(doc, page, gfx, ")", "0.33")
                Output.reg(doc, page, gfx, " (")
                Output.reg_sqrt(doc, page, gfx, stemconcfc / 144 & " psi")
                Output.reg(doc, page, gfx, ") (" & Format(V_ratio_d * 12, "##0.00") & " in.) = " & Format(v_c / 1000, "##0.00") & " kip/ft")

                ' sqrt(stemconcfc), with stemconcfc stored per square foot, is 12·sqrt(f'c in
                ' psi). Multiplied by 12·d in feet, this gives 5λ√f'c × 12 in. × d in inches, in
                ' lb/ft. For example, 4000 psi and d = 10 in. give about 37.95 kip/ft.
                Dim v_max As Single = 5 * lambda * Math.Sqrt(stemconcfc) * 12 * V_ratio_d
                If v_max < v_c Then v_c = v_max
                Output.NewLine(doc, page, gfx, 1.25)
                Output.regsubreg(doc, page, gfx, "V", "c,max")
                Output.reg(doc, page, gfx, " = 5")
                Output.symb(doc, page, gfx, "l")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, "d")
                Output.reg(doc, page, gfx, "= 5 (" & lambda & ") (")
                Output.reg_sqrt(doc, page, gfx, stemconcfc / 144 & " psi")
                Output.reg(doc, page, gfx, ") (" & Format(V_ratio_d * 12, "##0.00") & " in.) = " & Format(v_max / 1000, "##0.00") & " kip/ft")
                Output.regsubreg(doc, page, gfx, " => V", "c")
                Output.reg(doc, page, gfx, " = " & Format(v_c / 1000, "##0.00") & " kip/ft")

                ' The φVn printed here is the stored Stem_Vn value, not one recomputed from v_c
                ' after the cap above, so changing the cap alone does not change this line or
                ' V_ratio.
                Output.NewLine(doc, page, gfx, 1.25)
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, "V", "n")
                Output.symb(doc, page, gfx, "= f")
                Output.regsubreg(doc, page, gfx, "V", "c")
                Output.reg(doc, page, gfx, " = 0.75 (" & Format(v_c / 1000, "##0.00") & ") = ")
                Output.reg(doc, page, gfx, Format(Stem_Vn(V_ratio_i) / 1000, "##0.00") & " kip/ft ")

            End If

            ' The verdict rests only on V_ratio, which was set before this method ran or by the
            ' symmetric merge above.
            If V_ratio > 1 Then
                Output.regsubreg(doc, page, gfx, "  < V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_V(V_ratio_i) / 1000, "##0.00") & " kip/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.reg(doc, page, gfx, "  ")
                Output.under(doc, page, gfx, ">")
                Output.regsubreg(doc, page, gfx, " V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_V(V_ratio_i) / 1000, "##0.00") & " kip/ft) ...OK")
            End If

            Output.NewLine(doc, page, gfx, 2.0#)
        End If


        ' The negative shear check is printed only when the faces differ. Its 2021 branch uses the
        ' secondary bar area and spacing, which a centered layer has already replaced with the
        ' primary values.
        If V_ratio_neg > 0 And check = "Yes" Then
            'shear strength:
            Output.bold(doc, page, gfx, "Check for Negative Shear")

            Output.NewLine(doc, page, gfx, 1.25)
            Output.reg(doc, page, gfx, "Governing negative shear (at " & Format(V_ratio_neg_i * stemH / 50, "##0.00") & " ft from the top of the stem), ")
            Output.regsubreg(doc, page, gfx, "V", "u")
            Output.reg(doc, page, gfx, " = " & Format(Math.Abs(factored_V_Neg(V_ratio_neg_i)) / 1000, "##0.00") & " kip/ft")
            Output.NewLine(doc, page, gfx, 1.15)
            If code <> "2021 IBC" Then
                Output.NewLine(doc, page, gfx, 1.0#)
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, " V", "n")
                Output.symb(doc, page, gfx, "= f")
                Output.reg(doc, page, gfx, " 2")
                Output.symb(doc, page, gfx, "l")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, "d")

                Output.NewLine(doc, page, gfx, 1.0#)
                Output.shift_x(110)
                Output.reg(doc, page, gfx, "= (" & Phi_V & ") (2) (" & lambda & ") (")
                Output.reg_sqrt(doc, page, gfx, stemconcfc / 144 & " psi")
                Output.reg(doc, page, gfx, ") (" & Format(V_ratio_neg_d * 12, "##0.00") & " in.) = " & Format(Stem_Vn_neg(V_ratio_neg_i) / 1000, "##0.00") & " kip/ft")

            End If

            If code = "2021 IBC" Then
                Output.reg(doc, page, gfx, "Per ACI 318 Section 22.5.5.1:")
                Output.NewLine(doc, page, gfx, 1.15)
                Lambda_s = Math.Sqrt(2 / (1 + 12 * V_ratio_neg_d / 10))
                Lambda_s = Math.Min(Lambda_s, 1)
                ' Uses stem2long_As and stem2longspcg. A zero secondary spacing here makes the
                ' denominator zero, because the guard applied for A_s_prov_neg is not applied.
                Rho_w = stem2long_As / (stem2longspcg * (12 * V_ratio_neg_d))
                Dim v_c As Single = Stem_Vn_neg(V_ratio_neg_i) / Phi_V
                Output.symbsubreg(doc, page, gfx, "l", "s")
                Output.reg(doc, page, gfx, " = ")
                Output.reg_sqrt(doc, page, gfx, "2 / (1 + d/10)")
                Output.reg(doc, page, gfx, " ")
                Output.under(doc, page, gfx, "<")
                Output.reg(doc, page, gfx, " 1  = ")
                Output.reg(doc, page, gfx, Format(Lambda_s, "##0.000"))

                Output.NewLine(doc, page, gfx, 1.15)
                Output.symbsubreg(doc, page, gfx, "r", "w")
                Output.regsubreg(doc, page, gfx, " = A", "s")
                Output.reg(doc, page, gfx, " / (12 in. x d)")
                Output.reg(doc, page, gfx, " = (" & Format(stem2long_As * (12 / stem2longspcg), "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, "/ft) / (12 in. x " & Format(V_ratio_neg_d * 12, "##0.00") & " in.) = " & Format(Rho_w, "##0.0000"))
                Output.NewLine(doc, page, gfx, 1.25)

                Output.regsubreg(doc, page, gfx, "V", "c")
                Output.reg(doc, page, gfx, " = 8")
                Output.symbsubreg(doc, page, gfx, "l", "s")
                Output.symb(doc, page, gfx, "l")
                Output.reg(doc, page, gfx, "(")
                Output.symbsubreg(doc, page, gfx, "r", "w")
                Output.regsupreg(doc, page, gfx, ")", "0.33")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, "d")
                Output.reg(doc, page, gfx, " = 8 (" & Format(Lambda_s, "##0.000") & ") (" & lambda & ") (" & Format(Rho_w, "##0.0000"))
                Output.regsupreg(doc, page, gfx, ")", "0.33")
                Output.reg(doc, page, gfx, " (")
                Output.reg_sqrt(doc, page, gfx, stemconcfc / 144 & " psi")
                Output.reg(doc, page, gfx, ") (" & Format(V_ratio_neg_d * 12, "##0.00") & " in.) = " & Format(v_c / 1000, "##0.00") & " kip/ft")

                ' Same cap as the positive side, using the negative-side depth.
                Dim v_max As Single = 5 * lambda * Math.Sqrt(stemconcfc) * 12 * V_ratio_neg_d
                If v_max < v_c Then v_c = v_max
                Output.NewLine(doc, page, gfx, 1.25)
                Output.regsubreg(doc, page, gfx, "V", "c,max")
                Output.reg(doc, page, gfx, " = 5")
                Output.symb(doc, page, gfx, "l")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "c")
                Output.reg(doc, page, gfx, "d")
                Output.reg(doc, page, gfx, "= 5 (" & lambda & ") (")
                Output.reg_sqrt(doc, page, gfx, stemconcfc / 144 & " psi")
                Output.reg(doc, page, gfx, ") (" & Format(V_ratio_neg_d * 12, "##0.00") & " in.) = " & Format(v_max / 1000, "##0.00") & " kip/ft")
                Output.regsubreg(doc, page, gfx, " => V", "c")
                Output.reg(doc, page, gfx, " = " & Format(v_c / 1000, "##0.00") & " kip/ft")

                Output.NewLine(doc, page, gfx, 1.25)
                Output.symb(doc, page, gfx, "f")
                Output.regsubreg(doc, page, gfx, " V", "n")
                Output.symb(doc, page, gfx, "= f")
                Output.regsubreg(doc, page, gfx, " V", "c")
                Output.reg(doc, page, gfx, " = 0.75 (" & Format(v_c / 1000, "##0.00") & ") = ")
                Output.reg(doc, page, gfx, Format(Stem_Vn_neg(V_ratio_neg_i) / 1000, "##0.00") & " kip/ft ")

            End If

            If V_ratio_neg > 1 Then
                Output.regsubreg(doc, page, gfx, "  < V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_V_Neg(V_ratio_neg_i) / 1000, "##0.00") & " kip/ft) ...")
                Output.bold(doc, page, gfx, "NG")
            Else
                Output.under(doc, page, gfx, "  >")
                Output.regsubreg(doc, page, gfx, " V", "u")
                Output.reg(doc, page, gfx, "(= " & Format(factored_V_Neg(V_ratio_neg_i) / 1000, "##0.00") & " kip/ft) ...OK")
            End If

            Output.NewLine(doc, page, gfx, 2.0#)
        End If

        ' The shear label always shows the larger ratio. After a symmetric merge V_ratio already
        ' equals that maximum, so both paths print the same value.
        MainForm.S_V_Label.Text = Format(Math.Max(V_ratio, V_ratio_neg), "##0.00")

        If Math.Max(V_ratio, V_ratio_neg) > 1 Then
            MainForm.S_V_Label.ForeColor = Color.Red
        Else
            MainForm.S_V_Label.ForeColor = Color.Green
        End If

        '***************************************************
        'CHECKS
        '***************************************************
        Output.bold(doc, page, gfx, "Other Structural Checks:")


        '******************************************************
        'START OF MINIMUM HORIZONTAL REINFORCEMENT
        '******************************************************
        If code = "2009 IBC" Or code = "2012 IBC" Then
            p = "14.3.3"
        ElseIf code = "2015 IBC" Or code = "2018 IBC" Then
            p = "11.6.1"
        ElseIf code = "2021 IBC" Then
            p = "7.6.4.1"

        End If

        Output.NewLine(doc, page, gfx, 2.0#)
        Output.under(doc, page, gfx, "Minimum horizontal reinforcement (ACI 318 Section " & p & "):")

        Output.NewLine(doc, page, gfx, 1.25)
        Output.symbsubreg(doc, page, gfx, "r", "t")
        Output.regsubreg(doc, page, gfx, "= A", "s,h")
        Output.regsubreg(doc, page, gfx, "/ s", "h")
        Output.reg(doc, page, gfx, "t = (")
        ' rho_t = total horizontal bar area / (spacing × full thickness), where the thickness
        ' includes the toe and heel thickenings. Two curtains double the area. For example, 0.20
        ' in² at 12 in. in a 12 in. wall gives 0.0014, or 0.0028 with two curtains.
        If stemlongpos <> "Two curtains" Then
            Output.reg(doc, page, gfx, Format(stemtrns_As, "##0.00"))
            Rho_h = stemtrns_As / stemtrnsspcg / ((stemT + stemTtoe + stemTheel) * 12)
        Else
            Output.reg(doc, page, gfx, Format(2 * stemtrns_As, "##0.00"))
            Rho_h = 2 * stemtrns_As / stemtrnsspcg / ((stemT + stemTtoe + stemTheel) * 12)
        End If
        Output.regsupreg(doc, page, gfx, " in.", "2")
        Output.reg(doc, page, gfx, ") / (" & stemtrnsspcg & " in.)(" & Format((stemT + stemTtoe + stemTheel) * 12, "##0.00") & " in.) = " & Format(Rho_h, "##0.0000") & "  ")

        ' Bars no larger than 0.625 in. with fy of at least 60000 psi use 0.0020; any other
        ' combination uses 0.0025.
        If stemtrns_db <= 0.625 And rebarfy / 144 >= 60000 Then
            Rho_h_min = 0.002
        Else
            Rho_h_min = 0.0025
        End If

        ' The 2021 edition overrides both values with 0.0018, whatever the bar size or grade.
        If code = "2021 IBC" Then Rho_h_min = 0.0018
        ' Meeting the minimum exactly passes. A failure sets only S_O_Label to NG.
        If Rho_h >= Rho_h_min Then
            Output.under(doc, page, gfx, "> ")
            Output.symbsubreg(doc, page, gfx, " r", "t,min")
            Output.reg(doc, page, gfx, "(= " & Format(Rho_h_min, "##0.0000") & ") ...OK")
        Else
            MainForm.S_O_Label.Text = "NG"
            MainForm.S_O_Label.ForeColor = Color.Red
            Output.reg(doc, page, gfx, "<")
            Output.symbsubreg(doc, page, gfx, " r", "t,min")
            Output.reg(doc, page, gfx, "(= " & Format(Rho_h_min, "##0.0000") & ") ...")
            Output.bold(doc, page, gfx, "NG")
        End If

        '******************************************************
        'END OF MINIMUM HORIZONTAL REINFORCEMENT
        '******************************************************

        '******************************************************
        'START OF HORIZONTAL REINFORCEMENT SPACING
        '******************************************************

        If code = "2009 IBC" Or code = "2012 IBC" Then
            p = "14.3.5"
        ElseIf code = "2015 IBC" Or code = "2018 IBC" Then
            p = "11.7.3.1"
        ElseIf code = "2021 IBC" Then
            p = "7.6.4.1"
        End If

        ' The thickness multiplier for the spacing limit is 3 for earlier editions and 5 for 2021.
        v = 3
        If code = "2021 IBC" Then v = 5
        Output.NewLine(doc, page, gfx, 2.0#)
        Output.under(doc, page, gfx, "Maximum Horizontal Steel Spacing (ACI 318 Section " & p & "):")
        Output.NewLine(doc, page, gfx, 1.25)
        Output.regsubreg(doc, page, gfx, "s", "h")
        Output.reg(doc, page, gfx, "= " & stemtrnsspcg & " in.")
        ' The limit uses stemT alone, without the toe and heel thickenings. For example, stemT =
        ' 0.8 ft gives min(18, 3 × 9.6) = 18 in.; stemT = 0.4 ft gives 14.4 in., or 18 in. under
        ' 2021 (5 × 4.8 = 24).
        If stemtrnsspcg <= Math.Min(18, v * stemT * 12) Then
            Output.under(doc, page, gfx, "<")
            Output.regsubreg(doc, page, gfx, " s", "h,max")
            Output.reg(doc, page, gfx, "(= Lesser of " & v & "t and 18 in. = " & Format(Math.Min(18, v * stemT * 12), "##0.0") & " in.) ...OK")
        Else
            MainForm.S_O_Label.Text = "NG"
            MainForm.S_O_Label.ForeColor = Color.Red
            Output.regsubreg(doc, page, gfx, "> s", "h,max")
            Output.reg(doc, page, gfx, "(= Lesser of " & v & "t and 18 in. = " & Format(Math.Min(18, v * stemT * 12), "##0.0") & " in.) ...")
            Output.bold(doc, page, gfx, "NG")
        End If

    End Sub
End Module
