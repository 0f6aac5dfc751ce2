Partial Module PublicVariables
    ''' <summary>
    ''' Arrays declared with (1) below hold two entries, indexes 0 and 1.
    ''' </summary>
    Public numofsupport As Integer

    'inputs

    'sets all variables in general props to be symmetrical by being public

    Public TopR As Single


    Public toeW As Single


    Public stemH As Single
    Public stemTheight As Single
    Public stemTtoe As Single
    Public stemTheel As Single
    Public s2 As Single

    Public heelextend As Single

    Public heelW As Single

    Public denom_footT As Single
    Public denom_s As Single

    Public footT As Single

    Public num_stemT As Single

    Public denom_stemT As Single

    Public stiff As Single

    Public backH As Single


    Public alpha As Single

    Public betaslope As Single
    Public betahorz As Single

    Public delta As Single

    Public ifkey As Boolean
    Public ifrestd As Boolean

    Public keyD As Single
    Public keyW As Single

    Public ifwater As Boolean
    Public ifearthquake As Boolean
    Public ifvariablesurcharge As Boolean

    Public ifunisur As Boolean

    Public unisurP As Single
    Public unisurD As Single

    Public ifadjustkeypress As Boolean

    Public revval As Boolean

    Public revish As Single

    Public revishval As Single

    Public stemI5 As Single
    Public stemI20 As Single
    Public stemI100 As Single

    Public scalarsllab As Single
    Public reglslab As Single
    Public linesllab As Single
    Public scalarreglslab As Single

    Public dispXLOC As Single
    Public dispYLOC As Single
    Public switchsurP As Single


    Public moistsoil As Single
    Public satsoil As Single

    Public satsoilH As Single


    Public gamma As Single
    Public submgamma As Single

    Public gammawater As Single


    Public concretec As Single

    Public number As Integer


    Public phi As Single


    Public cohesion As Single
    Public castungroutedcmu As Single


    Public EFPgamma As Single

    Public fc As Single
    Public fy As Single


    ''' <summary>
    ''' Shared drawing state for the PDF report; the report routines receive these as arguments.
    ''' </summary>
    Public page As PdfSharp.Pdf.PdfPage
    Public gfx As PdfSharp.Drawing.XGraphics
    ''' <summary>
    ''' Inside surcharge the ByRef parameter doc hides this field, so pages go into the document the
    ''' caller passes.
    ''' </summary>
    Public doc As New PdfSharp.Pdf.PdfDocument

    Public X As Single
    Public Y As Single
    Public z As Single

    Public EQacc As Single
    Public EQa As Single

    Public EQstemI As Single
    Public EQstemH As Single

    Public k_active As Single
    Public k_rest As Single

    'output
    Public stemTheta As Single

    Public footTod As Single

    Public IncrmntNum As Single


    Public F_self_H As Single
    Public F_self_V As Single

    Public dF_self_H As Single
    Public dF_self_V As Single

    Public F_soi_H As Single
    Public F_soi_V As Single

    Public dF_soi_H As Single
    Public dF_soi_V As Single


    Public F_surcharge_H As Single
    Public F_surcharge_V As Single

    Public dF_surcharge_H As Single
    Public dF_surcharge_V As Single


    Public EQ_self_H(1) As Single

    Public EQ_self_V(1) As Single

    Public dEQ_self_H(1) As Single
    Public dEQ_self_V(1) As Single

    Public F_WP_H(1) As Single
    Public dF_WP_H(1) As Single

    Public F_WPtoe_H(1) As Single

    Public F_WPstem_H(1) As Single

    Public keyuplift As Single

    Public F_EQ_self_H As Single
    Public F_EQ_self_V As Single

    Public dF_EQ_self_H As Single
    Public dF_EQ_self_V As Single

    Public F_EQ_soi_H As Single
    Public F_EQ_soi_V As Single

    Public dF_EQ_soi_H As Single
    Public dF_EQ_soi_V As Single

    Public F_WP_V As Single


    Public dF_WP_V As Single

    Public keydF_WP_V As Single

    Public F_WPtoe_V As Single
    Public dF_WPtoe_V As Single

    Public F_WPstem_V As Single
    Public dF_WPstem_V As Single

    ''' <summary>
    ''' 51 stem stations, indexes 0 to 50. A depth is compared with stemH - backH to decide whether
    ''' a station lies below the backfill top.
    ''' </summary>
    Public z_stem(0 To 50) As Single
    ''' <summary>
    ''' 21 footing stations, indexes 0 to 20.
    ''' </summary>
    Public z_foot(0 To 20) As Single

    Public soi_V(0 To 50) As Single
    Public self_V(0 To 50) As Single
    Public EQ_self_stem_V(0 To 50) As Single
    Public EQ_soi_stem_V(0 To 50) As Single
    Public WP_stem_V(0 To 50) As Single
    ''' <summary>
    ''' Shear per stem station from the uniform surcharge, one entry per z_stem entry. It is zeroed
    ''' when there is no surcharge.
    ''' </summary>
    Public surcharge_V(0 To 50) As Single

    Public soi_M(0 To 50) As Single
    Public self_M(0 To 50) As Single
    Public EQ_self_stem_M(0 To 50) As Single
    Public EQ_soi_stem_M(0 To 50) As Single
    Public WP_stem_M(0 To 50) As Single
    ''' <summary>
    ''' Moment per stem station from the uniform surcharge. It is filled in step with surcharge_V,
    ''' so the two must keep the same 0 to 50 bounds.
    ''' </summary>
    Public surcharge_M(0 To 50) As Single

    Public SOI_heel_V As Single
    Public SOI_EQ_heel_V As Single
    Public toe_V As Single

    Public self_stem_V As Single
    Public self_stem_M As Single

    Public self_toe_V As Single
    Public self_toe_M As Single

    Public self_heel_V As Single
    Public self_heel_M As Single

    Public soi_stem_EQ_delta_M As Single
    Public soi_stem_EQ_delta_V As Single

    Public toebearing As Single

    Public WP_toe_V_wp(1) As Single
    Public WP_stem_M_wp(1) As Single
    Public WP_stem_V_wp(1) As Single
    Public WP_toe_V As Single


    Public keybotaggdM As Single
    Public SOI_EQ_stem_M As Single

    Public surcharge_M_init As Single

    Public WP_stem_M_EFP(1) As Single

    Public LcF(1) As Single

    Public W_cf(1) As Single
    Public W_cf_total(1) As Single
    Public W_cf_original(1) As Single
    Public capacityfactor As Single


    Public fswitch As Single
    Public keystemM As Single
    Public keystemb As Single
    Public keystemAS As Single
    Public keystemASmin As Single
    Public keystmastrmin As Single
    Public keystembisreo As Single
    Public stmhookAs As Single
    Public soib_as_combined(1) As Single
    Public gcf_stm_constr As Single
    Public bar_devlpmnt_tens As Single
    Public bar_devlpmnt_comp As Single
    Public K_str_stem_2nd_ord As Single

    Public vu(1) As Single
    Public csk As Single
    Public K_c_stem As Single
    Public keyA_str As Single
    Public keytheta_keystr As Single
    Public keybondstress As Single
    Public keycrittheta As Single
    Public keyd_bar_shear As Integer
    Public keyshearreinfAv As Single
    Public keystressfirstyield As Single
    Public keystresscrackprevent As Single
    Public thetasoil As Single
    Public delta1 As Single
    Public Beta2 As Single
    Public Lt As Single
    Public ld As Single

    'surcharge keys
    Public discont0Part As Boolean
    Public discont20Part As Boolean
    Public surchargeVal As Single

    Public F_sheer_toe_V As Single
    Public dF_sheer_toe_V As Single

    Public P_I_wp As Single

    Public stemI1 As Single
    Public stemI2 As Single
    Public stemI3 As Single
    Public stemI4 As Single
    Public stemI5_rect As Single
    Public dF_WP_stem_V As Single
    Public F_toe_V_wp_self(1) As Single
    Public F_toe_V_wp_SOI(1) As Single
    Public F_heel_V_DL As Single
    Public F_heel_V_WP_SOI As Single
    Public F_WP_stem_V_self(1) As Single
    Public F_WP_stem_V_SOI(1) As Single

    Public Max_Fsheartrans As Single
    Public Sliding_summation_H(1) As Single
    Public Sliding_summation_V(1) As Single
    Public Ftriag(1) As Single
    Public triagX(1) As Single
    Public triagY(1) As Single
    Public sample_str_summation As Single
    Public Overturn_summation_M(1) As Single
    Public Overturn_summation_V(1) As Single
    Public Mtriag(1) As Single
    Public AX(1) As Single
    Public AY(1) As Single
    Public AZ(1) As Single
    ''' <summary>
    ''' Column 0 holds a depth and column 1 holds the load on a strip one sixth of a foot tall. Rows
    ''' 0 to Ceiling(stemH * 6) - 1 are used, so stemH must stay at or below about 30.16 to fit
    ''' index 180.
    ''' </summary>
    Public two_in_incrmnt(0 To 180, 1) As Single
    Public two_in_incrmntrev(0 To 119, 1) As Single
    Public incrmnt_summedV(0 To 119, 1) As Single
    Public incrmnt_summedM(0 To 119, 1) As Single

    Public stemToe As Single

    Public incrmnt_fortress(0 To 119) As Single


    Public stem_int_self As Single
    Public stem_int_SOI As Single
    Public stem_int_WP As Single
    Public stem_int_surch As Single
    Public tensadditionalheight As Single
    Public soi_stem_int_EQ_delta As Single

    Public Max_Fsheartoe As Single

    Public fsw As Single

    Public fsw2nd As Single

    Public basevalue As Single


    ''' <summary>
    ''' 14 rows by 2 columns, indexes 0 to 13 and 0 to 1.
    ''' </summary>
    Public slidingtable(0 To 13, 0 To 1) As Single
    Public overturningtable(0 To 13, 0 To 1) As Single
End Module
