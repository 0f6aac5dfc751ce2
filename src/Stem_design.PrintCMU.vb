' Prints to a PDF, through the Output helpers, a summary of the masonry stem design: an 11-column
' table of shear, moments and required steel sampled down the stem, then the development lengths
' of the vertical bars. The method only formats values held in module fields and arrays that are
' filled before it is called; it computes nothing except unit scaling. It advances the shared
' cursor dispXLOC/dispYLOC as it draws. It then hands off to the strength or ASD detail printer,
' chosen by CMUAnalysis.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Math


Partial Module Stem_design

    ''' <summary>
    ''' Development lengths shown in the report. The _neg variants belong to the secondary bar
    ''' layer. A_s_possible decides whether the required-steel rows show numbers or a single failure
    ''' message.
    ''' </summary>
    Dim L_d_prov As Single,
        L_d As Single, L_d_neg As Single,
        L_dh As Single, L_dh_neg As Single, L_d_CMU As Single, L_d_CMU_neg As Single,
        L_d_CMU_K As Single, L_d_CMU_Gamma As Single, L_d_CMU_K_neg As Single, L_d_CMU_Gamma_neg As Single,
        A_s_possible As Boolean

    ''' <summary>
    ''' Table cell sizes and the text format shared by every cell. box_L is the width of the
    ''' header's label cell, box_L1 the label width on later rows, box_L2 each data column and box_H
    ''' the row height.
    ''' </summary>
    Private doc As PdfDocument,
        box_L1 As Single, box_L2 As Single, box_L As Single, box_H As Single, str_format As XStringFormat

