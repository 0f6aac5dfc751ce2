' Computes stem moment capacities for reinforced concrete strength design and for masonry
' allowable-stress and strength design, and sizes the steel area that a given moment needs. In
' each capacity function, neg = "P" or a centered bar position uses first-layer steel, and
' anything else uses second-layer or negative steel. Type "S" or "H" picks the straight or hooked
' development factor at index i, and any other type gives 0. Both sizing functions return 0 and
' clear A_s_possible when the moment is out of reach.
Partial Module Stem_design
    Dim Rho_value As Single
    Dim Rho_value_neg As Single
    Dim k_value As Single
    Dim k_value_neg As Single
    Dim j_value As Single
    Dim j_value_neg As Single
    Dim F_m As Single
    Dim temp_a_value As Single
    Dim xi_value As Single
    Dim kd_value As Single
    Dim kd_bal_value As Single
    Dim temp_kd_value As Single

    Private Function M_RC_SD(ByVal neg As String, ByVal type As String, ByVal d_val As Single, ByVal i As Integer) As Single

        'initialization
        M_RC_SD = 0

        'Long. direction
        If neg = "P" Or stemlongpos = "Centered layer" Then

            If type = "S" Then
                ' Bar area times 12/spacing gives steel per foot of stem, and fy times the lever
                ' arm d - a/2 turns it into moment. Phi_M and the section's development factor
                ' then scale the result.
                M_RC_SD = Phi_M * (stemlong_As / 144) * (12 / stemlongspcg) * rebarfy * (d_val - 0.5 * a_value) * Ld_factor(i) 'kip-ft 
            End If

            If type = "H" Then
                M_RC_SD = Phi_M * (stemlong_As / 144) * (12 / stemlongspcg) * rebarfy * (d_val - 0.5 * a_value) * Ldh_factor(i) 'kip-ft  
            End If

        Else

            If type = "S" Then
                M_RC_SD = Phi_M * (stem2long_As / 144) * (12 / stem2longspcg) * rebarfy * (d_val - 0.5 * a_value_neg) * Ld_neg_factor(i) 'kip-ft 
            End If

            If type = "H" Then
                M_RC_SD = Phi_M * (stem2long_As / 144) * (12 / stem2longspcg) * rebarfy * (d_val - 0.5 * a_value_neg) * Ldh_neg_factor(i) 'kip-ft 
            End If

        End If

    End Function

    Private Function M_CMU_ASD(ByVal neg As String, ByVal type As String, ByVal d_val As Single, ByVal i As Integer) As Single

        'initialization
        M_CMU_ASD = 0

        'Long. direction
        If neg = "P" Or stemlongpos = "Centered" Then

            Rho_value = As_value / d_val
            ' Cracked-section ratios are k = sqrt((nρ)² + 2nρ) - nρ and j = 1 - k/3. For example,
            ' nρ = 0.1 gives k = 0.358 and j = 0.881.
            k_value = ((n_value * Rho_value) ^ 2 + 2 * (n_value * Rho_value)) ^ (1 / 2) - n_value * Rho_value
            j_value = 1 - k_value / 3

            If type = "S" Then
                ' The smaller of the masonry limit 0.5·F_m·k·j·d² and the steel limit governs, and
                ' only the steel term carries the development factor.
                M_CMU_ASD = Math.Min(0.5 * F_m * k_value * j_value * d_val ^ 2, rebarfs * 144 * As_value * j_value * d_val * Ld_factor(i)) 'max M cmu
            End If

            If type = "H" Then
                M_CMU_ASD = Math.Min(0.5 * F_m * k_value * j_value * d_val ^ 2, rebarfs * 144 * As_value * j_value * d_val * Ldh_factor(i)) 'max M cmu
            End If

            'save Rho, k & j for spacer blocks
            If stemlongpos = "Centered" Then
                ' With centered steel one layer serves both faces, so these values are copied to
                ' the negative-face fields.
                Rho_value_neg = Rho_value
                k_value_neg = k_value
                j_value_neg = j_value
            End If

        Else

            Rho_value_neg = As_value_neg / d_val
            k_value_neg = ((n_value * Rho_value_neg) ^ 2 + 2 * (n_value * Rho_value_neg)) ^ (1 / 2) - n_value * Rho_value_neg
            j_value_neg = 1 - k_value_neg / 3

            If type = "S" Then
                M_CMU_ASD = Math.Min(0.5 * F_m * k_value_neg * j_value_neg * d_val ^ 2, rebarfs * 144 * As_value_neg * j_value_neg * d_val * Ld_neg_factor(i)) 'max M cmu
            End If

            If type = "H" Then
                M_CMU_ASD = Math.Min(0.5 * F_m * k_value_neg * j_value_neg * d_val ^ 2, rebarfs * 144 * As_value_neg * j_value_neg * d_val * Ldh_neg_factor(i)) 'max M cmu
            End If

        End If

    End Function

    Private Function M_CMU_SD(ByVal neg As String, ByVal type As String, ByVal d_val As Single, ByVal i As Integer) As Single

        'initialization
        M_CMU_SD = 0

        'Long. direction
        If neg = "P" Or stemlongpos = "Centered" Then

            If type = "S" Then
                ' The block depth As·fy/(0.8·cmufm) sets the lever arm.
                M_CMU_SD = As_value * rebarfy * (d_val - 0.5 * As_value * rebarfy / (0.8 * cmufm)) * Ld_factor(i)
            End If

            If type = "H" Then
                M_CMU_SD = As_value * rebarfy * (d_val - 0.5 * As_value * rebarfy / (0.8 * cmufm)) * Ldh_factor(i)
            End If

        Else

            If type = "S" Then
                M_CMU_SD = As_value_neg * rebarfy * (d_val - 0.5 * As_value_neg * rebarfy / (0.8 * cmufm)) * Ld_neg_factor(i)
            End If

            If type = "H" Then
                M_CMU_SD = As_value_neg * rebarfy * (d_val - 0.5 * As_value_neg * rebarfy / (0.8 * cmufm)) * Ldh_neg_factor(i)
            End If

        End If

    End Function

    Private Function A_s_ASD(ByVal M_value As Single, ByVal d_val As Single) As Single

        'Initialization
        A_s_ASD = 0

        ' A zero moment returns 0 and leaves A_s_possible unchanged.
        If M_value = 0 Then GoTo end_of_sub

        'stresses at balanced strain condition
        kd_bal_value = F_m / (F_m + rebarfs * 144 / n_value) 'kd at balanced strain condition

        'check if As is possible
        If (0.5 * d_val) ^ 2 < (2 * M_value / 3) / F_m Then
            A_s_possible = False
            GoTo end_of_sub
        End If

        ' This solves M = 0.5·F_m·kd·(d - kd/3) for kd with masonry at F_m. For d = 10 and
        ' 2M/(3F_m) = 16, kd = 3·(5 - 3) = 6.
        kd_value = 3 * (0.5 * d_val - ((0.5 * d_val) ^ 2 - (2 * M_value / 3) / F_m) ^ 0.5)

        ' At or past the balanced ratio, masonry governs, and As is the k formula inverted at this
        ' kd.
        If kd_value / d_val >= kd_bal_value Then
            A_s_ASD = 0.5 * kd_value / n_value / (d_val / kd_value - 1)
        Else

            ' Steel governs here, so As is sized for fs, then kd is recomputed with ξ = n·As. The
            ' loop repeats until successive kd values agree within 1%.
            Do

                A_s_ASD = M_value / rebarfs / 144 / d_val / (1 - kd_value / d_val / 3) 'in^2
                xi_value = A_s_ASD * n_value 'in^1
                temp_kd_value = (xi_value ^ 2 + 2 * xi_value * d_val) ^ 0.5 - xi_value
                If 0.99 * kd_value <= temp_kd_value And temp_kd_value <= 1.01 * kd_value Then
                    Exit Do 'exit the loop
                Else
                    kd_value = temp_kd_value
                End If

            Loop

        End If

end_of_sub:

    End Function

    Private Function A_s_SD(ByVal M_value As Single, ByVal d_val As Single) As Single

        'Initialization
        A_s_SD = 0

        If M_value = 0 Then GoTo end_of_sub

        'check if As is possible
        If Phi_M * Rho_max * d_val * rebarfy * (d_val - 0.5 * Rho_max * d_val * rebarfy / 0.8 / cmufm) < M_value Then
            A_s_possible = False
            GoTo end_of_sub
        End If

        ' This solves M = 0.8·cmufm·a·(d - a/2) for a, and As then balances that block force. For
        ' d = 10 and 2M/(0.8·cmufm) = 36, a = 2.
        temp_a_value = d_val - (d_val ^ 2 - 2 * M_value / 0.8 / cmufm) ^ 0.5
        A_s_SD = 0.8 * cmufm * temp_a_value / rebarfy

end_of_sub:

    End Function

End Module
