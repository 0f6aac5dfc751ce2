Partial Module backfill_calcs
    ''' <summary>
    ''' Earth pressure coefficients with the formulas the report prints. k_active holds Ka for
    ''' Rankine and Coulomb and Ko for At-Rest (every reader takes the At-Rest value from
    ''' k_active); effk_active is the same with the saturated friction angle. For EFP the
    ''' coefficients are the equivalent fluid weight over the unit weight, as unisurK is.
    ''' k_passive is tan²(45 + φ/2), or 1 - sin φ for At-Rest.
    ''' </summary>
    Public Sub k_values()
        If analysis = "EFP" Then
            k_active = EFPgamma / gamma
            effk_active = k_active
        Else
            k_active = k_coeff(phi)
            effk_active = k_coeff(saturphi)
        End If
        If passanalysis = "EFP" Then
            k_passive = passEFPgamma / passgamma
        ElseIf passanalysis = "At-Rest" Then
            k_passive = 1 - Math.Sin(passphi * Math.PI / 180)
        Else
            k_passive = Math.Tan((45 + passphi / 2) * Math.PI / 180) ^ 2
        End If
    End Sub

    ''' <summary>
    ''' Active (or at-rest) coefficient for friction angle f in degrees, with alpha the backfill
    ''' slope, thetasoil the back face angle and delta the wall friction angle.
    ''' </summary>
    Private Function k_coeff(ByVal f As Single) As Single
        Dim a As Double = alpha * Math.PI / 180
        Dim p As Double = f * Math.PI / 180
        Dim t As Double = thetasoil * Math.PI / 180
        Dim d As Double = delta * Math.PI / 180
        Dim r As Double
        If analysis = "Rankine" Then
            r = Math.Sqrt(Math.Cos(a) ^ 2 - Math.Cos(p) ^ 2)
            Return Math.Cos(a) * (Math.Cos(a) - r) / (Math.Cos(a) + r)
        ElseIf analysis = "Coulomb" Then
            r = Math.Sqrt(Math.Sin(p + d) * Math.Sin(p - a) / (Math.Sin(t - d) * Math.Sin(a + t)))
            Return Math.Sin(t + p) ^ 2 / (Math.Sin(t) ^ 2 * Math.Sin(t - d) * (1 + r) ^ 2)
        Else
            ' At-Rest, as printed: [1 - sin φ] / [1 + sin α].
            Return (1 - Math.Sin(p)) / (1 + Math.Sin(a))
        End If
    End Function
End Module
