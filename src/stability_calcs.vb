''' <summary>
''' Computes and prints the retaining-wall stability checks for one load combination: overturning,
''' bearing pressure and sliding. Geometry, loads, lever arms and switches are read from
''' PublicVariables, and each row is written to the report through the Output routines at fixed
''' column positions. Destabilizing rows feed sliding_H and overturning_M. Resisting rows feed
''' resisting_H, resisting_M and the shared vertical total PublicVariables.P_BR. The three sums then
''' become the factor-of-safety ratios that are printed and shown, coloured green or red, on
''' OT_Label, BR_Label and SL_Label of MainForm. The bearing step also writes B_foot, e_BR and
''' appldBRpres back to PublicVariables.
''' </summary>
Module stability_calcs
    ''' <summary>
    ''' Inside stability, the ByRef parameter of the same name hides this field, so every row is
    ''' written to the caller's document and not to this one.
    ''' </summary>
    Dim doc As New PdfSharp.Pdf.PdfDocument
    ''' <summary>
    ''' Writes the whole stability section in a fixed order: header, destabilizing rows, resisting
    ''' rows, totals, then the overturning, bearing and sliding checks. Each row is drawn by moving
    ''' to a column with shift_x and writing text with an Output routine. Several checks also write
    ''' their ratio and colour to MainForm labels, so this must run on the form's thread.
    ''' </summary>
    Public Sub stability(ByRef doc)


        'dimension variables
        Dim gamc, game, gamg, gami, gamlr, gamw, topgam, toplatgam As Single
        Dim sliding_H, overturning_M, resisting_M, resisting_H As Single

        'these are the x-values in the PDF document
        Dim indent1 As Single = PublicVariables.dispLeftMarg + 5 + 6
        Dim Lx As Single = PublicVariables.dispLeftMarg + 5 + 162
        Dim des_VV As Single = PublicVariables.dispLeftMarg + 5 + 263
        Dim des_MV As Single = PublicVariables.dispLeftMarg + 5 + 360

        'add a new page
        Output.Addpage(doc, page, gfx)
        ' The heading names the combination. Only the factors set just below put it into effect;
        ' the heading text does not.
        Output.bold(doc, page, gfx, "STABILITY CHECKS: D + H + F + L + W + 0.7E (IBC SECTION 1807.2.3)")

        ' Every factor is a constant 1 except gamlr at 0.7. The "If Not gam... = 0" guards on
        ' these factors therefore always pass, and only the PublicVariables switches decide which
        ' rows appear.
        gamc = 1        'load factor for dead loads
        game = 1        'load factor for live loads
        gamg = 1        'load factor for earth loads
        gami = 1        'load factor for water loads
        gamlr = 0.7     'load factor for lateral and seismic loads (note: by D+H+F+L+W+0.7E)
        gamw = 1        'load factor for wind loads

        ' topgam takes the factor that matches the kind of uniform lateral load. If latrltype
        ' matches none of the four strings, topgam keeps its default of 0, and the
        ' lateral-pressure rows below are skipped.
        If PublicVariables.latrltype = "Live" Then
            topgam = game
        ElseIf PublicVariables.latrltype = "Fluid" Then
            topgam = gami
        ElseIf PublicVariables.latrltype = "Earth" Then
            topgam = gamg
        ElseIf PublicVariables.latrltype = "Wind" Then
            topgam = gamw
        End If

        'load factor for the applied shear/moment at the top of the stem
        If PublicVariables.toplattype = "Wind" Then
            ' Loads applied at the top of the stem use the wind factor (1) only when toplattype is
            ' "Wind". Any other type gets the 0.7 factor.
            toplatgam = gamw
        Else
            toplatgam = gamlr
        End If

        sliding_H = 0         'factored horizontal forces, printed as F sliding
        overturning_M = 0         'their moments about the toe, printed as M overturning
        resisting_M = 0        'moments about the toe that resist overturning
        resisting_H = 0        'horizontal forces that resist sliding
        ' P_BR is shared and is only ever increased with += below, so it must be cleared here.
        ' Without this reset, a second run would add its vertical loads onto the first run's
        ' total.
        PublicVariables.P_BR = 0        ' Total resisting loading for overturning calculation/bearing

        'add some vertical space (i.e. the new line)
        Output.NewLine(doc, page, gfx, 2)

        'write the column headers
        Output.shift_x(Lx)                      'shift right
        Output.italic(doc, page, gfx, "Bearing (lb/ft)")          'Location (Service load)
        Output.shift_x(des_VV)                  'shift right some more
        Output.italic(doc, page, gfx, "Sliding (lb/ft)")         'Design load (Service load)
        Output.shift_x(des_MV)                  'shift right some more
        Output.italic(doc, page, gfx, "Overturning (ft-lb/ft)")        ' Design moment load (factored service load)
        Output.NewLine(doc, page, gfx, 1)


        '############### Destabilizing load ########################
        Output.shift_x(indent1)
        Output.under(doc, page, gfx, "Destabilizing Loads")

        'BL earth destabilizing load
        If Not gamg = 0 Then

            ' Every destabilizing row has the same layout: a dash in the bearing column, the
            ' factored force in the sliding column and force times lever arm in the moment column.
            ' Math.Abs keeps a negative input from reducing the sums. For example, F_backfill_H =
            ' 1200 and dF_backfill_H = 2.5 give 1200.0 for sliding and 3000.0 for the moment.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Active Pressure (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamg * PublicVariables.F_backfill_H), "##0.0")))
            ' Each horizontal destabilizing force is added into sliding_H, which becomes the
            ' denominator of the sliding ratio at the end.
            sliding_H = sliding_H + Math.Abs(gamg * PublicVariables.F_backfill_H)
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_backfill_H * gamg * PublicVariables.F_backfill_H), "##0.0")))
            overturning_M = overturning_M + Math.Abs(PublicVariables.dF_backfill_H * gamg * PublicVariables.F_backfill_H)

        End If
        'PL water destabilizing load
        If Not gami = 0 And PublicVariables.ifwater Then

            ' The water row appears only when ifwater is set. It is factored with gami and uses
            ' its own arm, dF_water_H.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Water Pressure (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gami * PublicVariables.F_water_H), "##0.0")))
            sliding_H = sliding_H + Math.Abs(gami * PublicVariables.F_water_H)
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_water_H * gami * PublicVariables.F_water_H), "##0.0")))
            overturning_M = overturning_M + Math.Abs(PublicVariables.dF_water_H * gami * PublicVariables.F_water_H)

        End If
        'SUR uniform surcharge destabilizing load
        If Not game = 0 And PublicVariables.ifunisur Then

            ' The horizontal thrust from the uniform surcharge appears only when ifunisur is set.
            ' The same switch also controls the surcharge's vertical row in the resisting section.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Uniform Surcharge (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(game * PublicVariables.F_surcharge_H), "##0.0")))
            sliding_H = sliding_H + Math.Abs(game * PublicVariables.F_surcharge_H)
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_surcharge_H * game * PublicVariables.F_surcharge_H), "##0.0")))
            overturning_M = overturning_M + Math.Abs(PublicVariables.dF_surcharge_H * game * PublicVariables.F_surcharge_H)

        End If
        'LAT uniform lateral destabilizing load
        If Not topgam = 0 And PublicVariables.iflatrl And PublicVariables.latrlmag > 0 Then
            ' Only a positive latrlmag makes the uniform lateral pressure destabilizing. A
            ' negative magnitude is handled in the resisting section, with the same F_lateral_H
            ' and arm.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Uni. Lateral Pressure (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            ' Here the sum is updated before the value is printed. Both lines use the same
            ' expression, so the order does not change the result.
            sliding_H = sliding_H + Math.Abs(topgam * PublicVariables.F_lateral_H)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(topgam * PublicVariables.F_lateral_H), "##0.0")))
            Output.shift_x(des_MV)
            overturning_M = overturning_M + Math.Abs(PublicVariables.dF_lateral_H * topgam * PublicVariables.F_lateral_H)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_lateral_H * topgam * PublicVariables.F_lateral_H), "##0.0")))

        End If
        'TLD top shear destabilizing load (note: the factor should be multiplied by the distance from the top of the footing)
        If Not toplatgam = 0 And PublicVariables.topshear > 0 Then

            ' A positive top shear acts over the full height from the footing base, stemH + footT.
            ' For example, a shear of 100 with stemH = 6 and footT = 1 gives 100 × 7 = 700 under
            ' "Wind", or 0.7 × 700 = 490 otherwise.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Applied Shear at Top")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            sliding_H = sliding_H + Math.Abs(toplatgam * PublicVariables.topshear)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(toplatgam * PublicVariables.topshear), "##0.0")))
            Output.shift_x(des_MV)
            overturning_M = overturning_M + Math.Abs((PublicVariables.stemH + PublicVariables.footT) * toplatgam * PublicVariables.topshear)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs((PublicVariables.stemH + PublicVariables.footT) * toplatgam * PublicVariables.topshear), "##0.0")))

        End If
        'TLD top moment destabilizing load
        If Not toplatgam = 0 And PublicVariables.topmoment > 0 Then

            ' A moment applied at the top has no horizontal force, so the sliding column shows a
            ' dash. The factored moment goes straight into overturning_M with no lever arm.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Applied Moment at Top")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            overturning_M = overturning_M + Math.Abs(toplatgam * PublicVariables.topmoment)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(toplatgam * PublicVariables.topmoment), "##0.0")))

        End If
        'ADJ adjacent footing horz. destabilizing load
        If Not game = 0 And (PublicVariables.ifadjcstrip Or PublicVariables.ifadjcline Or PublicVariables.ifadjcpoint) Then

            ' This row is printed once if any of the strip, line or point adjacent-footing
            ' switches is set. F_adjacent_H is taken as the combined horizontal effect.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Adjacent Footing (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(game * PublicVariables.F_adjacent_H), "##0.0")))
            sliding_H = sliding_H + Math.Abs(game * PublicVariables.F_adjacent_H)
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_adjacent_H * game * PublicVariables.F_adjacent_H), "##0.0")))
            overturning_M = overturning_M + Math.Abs(PublicVariables.dF_adjacent_H * game * PublicVariables.F_adjacent_H)


        End If
        'S seismic horizontal destabilizing load
        If Not gamlr = 0 And PublicVariables.ifseis Then

            ' The seismic row is factored by gamlr (0.7). regsubreg writes "Seismic - Q" with a
            ' subscript E, and "(Horz.)" follows on the same line.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.regsubreg(doc, page, gfx, "Seismic - Q", "E")
            Output.reg(doc, page, gfx, "(Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamlr * PublicVariables.F_seismic_H), "##0.0")))
            sliding_H = sliding_H + Math.Abs(gamlr * PublicVariables.F_seismic_H)
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_seismic_H * gamlr * PublicVariables.F_seismic_H), "##0.0")))
            overturning_M = overturning_M + Math.Abs(PublicVariables.dF_seismic_H * gamlr * PublicVariables.F_seismic_H)

        End If
        'Key pressure 
        If PublicVariables.ifkey And PublicVariables.ifadjustkeypress And (PublicVariables.keypresstop <> 0 Or PublicVariables.keypressbot <> 0) Then
            ' The key force is the trapezoid area of the pressures at the top and bottom of the
            ' key over its depth. For example, 100 and 300 over keyD = 2 give 0.5 × 400 × 2 = 400.
            ' No load factor is applied.
            PublicVariables.F_adjustedkeypress_H = 0.5 * (PublicVariables.keypresstop + PublicVariables.keypressbot) * PublicVariables.keyD

            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Adjusted Press. On Key (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.F_adjustedkeypress_H), "##0.0")))
            ' The key pressure adds to the sliding force only. Its moment column is left as dashes
            ' and overturning_M is unchanged.
            sliding_H = sliding_H + Math.Abs(PublicVariables.F_adjustedkeypress_H)
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, "---")
        End If

        ' The destabilizing totals are printed under their own columns. These two sums are not
        ' changed again until the passive moment with a negative arm at the passive-pressure row.
        Output.NewLine(doc, page, gfx, 1)
        Output.shift_x(des_VV)
        Output.regsubreg(doc, page, gfx, "F", "sliding")
        Output.reg(doc, page, gfx, "= " + Str(Format(sliding_H, "##0.0")))

        Output.shift_x(des_MV)
        Output.regsubreg(doc, page, gfx, "M", "overturning")
        Output.reg(doc, page, gfx, "= " + Str(Format(overturning_M, "##0.0")))

        'Resisting loads
        Output.NewLine(doc, page, gfx, 2)
        Output.shift_x(indent1)
        ' From here on, vertical forces build P_BR, stabilizing moments build resisting_M and
        ' horizontal resistance builds resisting_H.
        Output.under(doc, page, gfx, "Resisting Loads")

        '############### Vertical Live Load ########################

        '**Footing CEC
        If Not gamg = 0 Then

            ' The vertical part of the active pressure is printed only when it is nonzero. It
            ' counts toward P_BR and resisting_M only when ifbackV is set; otherwise both columns
            ' read "N.A." and neither sum changes.
            If Not PublicVariables.F_backfill_V = 0 Then
                'BL earth vertical resisting load
                Output.NewLine(doc, page, gfx, 1)
                Output.shift_x(indent1)
                Output.reg(doc, page, gfx, "Active Pressure (Vert.)")
                Output.shift_x(Lx)
                If PublicVariables.ifbackV Then
                    Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamg * PublicVariables.F_backfill_V), "##0.0")))
                    PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(gamg * PublicVariables.F_backfill_V)
                Else
                    Output.reg(doc, page, gfx, "N.A.")
                End If

                Output.shift_x(des_VV)
                Output.reg(doc, page, gfx, "---")
                Output.shift_x(des_MV)
                If PublicVariables.ifbackV Then
                    Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_backfill_V * gamg * PublicVariables.F_backfill_V), "##0.0")))
                    resisting_M = resisting_M + Math.Abs(PublicVariables.dF_backfill_V * gamg * PublicVariables.F_backfill_V)
                Else
                    Output.reg(doc, page, gfx, "N.A.")
                End If
            End If

            'BL passive earth Resisting load (Footing)
            If Not PublicVariables.F_passive_H = 0 Then

                ' The passive horizontal force always goes into resisting_H. Only its moment
                ' changes side, depending on the sign of dF_passive_H.
                Output.NewLine(doc, page, gfx, 1)
                Output.shift_x(indent1)
                Output.reg(doc, page, gfx, "Passive Pressure (Horz.)")
                Output.shift_x(Lx)
                Output.reg(doc, page, gfx, "---")
                Output.shift_x(des_VV)
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamg * PublicVariables.F_passive_H), "##0.0")))
                resisting_H = resisting_H + Math.Abs(gamg * PublicVariables.F_passive_H)
                Output.shift_x(des_MV)
                ' A negative dF_passive_H places the passive resultant on the overturning side.
                ' Its moment is then shown with a minus sign and added to overturning_M instead of
                ' resisting_M.
                If PublicVariables.dF_passive_H < 0 Then
                    Output.reg(doc, page, gfx, "-" + Str(Format(Math.Abs(PublicVariables.dF_passive_H * gamg * PublicVariables.F_passive_H), "##0.0")))
                    overturning_M = overturning_M + Math.Abs(PublicVariables.dF_passive_H * gamg * PublicVariables.F_passive_H)
                Else
                    Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_passive_H * gamg * PublicVariables.F_passive_H), "##0.0")))
                    resisting_M = resisting_M + Math.Abs(PublicVariables.dF_passive_H * gamg * PublicVariables.F_passive_H)
                End If

            End If

        End If
        '*** Restored dirt on footing ***
        If PublicVariables.ifrestd Then
            ' VV and MV are declared inside the If block, so each run starts them at 0.
            Dim VV As Single
            Dim MV As Single
            Dim R As Single
            ' The loop walks the restraint entries from last to first. The order does not affect
            ' the sums, and a restd_num of 0 leaves VV and MV at 0.
            For i As Integer = PublicVariables.restd_num - 1 To 0 Step -1
                'resultant vertical restoring load and moment about the left side of the footing
                R = gamg * (PublicVariables.restdR(0, i) + PublicVariables.restdR(2, i)) + gami * (PublicVariables.restdR(1, i)) + game * (PublicVariables.restdR(3, i) + PublicVariables.restdR(4, i) + PublicVariables.restdR(8, i)) + gamc * PublicVariables.restdR(7, i) + toplatgam * (PublicVariables.restdR(9, i)) + topgam * PublicVariables.restdR(5, i) + gamlr * PublicVariables.restdR(6, i)
                VV = VV + R
                ' Each reaction's arm is its height restdH(i) plus the footing thickness. For
                ' example, R = 200 at restdH = 5 with footT = 1 adds 1200 to MV.
                MV = MV + R * (PublicVariables.restdH(i) + PublicVariables.footT)
            Next

            ' The summed reaction VV is added to the horizontal resistance resisting_H, not to
            ' P_BR. Its moment MV is added to resisting_M.
            resisting_H = resisting_H + Math.Abs(VV)
            resisting_M = resisting_M + Math.Abs(MV)

            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Restraint Reactions (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(VV), "##0.0")))
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(MV), "##0.0")))
        End If

        '**Adjacent footing at top of stem
        'UNI Uniform surcharge
        If Not game = 0 And PublicVariables.ifunisur Then

            ' The vertical part of the uniform surcharge counts toward P_BR and resisting_M only
            ' when ifsurchV is set. Otherwise the row still prints, with "N.A." in both value
            ' columns.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Uniform Surcharge (Vert.)")
            Output.shift_x(Lx)
            If PublicVariables.ifsurchV Then
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(game * PublicVariables.F_surcharge_V), "##0.0")))
                PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(game * PublicVariables.F_surcharge_V)
            Else
                Output.reg(doc, page, gfx, "N.A.")
            End If

            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            If PublicVariables.ifsurchV Then
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_surcharge_V * game * PublicVariables.F_surcharge_V), "##0.0")))
                resisting_M = resisting_M + Math.Abs(PublicVariables.dF_surcharge_V * game * PublicVariables.F_surcharge_V)

            Else
                Output.reg(doc, page, gfx, "N.A.")
            End If
        End If

        'DLF dead load resisting load
        If Not gamc = 0 And Not PublicVariables.F_axialDL_V = 0 Then

            ' The axial dead load is printed only when it is nonzero. Its arm, dF_axial_V, is the
            ' same one used for the axial live load below.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Axial Dead Load (Vert.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamc * PublicVariables.F_axialDL_V), "##0.0")))
            PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(gamc * PublicVariables.F_axialDL_V)
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_axial_V * gamc * PublicVariables.F_axialDL_V), "##0.0")))
            resisting_M = resisting_M + Math.Abs(PublicVariables.dF_axial_V * gamc * PublicVariables.F_axialDL_V)
        End If

        'LLF live load resisting load
        If Not game = 0 And Not PublicVariables.F_axialLL_V = 0 Then

            ' The axial live load uses the live factor and the same arm as the dead load. It
            ' always counts toward P_BR when it is present.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Axial Live Load (Vert.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(game * PublicVariables.F_axialLL_V), "##0.0")))
            PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(game * PublicVariables.F_axialLL_V)
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_axial_V * game * PublicVariables.F_axialLL_V), "##0.0")))
            resisting_M = resisting_M + Math.Abs(PublicVariables.dF_axial_V * game * PublicVariables.F_axialLL_V)

        End If
        ' Recomputing topgam gives the same value as at the start, because neither latrltype nor
        ' the factors have changed since then.
        If PublicVariables.latrltype = "Live" Then
            topgam = game
        ElseIf PublicVariables.latrltype = "Fluid" Then
            topgam = gami
        ElseIf PublicVariables.latrltype = "Earth" Then
            topgam = gamg
        ElseIf PublicVariables.latrltype = "Wind" Then
            topgam = gamw
        End If
        ' LAT uniform lateral resisting load
        If Not topgam = 0 And PublicVariables.iflatrl And PublicVariables.latrlmag < 0 Then

            ' A negative latrlmag puts the uniform lateral pressure on the resisting side.
            ' Math.Abs turns the force and moment positive before they are added.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Uni. Lateral Pressure (Horz.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            resisting_H = resisting_H + Math.Abs(topgam * PublicVariables.F_lateral_H)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(topgam * PublicVariables.F_lateral_H), "##0.0")))
            Output.shift_x(des_MV)
            resisting_M = resisting_M + Math.Abs(PublicVariables.dF_lateral_H * topgam * PublicVariables.F_lateral_H)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_lateral_H * topgam * PublicVariables.F_lateral_H), "##0.0")))

        End If
        'TLD top shear resisting load (multiply the factor by the height above the base)
        If PublicVariables.toplattype = "Wind" Then
            ' topgam is reused as the factor for loads at the top of the stem. The rule is the
            ' same one that set toplatgam: 1 for "Wind", otherwise 0.7.
            topgam = gamw
        Else
            topgam = gamlr
        End If
        ' A negative top shear resists sliding and overturning. It uses the same arm, stemH +
        ' footT, as the destabilizing case.
        If Not topgam = 0 And PublicVariables.topshear < 0 Then

            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Applied Shear at Top")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            resisting_H = resisting_H + Math.Abs(topgam * PublicVariables.topshear)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(topgam * PublicVariables.topshear), "##0.0")))
            Output.shift_x(des_MV)
            resisting_M = resisting_M + Math.Abs((PublicVariables.stemH + PublicVariables.footT) * topgam * PublicVariables.topshear)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs((PublicVariables.stemH + PublicVariables.footT) * topgam * PublicVariables.topshear), "##0.0")))

        End If
        'TLD top moment resisting load
        If Not topgam = 0 And PublicVariables.topmoment < 0 Then

            ' A negative top moment is added to resisting_M as a magnitude, with nothing entered
            ' in the sliding column.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Applied Moment at Top")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            resisting_M = resisting_M + Math.Abs(topgam * PublicVariables.topmoment)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(topgam * PublicVariables.topmoment), "##0.0")))

        End If
        'ADJ adjacent footing resisting load
        If Not game = 0 And (PublicVariables.ifadjcstrip Or PublicVariables.ifadjcline Or PublicVariables.ifadjcpoint) Then

            ' The vertical part of the adjacent footing is counted only when ifsurchV is set. This
            ' is the same switch that controls the surcharge's vertical row, and "N.A." is printed
            ' otherwise.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Adjacent Footing (Vert.)")
            Output.shift_x(Lx)
            If PublicVariables.ifsurchV Then
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(game * PublicVariables.F_adjacent_V), "##0.0")))
                PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(game * PublicVariables.F_adjacent_V)
            Else
                Output.reg(doc, page, gfx, "N.A.")
            End If
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            If PublicVariables.ifsurchV Then
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_adjacent_V * game * PublicVariables.F_adjacent_V), "##0.0")))
                resisting_M = resisting_M + Math.Abs(PublicVariables.dF_adjacent_V * game * PublicVariables.F_adjacent_V)
            Else
                Output.reg(doc, page, gfx, "N.A.")
            End If
        End If

        'S seismic resisting load
        If Not gamlr = 0 And PublicVariables.ifseis Then

            ' The vertical seismic force is factored by 0.7 and increases both P_BR and
            ' resisting_M.
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.regsubreg(doc, page, gfx, "Seismic - Q", "E")
            Output.reg(doc, page, gfx, "(Vert.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamlr * PublicVariables.F_seismic_V), "##0.0")))
            PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(gamlr * PublicVariables.F_seismic_V)
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dF_seismic_V * gamlr * PublicVariables.F_seismic_V), "##0.0")))
            resisting_M = resisting_M + Math.Abs(PublicVariables.dF_seismic_V * gamlr * PublicVariables.F_seismic_V)

        End If


        '**Footing DEAD**
        'CEC footing CEC
        If Not gamc = 0 Then

            'CEC footing stem weight
            Output.NewLine(doc, page, gfx, 1)
            ' The stem and footing weights are always included because gamc is 1. Their arms are
            ' dW_stem and dW_footing about the toe.
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Stem Weight (Vert.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamc * PublicVariables.W_stem), "##0.0")))
            PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(gamc * PublicVariables.W_stem)
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dW_stem * gamc * PublicVariables.W_stem), "##0.0")))
            resisting_M = resisting_M + Math.Abs(PublicVariables.dW_stem * gamc * PublicVariables.W_stem)

            'CEC footing weight
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Footing Weight (Vert.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamc * PublicVariables.W_footing), "##0.0")))
            PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(gamc * PublicVariables.W_footing)
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dW_footing * gamc * PublicVariables.W_footing), "##0.0")))
            resisting_M = resisting_M + Math.Abs(PublicVariables.dW_footing * gamc * PublicVariables.W_footing)

            'CEC footing key weight
            If PublicVariables.ifkey Then

                ' The shear key weight is added only when a key exists (ifkey). This is the same
                ' switch that gates the key-pressure row in the sliding forces.
                Output.NewLine(doc, page, gfx, 1)
                Output.shift_x(indent1)
                Output.reg(doc, page, gfx, "Shear Key Weight (Vert.)")
                Output.shift_x(Lx)
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(gamc * PublicVariables.W_key), "##0.0")))
                PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(gamc * PublicVariables.W_key)
                Output.shift_x(des_VV)
                Output.reg(doc, page, gfx, "---")
                Output.shift_x(des_MV)
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dW_key * gamc * PublicVariables.W_key), "##0.0")))
                resisting_M = resisting_M + Math.Abs(PublicVariables.dW_key * gamc * PublicVariables.W_key)
            End If
        End If

        'BL backfill weight
        If PublicVariables.ifWtasDD Then
            ' The backfill weight is factored as dead load when ifWtasDD is set, and as earth load
            ' otherwise. Both factors are currently 1.
            topgam = gamc
        Else
            topgam = gamg
        End If

        If Not topgam = 0 Then
            Output.NewLine(doc, page, gfx, 1)
            Output.shift_x(indent1)
            Output.reg(doc, page, gfx, "Backfill Soil Weight (Vert.)")
            Output.shift_x(Lx)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(topgam * PublicVariables.W_backfill), "##0.0")))
            PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(topgam * PublicVariables.W_backfill)
            Output.shift_x(des_VV)
            Output.reg(doc, page, gfx, "---")
            Output.shift_x(des_MV)
            Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dW_backfill * topgam * PublicVariables.W_backfill), "##0.0")))
            resisting_M = resisting_M + Math.Abs(PublicVariables.dW_backfill * topgam * PublicVariables.W_backfill)

            'BL passive soil weight
            If Not PublicVariables.W_passive = 0 Then
                Output.NewLine(doc, page, gfx, 1)
                Output.shift_x(indent1)
                Output.reg(doc, page, gfx, "Passive Soil Weight (Vert.)")
                Output.shift_x(Lx)
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(topgam * PublicVariables.W_passive), "##0.0")))
                PublicVariables.P_BR = PublicVariables.P_BR + Math.Abs(topgam * PublicVariables.W_passive)
                Output.shift_x(des_VV)
                Output.reg(doc, page, gfx, "---")
                Output.shift_x(des_MV)
                Output.reg(doc, page, gfx, Str(Format(Math.Abs(PublicVariables.dW_passive * topgam * PublicVariables.W_passive), "##0.0")))
                resisting_M = resisting_M + Math.Abs(PublicVariables.dW_passive * topgam * PublicVariables.W_passive)
            End If
        End If

        'Sum the total vertical loads
        Output.NewLine(doc, page, gfx, 1)
        ' This is the last row of the table. It prints the vertical total R (P_BR), the horizontal
        ' resistance before friction and the total stabilizing moment.
        Output.shift_x(Lx)
        Output.regsubreg(doc, page, gfx, "R", "total")
        Output.reg(doc, page, gfx, "= " + Str(Format(PublicVariables.P_BR, "##0.0")))

        'Sum the total horz. loads
        Output.shift_x(des_VV)
        Output.regsubreg(doc, page, gfx, "F", "resisting")
        Output.reg(doc, page, gfx, "= " + Str(Format(resisting_H, "##0.0")))

        'Sum the resisting moments
        Output.shift_x(des_MV)
        Output.regsubreg(doc, page, gfx, "M", "resisting")
        Output.reg(doc, page, gfx, "= " + Str(Format(resisting_M, "##0.0")))

        Output.NewLine(doc, page, gfx, 2)
        Output.under(doc, page, gfx, "Overturning:")

        'check to see if overturning resultant is outside  the 1/3 mid. toe and thus RED

        Output.NewLine(doc, page, gfx, 1)
        ' The overturning factor of safety is resisting_M divided by overturning_M. For example,
        ' 20000 / 8000 gives 2.5.
        Output.regsubreg(doc, page, gfx, "M", "resisting")
        Output.regsubreg(doc, page, gfx, "/ M", "overturning")
        ' The overturning factor of safety is resisting_M / overturning_M. With overturning_M = 0,
        ' the Single division yields a non-finite value and throws no exception.
        Output.reg(doc, page, gfx, " = " + Str(Format(resisting_M, "##0.0")) + "/" + Str(Format(overturning_M, "##0.0")) + " = " + Format(resisting_M / overturning_M, "##0.0"))

        'show the overturning factor of safety on the main form
        MainForm.OT_Label.Text = Format(resisting_M / overturning_M, "##0.00")
        ' The required factor is FS_Seis when seismic loads are on, and FS_NoSeis otherwise. A
        ' ratio equal to the required value passes and turns OT_Label green. For example, 2.5
        ' against a required 1.5 prints "...OK".
        If PublicVariables.ifseis Then
            If resisting_M / overturning_M >= PublicVariables.FS_Seis Then
                MainForm.OT_Label.ForeColor = Color.Green
                ' The underlined ">" is how the report writes "greater than or equal" in the
                ' passing line.
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " F.S. (seismic) = " + Str(PublicVariables.FS_Seis) + "   ...OK")
            Else
                MainForm.OT_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, " < F.S. (seismic) = " + Str(PublicVariables.FS_Seis) + "   ...")
                Output.bold(doc, page, gfx, "NG")
            End If
        Else
            If resisting_M / overturning_M >= PublicVariables.FS_NoSeis Then
                MainForm.OT_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " F.S. (w/o seismic) = " + Str(PublicVariables.FS_NoSeis) + "   ...OK")
            Else
                MainForm.OT_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, " < F.S. (w/o seismic) = " + Str(PublicVariables.FS_NoSeis) + "   ...")
                Output.bold(doc, page, gfx, "NG")
            End If
        End If

        '****************************************************************************
        Output.NewLine(doc, page, gfx, 2)
        Output.under(doc, page, gfx, "Bearing Pressure:")

        Output.NewLine(doc, page, gfx, 1)
        ' The eccentricity formula is printed first as symbols. The numeric substitution follows
        ' on the next line.
        Output.reg(doc, page, gfx, "e")
        Output.shift_x(95)
        Output.regsubreg(doc, page, gfx, "= (B", "footing")
        Output.regsubreg(doc, page, gfx, "/ 2) - [(M", "resisting")
        Output.regsubreg(doc, page, gfx, "- M", "overturning")
        Output.regsubreg(doc, page, gfx, ") / R", "total")
        Output.reg(doc, page, gfx, "]")

        Output.NewLine(doc, page, gfx, 1)
        Output.shift_x(95)
        ' The footing width is the sum of the stem thickness, its heel-side and toe-side
        ' thickenings, and the heel and toe widths. This value is stored for other code that reads
        ' B_foot.
        PublicVariables.B_foot = PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.stemTtoe + PublicVariables.heelW + PublicVariables.toeW
        ' For example, with B = 8, resisting_M = 20000, overturning_M = 8000 and R = 4000:
        ' 8/2 − 12000/4000 = 1.0 ft. Abs means e is a distance from the footing centre, and the side it falls on is not
        ' kept.
        PublicVariables.e_BR = Math.Abs(PublicVariables.B_foot / 2 - (resisting_M - overturning_M) / PublicVariables.P_BR)
        Output.reg(doc, page, gfx, "= (" + Str(Format(PublicVariables.B_foot, "##0.0")) + " / 2) - [(" + Str(Format(resisting_M, "##0.0")) + " - " + Str(Format(overturning_M, "##0.0")) + ") / " + Str(Format(PublicVariables.P_BR, "##0.0")) + "] = " + Str(Format(PublicVariables.e_BR, "##0.00")) + " ft")
        ' This is the middle-third test. e ≤ B/6 means the whole base stays in compression, and
        ' the note below is printed only when that fails.
        If PublicVariables.e_BR <= PublicVariables.B_foot / 6 Then
            Output.regsubreg(doc, page, gfx, " < (B", "footing")
            Output.reg(doc, page, gfx, "/ 6) = " + Str(Format(PublicVariables.B_foot / 6, "##0.00")) + " ft")
        Else
            Output.regsubreg(doc, page, gfx, " > (B", "footing")
            Output.reg(doc, page, gfx, "/ 6) = " + Str(Format(PublicVariables.B_foot / 6, "##0.00")) + " ft")
            Output.NewLine(doc, page, gfx, 1)
            Output.reg(doc, page, gfx, "Note: bearing pressure resultant is outside the middle third of the footing.")
        End If

        Output.NewLine(doc, page, gfx, 2)
        Output.symbsubreg(doc, page, gfx, "s", "applied")
        If PublicVariables.e_BR <= PublicVariables.B_foot / 6 Then
            ' When e is within B/6, the peak pressure is R/B + 6Re/B². With R = 4000, B = 8 and e
            ' = 1.0, that gives 500 + 375 = 875 psf.
            PublicVariables.appldBRpres = PublicVariables.P_BR / PublicVariables.B_foot + 6 * PublicVariables.P_BR * PublicVariables.e_BR / Math.Pow(PublicVariables.B_foot, 2)
            Output.regsupreg(doc, page, gfx, "= (R/B) + (6Re/B", "2")
            Output.reg(doc, page, gfx, ") = (" + Str(Format(PublicVariables.P_BR, "##0.0")) + "/" + Str(Format(PublicVariables.B_foot, "##0.0")) + ") + (6x" + Str(Format(PublicVariables.P_BR, "##0.0")) + "x" + Str(Format(PublicVariables.e_BR, "##0.00")) + "/" + Str(Format(Math.Pow(PublicVariables.B_foot, 2), "##0.0")) + ") = " + Str(Format(PublicVariables.appldBRpres, "##0.0")) + " psf")
        Else
            If PublicVariables.B_foot / 6 < PublicVariables.e_BR And PublicVariables.e_BR < PublicVariables.B_foot / 2 Then
                ' Between B/6 and B/2, only part of the base bears, and the peak is R/(0.75B −
                ' 1.5e). With R = 4000, B = 8 and e = 2, that gives 4000/3 ≈ 1333.3 psf.
                PublicVariables.appldBRpres = PublicVariables.P_BR / (0.75 * PublicVariables.B_foot - 1.5 * PublicVariables.e_BR)
                Output.reg(doc, page, gfx, "= R/(0.75B - 1.5e)")
                Output.reg(doc, page, gfx, " = " + Str(Format(PublicVariables.P_BR, "##0.0")) + "/(0.75x" + Str(Format(PublicVariables.B_foot, "##0.0")) + " - 1.5x" + Str(Format(PublicVariables.e_BR, "##0.00")) + ") = " + Str(Format(PublicVariables.appldBRpres, "##0.0")) + " psf")
            Else
                ' When e ≥ B/2, only the message is printed. appldBRpres is not recomputed in this
                ' case.
                If PublicVariables.e_BR >= PublicVariables.B_foot / 2 Then
                    Output.reg(doc, page, gfx, ": Bearing resultant is located off footing; bearing pressure checks cannot be performed.")
                End If
            End If
        End If

        ' The bearing ratio and BR_Label are updated only when the resultant lies within the
        ' footing. Otherwise the label keeps the text it had before.
        If PublicVariables.e_BR < PublicVariables.B_foot / 2 Then


            Output.NewLine(doc, page, gfx, 1)
            Output.symbsubreg(doc, page, gfx, "s", "allowable")
            Output.reg(doc, page, gfx, " / ")
            Output.symbsubreg(doc, page, gfx, "s", "applied")
            Output.reg(doc, page, gfx, " = " + Str(Format(PublicVariables.allwBRpres, "##0.0")) + "/" + Str(Format(PublicVariables.appldBRpres, "##0.0")) + " = " + Format(PublicVariables.allwBRpres / PublicVariables.appldBRpres, "##0.0"))

            MainForm.BR_Label.Text = Format(PublicVariables.allwBRpres / PublicVariables.appldBRpres, "##0.00")
            ' Allowable pressure divided by applied pressure must be at least 1. For example,
            ' 2000/875 ≈ 2.29 passes and turns the label green.
            If PublicVariables.allwBRpres / PublicVariables.appldBRpres >= 1 Then
                MainForm.BR_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " 1.0   ...OK")
            Else
                MainForm.BR_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, " < 1.0   ...")
                Output.bold(doc, page, gfx, "NG")
            End If
        End If

        '****************************************************************************
        Output.NewLine(doc, page, gfx, 2)
        Output.under(doc, page, gfx, "Sliding:")

        Output.NewLine(doc, page, gfx, 1)
        ' When the wall is marked as restrained (ifnoSL), SL_Label is set to "NA" in green and the
        ' procedure ends. The sliding sums are then not used.
        If PublicVariables.ifnoSL Then
            'dont do sliding calc
            MainForm.SL_Label.Text = "NA"
            MainForm.SL_Label.ForeColor = Color.Green
            Output.reg(doc, page, gfx, "The wall is restrained against sliding.")
            Exit Sub
        End If

        'resulting sliding load to resist
        Output.reg(doc, page, gfx, "R = " + Str(Format(PublicVariables.P_BR, "##0.0")) + " lbs")
        'write the friction force formula and resisting force to resist sliding
        Output.NewLine(doc, page, gfx, 1)
        Output.regsubreg(doc, page, gfx, "Friction force: F", "friction")
        Output.reg(doc, page, gfx, " = ")
        Output.symb(doc, page, gfx, "m")
        ' The friction resistance is the friction coefficient times the total vertical load. For
        ' example, 0.4 × 4000 = 1600 lbs.
        Output.reg(doc, page, gfx, " R = " + Str(PublicVariables.footsoilfric) + "x" + Str(Format(PublicVariables.P_BR, "##0.0")) + " = " + Str(Format(PublicVariables.footsoilfric * PublicVariables.P_BR, "##0.0")) + " lbs")

        'resisting sliding sum
        Output.NewLine(doc, page, gfx, 1)
        ' When combineSLresF is False and passive pressure is not neglected, the larger of
        ' friction and the resisting horizontal forces is taken. Otherwise the resisting
        ' horizontal forces and friction are added.
        If PublicVariables.combineSLresF = False And Not PublicVariables.passanalysis = "Neglect" Then
            ' For example, with resisting_H = 900 and friction 1600, this branch takes the larger
            ' value, 1600. The other branch would give 2500.
            Output.regsubreg(doc, page, gfx, "F", "resisting")
            Output.reg(doc, page, gfx, " = max(" + Str(Format(resisting_H, "##0.0")) + " , " + Str(Format(PublicVariables.footsoilfric * PublicVariables.P_BR, "##0.0")) + ")")
            resisting_H = Math.Max(PublicVariables.footsoilfric * PublicVariables.P_BR, resisting_H)
        Else
            Output.regsubreg(doc, page, gfx, "F", "resisting")
            Output.reg(doc, page, gfx, " = " + Str(Format(resisting_H, "##0.0")) + " + " + Str(Format(PublicVariables.footsoilfric * PublicVariables.P_BR, "##0.0")))

            resisting_H = resisting_H + PublicVariables.footsoilfric * PublicVariables.P_BR
        End If

        Output.reg(doc, page, gfx, " = " + Str(Format(resisting_H, "##0.0")) + " lbs")

        Output.NewLine(doc, page, gfx, 1)
        Output.regsubreg(doc, page, gfx, "F", "resisting")
        Output.regsubreg(doc, page, gfx, "/ F", "sliding")
        ' The sliding ratio is resisting_H / sliding_H. Like the overturning ratio, it yields a
        ' non-finite value rather than an error when sliding_H is 0.
        Output.reg(doc, page, gfx, " = " + Str(Format(resisting_H, "##0.0")) + "/" + Str(Format(sliding_H, "##0.0")) + " = " + Format(resisting_H / sliding_H, "##0.0"))
        MainForm.SL_Label.Text = Format(resisting_H / sliding_H, "##0.00")
        ' The same thresholds and colouring used for overturning are applied to the sliding ratio
        ' and to SL_Label.
        If PublicVariables.ifseis Then
            If resisting_H / sliding_H >= PublicVariables.FS_Seis Then
                MainForm.SL_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " F.S. (seismic) = " + Str(PublicVariables.FS_Seis) + "   ...OK")
            Else
                MainForm.SL_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, " < F.S. (seismic) = " + Str(PublicVariables.FS_Seis) + "   ...")
                Output.bold(doc, page, gfx, "NG")
            End If
        Else
            If resisting_H / sliding_H >= PublicVariables.FS_NoSeis Then
                MainForm.SL_Label.ForeColor = Color.Green
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " F.S. (w/o seismic) = " + Str(PublicVariables.FS_NoSeis) + "   ...OK")
            Else
                MainForm.SL_Label.ForeColor = Color.Red
                Output.reg(doc, page, gfx, " < F.S. (w/o seismic) = " + Str(PublicVariables.FS_NoSeis) + "   ...")
                Output.bold(doc, page, gfx, "NG")
            End If
        End If

    End Sub

End Module