#Region "Design CMU Gamma Fixed"


    ''' <summary>
    ''' Inside this method, doc refers to the parameter, which hides the module-level doc field of
    ''' the same name.
    ''' </summary>
    Private Sub print_CMU(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics)

        Output.reg(doc, page, gfx, "Based on the governing values from all load combinations:")
        Output.NewLine(doc, page, gfx, 1)


        ' Starts the table at the current cursor; g is moved cell by cell rather than rebuilt for
        ' each cell.
        Dim g_x As Single = dispXLOC,
            g_y As Single = dispYLOC,
            g As New XRect(g_x, g_y, box_L, box_H)

        ' Centering is set on the shared str_format, so it stays in effect for all cells drawn
        ' afterward.
        str_format.Alignment = XStringAlignment.Center
        str_format.LineAlignment = XLineAlignment.Center
        Output.textbox(doc, page, gfx, "z [from top] (ft)", g, str_format, "bold")
        ' Column i is at depth i*0.1*stemH, and its data comes from array index 5*i, so the arrays
        ' must hold at least 51 entries (0..50). Example: with stemH = 12, column 3 is headed 3.6
        ' and reads index 15.
        For i = 0 To 10
            g.X = g.X + g.Width : g.Width = box_L2
            Output.textbox(doc, page, gfx, Format(i * 0.1 * stemH, "##0.0"), g, str_format, "reg")
        Next


        ' Each row returns to the left margin, drops one box_H and restores the label width before
        ' the columns are stepped across again.
        g.X = dispXLOC : g.Y = g.Y + box_H : g.Width = box_L1
        ' Only the label subscript depends on CMUAnalysis; any other value leaves the label cell
        ' blank but still prints the numbers.
        If CMUAnalysis = "Strength" Then
            Output.textbox_boldsubbold(doc, page, gfx, "V", "u", "(kips/ft)", g)
        ElseIf CMUAnalysis = "ASD" Then
            Output.textbox_boldsubbold(doc, page, gfx, "V", "app", "(kips/ft)", g)
        End If
        For i = 0 To 10
            g.X = g.X + g.Width : g.Width = box_L2
            ' Shows whichever shear direction is larger, printing the negative-direction value
            ' with a minus sign. Dividing by 1000 gives the kips in the label. If either value is
            ' NaN, both comparisons are false and the cell stays empty.
            If factored_V(5 * i) >= factored_V_Neg(5 * i) Then
                Output.textbox(doc, page, gfx, Format(factored_V(5 * i) / 1000, "##0.00"), g, str_format, "reg")
            End If
            If factored_V(5 * i) < factored_V_Neg(5 * i) Then
                Output.textbox(doc, page, gfx, Format(-factored_V_Neg(5 * i) / 1000, "##0.00"), g, str_format, "reg")
            End If
        Next


        g.X = dispXLOC : g.Y = g.Y + box_H : g.Width = box_L1
        If CMUAnalysis = "Strength" Then
            Output.textbox_boldsubbold(doc, page, gfx, "+M", "u", "(kip-ft/ft)", g)
        ElseIf CMUAnalysis = "ASD" Then
            Output.textbox_boldsubbold(doc, page, gfx, "+M", "app", "(kip-ft/ft)", g)
        End If
        For i = 0 To 10
            g.X = g.X + g.Width : g.Width = box_L2
            Output.textbox(doc, page, gfx, Format(factored_M(5 * i) / 1000, "##0.00"), g, str_format, "reg")
        Next


        g.X = dispXLOC : g.Y = g.Y + box_H : g.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "+A", "s,req", "(sq.in/ft)", g)
        If A_s_possible Then
            For i = 0 To 10
                g.X = g.X + g.Width : g.Width = box_L2
                ' Multiplying by 144 turns a per-square-foot area into the square inches per foot
                ' shown in the label.
                Output.textbox(doc, page, gfx, Format(req_As(5 * i) * 144, "##0.00"), g, str_format, "reg")
            Next
        Else
            ' The message cell spans all 11 data columns.
            g.X = g.X + g.Width : g.Width = 11 * box_L2
            Output.textbox(doc, page, gfx, "Current geometry does not work for the applied loads.", g, str_format, "reg")
        End If


        g.X = dispXLOC : g.Y = g.Y + box_H : g.Width = box_L1
        If CMUAnalysis = "Strength" Then
            Output.textbox_boldsubbold(doc, page, gfx, "-M", "u", "(kip-ft/ft)", g)
        ElseIf CMUAnalysis = "ASD" Then
            Output.textbox_boldsubbold(doc, page, gfx, "-M", "app", "(kip-ft/ft)", g)
        End If
        For i = 0 To 10
            g.X = g.X + g.Width : g.Width = box_L2
            Output.textbox(doc, page, gfx, Format(factored_M_Neg(5 * i) / 1000, "##0.00"), g, str_format, "reg")
        Next


        g.X = dispXLOC : g.Y = g.Y + box_H : g.Width = box_L1
        Output.textbox_boldsubbold(doc, page, gfx, "-A", "s,req", "(sq.in/ft)", g)
        If A_s_possible Then
            For i = 0 To 10
                g.X = g.X + g.Width : g.Width = box_L2
                Output.textbox(doc, page, gfx, Format(req_As_neg(5 * i) * 144, "##0.00"), g, str_format, "reg")
            Next
        Else
            g.X = g.X + g.Width : g.Width = 11 * box_L2
            Output.textbox(doc, page, gfx, "Current geometry does not work for the applied loads.", g, str_format, "reg")
        End If


        ' Moves the report cursor below the last table row, rounded to a whole unit, so that the
        ' later text does not overlap the table.
        dispYLOC = CInt(g.Y + g.Height)

        Output.NewLine(doc, page, gfx, 2)
        Output.bold(doc, page, gfx, "Development Length of Stem Longitudinal Reinforcement")
        Output.NewLine(doc, page, gfx, 1.25)
        Output.under(doc, page, gfx, "Development of primary reinforcement (" & stemlongsize & ") at the top of the stem:")
        Output.NewLine(doc, page, gfx, 1.25)
        ' When the bars are developed at the top, the straight-bar formula is skipped and Ld is
        ' reported as 0.
        If ifbardevtop = True Then
            Output.regsubreg(doc, page, gfx, "Vertical bars are developed at the top of the stem --> L", "d")
            Output.reg(doc, page, gfx, " = 0 ft")
        Else
            Output.regsubreg(doc, page, gfx, "L", "d")
            ' Indents the equation so that the substituted-values line below lines up under it.
            Output.shift_x(80)
            Output.regsubreg(doc, page, gfx, "= 0.13(d", "b")
            Output.regsupreg(doc, page, gfx, ")", "2")
            Output.regsubreg(doc, page, gfx, "f", "y")
            Output.symb(doc, page, gfx, "g")
            Output.reg(doc, page, gfx, " / K")
            Output.regsubreg_sqrt(doc, page, gfx, "f'", "m")
            Output.under(doc, page, gfx, ">")
            Output.reg(doc, page, gfx, " 1.0 ft      (Development of straight bar in masonry)")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.shift_x(80)
            Output.reg(doc, page, gfx, "= 0.13 (" & Format(stemlong_db ^ 2, "##0.0"))
            Output.regsupreg(doc, page, gfx, " in.", "2")
            ' rebarfy and cmufm are divided by 144 to be shown in psi, which implies they are
            ' stored per square foot. The gamma, K and L_d_CMU values are printed as already
            ' computed, not recalculated here.
            Output.reg(doc, page, gfx, ") (" & rebarfy / 144 & " psi) (" & L_d_CMU_Gamma & ") / [(" & L_d_CMU_K & ")")
            Output.reg_sqrt(doc, page, gfx, "(" & cmufm / 144 & " psi)")
            Output.reg(doc, page, gfx, " ] = " & Format(L_d_CMU, "##0.00") & " ft")
        End If
        Output.NewLine(doc, page, gfx, 1.15)
        Output.under(doc, page, gfx, "Development of primary reinforcement (" & stemlongsize & ") in the footing:")
        Output.NewLine(doc, page, gfx, 1.15)
        Output.regsubreg(doc, page, gfx, "L", "d")
        Output.reg(doc, page, gfx, "= " & Format(L_d, "##0.00") & " ft;  ")
        Output.regsubreg(doc, page, gfx, "L", "dh")
        Output.reg(doc, page, gfx, "= " & Format(L_dh, "##0.00") & " ft")
        Output.NewLine(doc, page, gfx, 1.15)
        Output.regsubreg(doc, page, gfx, "L", "provided")
        Output.reg(doc, page, gfx, " in the footing = ")
        ' L_d_prov is the same footing embedment shown for both bar layers.
        Output.reg(doc, page, gfx, Format(L_d_prov, "##0.00") & " ft")
        Output.NewLine(doc, page, gfx, 1.25)
        ' The secondary-layer block mirrors the primary one but uses stem2long_db and the _neg
        ' development values. It is printed only when the stem has two layers of bars.
        If stemlongpos = "Two layers" Then
            Output.under(doc, page, gfx, "Development of secondary reinforcement (" & stem2longsize & ") at the top of the stem:")
            Output.NewLine(doc, page, gfx, 1.25)
            If ifbardevtop = True Then
                Output.regsubreg(doc, page, gfx, "Vertical bars are developed at the top of the stem --> L", "d")
                Output.reg(doc, page, gfx, " = 0 ft")
            Else
                Output.regsubreg(doc, page, gfx, "L", "d")
                Output.shift_x(80)
                Output.regsubreg(doc, page, gfx, "= 0.13(d", "b")
                Output.regsupreg(doc, page, gfx, ")", "2")
                Output.regsubreg(doc, page, gfx, "f", "y")
                Output.symb(doc, page, gfx, "g")
                Output.reg(doc, page, gfx, " / K")
                Output.regsubreg_sqrt(doc, page, gfx, "f'", "m")
                Output.under(doc, page, gfx, ">")
                Output.reg(doc, page, gfx, " 1.0 ft      (Development of straight bar in masonry)")
                Output.NewLine(doc, page, gfx, 1.15)
                Output.shift_x(80)
                Output.reg(doc, page, gfx, "= 0.13 (" & Format(stem2long_db ^ 2, "##0.0"))
                Output.regsupreg(doc, page, gfx, " in.", "2")
                Output.reg(doc, page, gfx, ") (" & rebarfy / 144 & " psi) (" & L_d_CMU_Gamma_neg & ") / [(" & L_d_CMU_K_neg & ")")
                Output.reg_sqrt(doc, page, gfx, "(" & cmufm / 144 & " psi)")
                Output.reg(doc, page, gfx, " ] = " & Format(L_d_CMU_neg, "##0.00") & " ft")
            End If
            Output.NewLine(doc, page, gfx, 1.15)
            Output.under(doc, page, gfx, "Development of secondary reinforcement (" & stem2longsize & ") in the footing:")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.regsubreg(doc, page, gfx, "L", "d")
            Output.reg(doc, page, gfx, "= " & Format(L_d_neg, "##0.00") & " ft;  ")
            Output.regsubreg(doc, page, gfx, "L", "dh")
            Output.reg(doc, page, gfx, "= " & Format(L_dh_neg, "##0.00") & " ft")
            Output.NewLine(doc, page, gfx, 1.15)
            Output.regsubreg(doc, page, gfx, "L", "provided")
            Output.reg(doc, page, gfx, " in the footing = ")
            Output.reg(doc, page, gfx, Format(L_d_prov, "##0.00") & " ft")
            Output.NewLine(doc, page, gfx, 1.25)
        End If


        ' Dispatches to the method-specific detail section. A CMUAnalysis value other than these
        ' two ends the report after the development lengths.
        If CMUAnalysis = "Strength" Then
            print_CMU_SD(doc, page, gfx)
        ElseIf CMUAnalysis = "ASD" Then
            print_CMU_ASD(doc, page, gfx)
        End If


    End Sub

#End Region

End Module
