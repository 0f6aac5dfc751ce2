''' <summary>
''' Load factor tables gammaD, gammaF, gammaL, gammaH, gammaE (and the per-run gamma_temp,
''' gamma_temp2) indexed (row, combination): row 1 strength (ASCE 7 section 2.3.2), row 2 ASD
''' (section 2.4.1). F takes D's factor except with 0.9D + W / 0.6D + W; H is 1.6 (strength) or
''' 1.0 (ASD) where it adds, 0.9 / 0.6 in the last two where it resists. E is strength level.
''' </summary>
Module load_combinations

    ''' <summary>
    ''' Combinations 1-8 in the order of the labels heel_design and toe_design print:
    ''' 1.4(D + F); 1.2(D + F) + 1.6(L + H); 1.2(D + F) + 1.6H + 0.5L; 1.2(D + F) + 1.6H + 0.5W;
    ''' 1.2(D + F) + 1.0W + 0.5L + 1.6H; 1.2(D + F) + 1.0E + 0.5L + 1.6H; 0.9D + 1.0W + 1.6H;
    ''' 0.9(D + F) + 1.0E + 1.6H; then (stem only) 0.9D + 1.0W + 0.9H; 0.9(D + F) + 1.0E + 0.9H.
    ''' </summary>
    Public Sub Load_Comb_SD()
        '            1    2    3    4    5    6    7    8    9    10
        fill_row(1, {{1.4, 1.2, 1.2, 1.2, 1.2, 1.2, 0.9, 0.9, 0.9, 0.9},
                     {1.4, 1.2, 1.2, 1.2, 1.2, 1.2, 0, 0.9, 0, 0.9},
                     {0, 1.6, 0.5, 0, 0.5, 0.5, 0, 0, 0, 0},
                     {0, 1.6, 1.6, 1.6, 1.6, 1.6, 1.6, 1.6, 0.9, 0.9},
                     {0, 0, 0, 0.5, 1.0, 0, 1.0, 0, 1.0, 0},
                     {0, 0, 0, 0, 0, 1.0, 0, 1.0, 0, 1.0}})
    End Sub

    ''' <summary>
    ''' D + F + H; D + F + H + L; D + F + H + 0.6W; D + F + H + 0.7E; D + F + H + 0.75L + 0.75(0.6W);
    ''' D + F + H + 0.75L + 0.75(0.7E); 0.6D + 0.6W + H; 0.6(D + F) + 0.7E + H; 0.6D + 0.6W + 0.6H;
    ''' 0.6(D + F) + 0.7E + 0.6H.
    ''' </summary>
    Public Sub Load_Comb_ASD()
        '            1    2    3    4    5     6      7    8    9    10
        fill_row(2, {{1, 1, 1, 1, 1, 1, 0.6, 0.6, 0.6, 0.6},
                     {1, 1, 1, 1, 1, 1, 0, 0.6, 0, 0.6},
                     {0, 1, 0, 0, 0.75, 0.75, 0, 0, 0, 0},
                     {1, 1, 1, 1, 1, 1, 1, 1, 0.6, 0.6},
                     {0, 0, 0.6, 0, 0.45, 0, 0.6, 0, 0.6, 0},
                     {0, 0, 0, 0.7, 0, 0.525, 0, 0.7, 0, 0.7}})
    End Sub

    ''' <summary>
    ''' t rows: D, F, L, H, W, E. gamma_temp follows the uniform lateral load type (latrltype) and
    ''' gamma_temp2 the top shear/moment type (toplattype: Wind, otherwise E), as stability_calcs
    ''' and the summary type column do.
    ''' </summary>
    Private Sub fill_row(ByVal r As Integer, ByVal t(,) As Double)
        For i = 1 To 10
            gammaD(r, i) = t(0, i - 1)
            gammaF(r, i) = t(1, i - 1)
            gammaL(r, i) = t(2, i - 1)
            gammaH(r, i) = t(3, i - 1)
            gammaE(r, i) = t(5, i - 1)
            Select Case latrltype
                Case "Live" : gamma_temp(r, i) = t(2, i - 1)
                Case "Fluid" : gamma_temp(r, i) = t(1, i - 1)
                Case "Earth" : gamma_temp(r, i) = t(3, i - 1)
                Case "Wind" : gamma_temp(r, i) = t(4, i - 1)
                Case Else : gamma_temp(r, i) = 0
            End Select
            If toplattype = "Wind" Then
                gamma_temp2(r, i) = t(4, i - 1)
            Else
                gamma_temp2(r, i) = t(5, i - 1)
            End If
        Next
    End Sub

End Module
