Partial Module PublicVariables
    ''' <summary>
    ''' Arrays declared with (1) below hold two entries, indexes 0 and 1.
    ''' </summary>
    Public numofsupport As Integer

    'inputs

    'sets all variables in general props to be symmetrical by being public

    Public TopR As Single


    ''' <summary>
    ''' Like each field below that has no initializer, this Single holds 0 until a routine assigns
    ''' it. As a Public module member there is one copy, which any code in the project can read and
    ''' write, so the order in which routines assign these fields decides what later readers see.
    ''' </summary>
    Public toeW As Single


    ''' <summary>
    ''' stemH sets how many rows of two_in_incrmnt are used, Ceiling(stemH * 6). For stemH = 12.5
    ''' that is 75 rows, indexes 0 to 74, and for stemH = 30 it is 180 rows, indexes 0 to 179.
    ''' </summary>
    Public stemH As Single
    Public stemTheight As Single
    ''' <summary>
    ''' stemTtoe and the later stemToe are separate fields. Visual Basic ignores case in names, so
    ''' they differ only through the extra T, and a new field whose name differs from either only by
    ''' case would clash with it.
    ''' </summary>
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

    ''' <summary>
    ''' backH is subtracted from stemH to give the depth the z_stem stations are compared with. For
    ''' example, stemH = 14 and backH = 10 give 4.
    ''' </summary>
    Public backH As Single


    Public alpha As Single

    Public betaslope As Single
    Public betahorz As Single

    Public delta As Single

    ''' <summary>
    ''' ifkey and ifrestd, like every Boolean field here, start False, so any branch guarded by them
    ''' stays off until a routine sets them True.
    ''' </summary>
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

    ''' <summary>
    ''' number is an Integer. A Single converted into it, whether through CInt or implicitly, is
    ''' rounded to the nearest whole number with ties going to the even one, so 2.5 stores 2 and 3.5
    ''' stores 4.
    ''' </summary>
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
    ''' <summary>
    ''' gfx, like page, is Nothing until assigned. A PdfSharp XGraphics draws onto the page it was
    ''' created for, so after page is changed gfx still targets the earlier page until it is
    ''' reassigned.
    ''' </summary>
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

    ''' <summary>
    ''' IncrmntNum is a Single rather than an Integer, so when it is used as an array index it is
    ''' first rounded to an Integer, with ties going to even.
    ''' </summary>
    Public IncrmntNum As Single


    ''' <summary>
    ''' The F_ and dF_ fields in these blocks are independent Singles tied together only by their
    ''' names. Assigning one leaves its partner at whatever value it last held, which is 0 at start.
    ''' </summary>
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


    ''' <summary>
    ''' EQ_self_H and the other two-entry arrays are allocated with both entries 0 when the module
    ''' starts. The arrays declared further down with empty parentheses are not allocated and must
    ''' be sized with ReDim before use.
    ''' </summary>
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

    ''' <summary>
    ''' F_WP_V is a single value, while F_WP_H, F_WPtoe_H and F_WPstem_H above are two-entry arrays,
    ''' so the H fields in this group are indexed and the V fields are not.
    ''' </summary>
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

    ''' <summary>
    ''' soi_V and the four arrays after it share the 0 to 50 bounds of z_stem, so index i of each
    ''' lines up with station z_stem(i). A loop For i = 0 To 50 visits all 51 entries of each.
    ''' </summary>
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

    ''' <summary>
    ''' The moment arrays match the shear arrays above index for index, 51 entries each. Shrinking
    ''' any of them below an upper bound of 50 would make a loop to 50 throw
    ''' IndexOutOfRangeException.
    ''' </summary>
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
    ''' <summary>
    ''' WP_toe_V is a scalar separate from the two-entry WP_toe_V_wp above, so assigning one leaves
    ''' the other unchanged.
    ''' </summary>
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
    ''' <summary>
    ''' keyd_bar_shear is an Integer among Singles. A Single stored in it is rounded to the nearest
    ''' whole number with ties to even, so 4.5 becomes 4 and 5.5 becomes 6.
    ''' </summary>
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
    ''' <summary>
    ''' discont20Part, like discont0Part, starts False.
    ''' </summary>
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
    ''' <summary>
    ''' two_in_incrmntrev holds 120 rows, indexes 0 to 119, each with columns 0 and 1. It has fewer
    ''' rows than the 181 of two_in_incrmnt, so a row index that is valid there is valid here only
    ''' up to 119.
    ''' </summary>
    Public two_in_incrmntrev(0 To 119, 1) As Single
    ''' <summary>
    ''' incrmnt_summedV and incrmnt_summedM have the same 120 by 2 shape as two_in_incrmntrev, so
    ''' one row index serves all three.
    ''' </summary>
    Public incrmnt_summedV(0 To 119, 1) As Single
    Public incrmnt_summedM(0 To 119, 1) As Single

    Public stemToe As Single

    ''' <summary>
    ''' incrmnt_fortress is one-dimensional with 120 entries, matching the 0 to 119 row range of the
    ''' three arrays above.
    ''' </summary>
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
    ''' <summary>
    ''' overturningtable has the same 14 by 2 shape as slidingtable, 28 cells in all.
    ''' </summary>
    Public overturningtable(0 To 13, 0 To 1) As Single

    'values the forms, the input and the calculation modules share
    Public A_s_min As Single
    ''' <summary>
    ''' adjacent_M and adjacent_V use the same 0 to 50 bounds as z_stem and the other per-station
    ''' arrays.
    ''' </summary>
    Public adjacent_M(0 To 50) As Single
    Public adjacent_V(0 To 50) As Single
    Public adjcline_sigma_max As Single
    Public adjclineD As Single
    ''' <summary>
    ''' Visual Basic array bounds are upper indexes, so adjclinefordisp(100, 2) has 101 rows, 0 to
    ''' 100, by 3 columns, 0 to 2, which is 303 cells. adjcpointfordisp and adjcstripfordisp below
    ''' have the same shape.
    ''' </summary>
    Public adjclinefordisp(100, 2) As Single
    Public adjclineloc As Single
    Public adjclinemag As Single
    Public adjcpoint_sigma_max As Single
    Public adjcpointD As Single
    Public adjcpointfordisp(100, 2) As Single
    Public adjcpointloc As Single
    Public adjcpointmag As Single
    Public adjcstrip_sigma_max As Single
    Public adjcstripD As Single
    Public adjcstripfordisp(100, 2) As Single
    Public adjcstriploc As Single
    Public adjcstripmag As Single
    Public adjcstripW As Single
    Public allwBRpres As Single
    ''' <summary>
    ''' analysis, like the other String fields without an initializer, holds Nothing, so a member
    ''' call such as analysis.Length throws NullReferenceException until it is assigned. comp9,
    ''' email9, phn9, prep9 and pro9 are the String fields that start with a value.
    ''' </summary>
    Public analysis As String
    Public appldBRpres As Single
    Public axialDL As Single
    Public axialDL_M(0 To 50) As Single
    Public axialecc As Single
    Public axialLL As Single
    Public axialLL_M(0 To 50) As Single
    Public B_foot As Single
    Public backfill_M(0 To 50) As Single
    Public backfill_V(0 To 50) As Single
    Public beam_num As Integer
    ''' <summary>
    ''' beamEI, beamH, beamL and beamK are declared without bounds, so they are Nothing until a
    ''' ReDim sizes them. beamK takes three indexes and needs a ReDim with three bounds.
    ''' </summary>
    Public beamEI() As Single
    Public beamH() As Single
    Public beamK(,,) As Single
    Public beamL() As Single
    Public bodybot As Single
    Public bodyleft As Single
    Public bodyright As Single
    Public bodytop As Single
    Public BRresultpos As String
    Public c As Single
    Public c_b As Single
    Public c_b_neg As Single
    Public check_butt_id As Integer
    Public CheckUpdate As Integer
    Public CMUAnalysis As String
    Public cmufm As Single
    Public cmugamma As Single
    Public code As String
    Public combineSLresF As Boolean
    Public comp9 As String = ""
    Public concfc As Single
    Public concgamma As Single
    Public CPUid As String
    Public default_file As Boolean
    Public dF_adjacent_H As Single
    Public dF_adjacent_V As Single
    Public dF_adjcline_H As Single
    Public dF_adjcline_V As Single
    Public dF_adjcpoint_H As Single
    Public dF_adjcpoint_V As Single
    Public dF_adjcstrip_H As Single
    Public dF_adjcstrip_V As Single
    Public dF_axial_V As Single
    Public dF_backfill_H As Single
    Public dF_backfill_V As Single
    Public dF_lateral_H As Single
    Public dF_passive_H As Single
    Public dF_seismic_H As Single
    Public dF_seismic_V As Single
    Public dF_water_H As Single
    Public direct_exit As Boolean
    Public dirpath As String
    Public dispallowedH As Single
    Public dispallowedL As Single
    Public dispBotMarg As Single
    Public dispLeftMarg As Single
    Public disppagenumber As Single
    Public dispRightMarg As Single
    Public dispTopMarg As Single
    ''' <summary>
    ''' DOF, DOF_D, DOF_FEM, DOF_Q and DOF_K likewise start as Nothing. DOF holds Integers while the
    ''' others hold Singles, and DOF_K takes two indexes.
    ''' </summary>
    Public DOF() As Integer
    Public DOF_D() As Single
    Public DOF_FEM() As Single
    Public DOF_K(,) As Single
    Public DOF_num As Integer
    Public DOF_Q() As Single
    Public draw_mode As Integer
    Public dW_backfill As Single
    Public dW_footing As Single
    Public dW_key As Single
    Public dW_passive As Single
    Public dW_passive_1 As Single
    Public dW_stem As Single
    Public e_BR As Single
    Public Edu_Email As String
    Public effk_active As Single
    Public email9 As String = ""
    Public errmess As String
    Public errmessx As Integer
    Public errmessy As Integer
    Public F_adjacent_H As Single
    Public F_adjacent_V As Single
    Public F_adjcline_H As Single
    Public F_adjcline_V As Single
    Public F_adjcpoint_H As Single
    Public F_adjcpoint_V As Single
    Public F_adjcstrip_H As Single
    Public F_adjcstrip_V As Single
    Public F_adjustedkeypress_H As Single
    Public F_axialDL_V As Single
    Public F_axialLL_V As Single
    Public F_backfill_H As Single
    Public F_backfill_V As Single
    Public F_lateral_H As Single
    Public F_passive_H As Single
    Public F_seismic_H As Single
    Public F_seismic_V As Single
    Public F_water_H As Single
    ''' <summary>
    ''' The four factored arrays have the 0 to 50 station bounds, 51 entries each, all 0 at start.
    ''' </summary>
    Public factored_M(0 To 50) As Single
    Public factored_M_Neg(0 To 50) As Single
    Public factored_V(0 To 50) As Single
    Public factored_V_Neg(0 To 50) As Single
    Public filename As String
    Public filepath As String
    Public footsoilfric As Single
    Public foottrns_As As Single
    Public foottrnssize As String
    Public foottrnsspcg As Single
    ''' <summary>
    ''' forprint(50, 1) is a String array of 51 rows by 2 columns. The array itself exists from the
    ''' start, but each element is Nothing until assigned. forprintcounter is a separate Integer
    ''' that starts at 0.
    ''' </summary>
    Public forprint(50, 1) As String
    Public forprintcounter As Integer
    Public FS_NoSeis As Single
    Public FS_Seis As Single
    ''' <summary>
    ''' gamma_temp and the six arrays after it each have 3 rows, 0 to 2, by 11 columns, 0 to 10,
    ''' which is 33 cells apiece.
    ''' </summary>
    Public gamma_temp(2, 10) As Single
    Public gamma_temp2(2, 10) As Single
    Public gammaD(2, 10) As Single
    Public gammaE(2, 10) As Single
    Public gammaF(2, 10) As Single
    Public gammaH(2, 10) As Single
    Public gammaL(2, 10) As Single
    ''' <summary>
    ''' globalFEM, globalK and, further down, individualFEM, notDOF, R_FEM, R_K, R_Q, restdH,
    ''' restdR, secEI, secH and secT also start as Nothing and need a ReDim before indexing. A ReDim
    ''' without Preserve discards the earlier contents.
    ''' </summary>
    Public globalFEM() As Single
    Public globalK(,) As Single
    Public governing As Integer
    Public headerbot As Single
    Public headergap As Single
    Public headerleft As Single
    Public headerright As Single
    Public headertop As Single
    Public heellong_As As Single
    Public heellong_db As Single
    Public heellongcvr As Single
    Public heellongsize As String
    Public heellongspcg As Single
    Public ifadjcline As Boolean
    Public ifadjcpoint As Boolean
    Public ifadjcstrip As Boolean
    Public ifbackV As Boolean
    Public ifbardevtop As Boolean
    Public iffoottrns As Boolean
    Public iflatrl As Boolean
    Public ifnoBRinheeldsgn As Boolean
    Public ifnopassintoedsgn As Boolean
    Public ifnoSL As Boolean
    Public ifpassonlytokey As Boolean
    Public ifpinned As Boolean
    Public ifseis As Boolean
    Public ifstemtrns As Boolean
    Public ifsurchV As Boolean
    Public ifWtasDD As Boolean
    Public inch As Single
    Public indexchange As Integer
    Public individualFEM(,) As Single
    Public k_passive As Single
    Public K_tr As Single
    Public keyloc As Single
    Public keypos As String
    Public keypressbot As Single
    Public keypresstop As Single
    Public L_d_RC As Single
    Public L_d_RC_neg As Single
    Public lambda As Single
    Public lateral_M(0 To 50) As Single
    Public lateral_V(0 To 50) As Single
    Public latrlloc1 As Single
    Public latrlloc2 As Single
    Public latrlmag As Single
    Public latrltype As String
    Public Ld_factor(0 To 50) As Single
    Public Ld_neg_factor(0 To 50) As Single
    Public Ldh_factor(0 To 50) As Single
    Public Ldh_neg_factor(0 To 50) As Single
    Public Lic_Type As String
    Public M_ratio As Single
    Public M_ratio_d As Single
    ''' <summary>
    ''' M_ratio_i and the other _i fields are Integers beside Single partners, so storing a Single
    ''' ratio in them rounds it with ties to even.
    ''' </summary>
    Public M_ratio_i As Integer
    Public M_ratio_neg As Single
    Public M_ratio_neg_d As Single
    Public M_ratio_neg_i As Integer
    Public Machine_Name As String
    Public max_M_neg As Single
    Public max_M_pos As Single
    Public max_V_neg As Single
    Public max_V_pos As Single
    Public notDOF() As Integer
    ''' <summary>
    ''' Offline and Online are two separate Booleans, both False at start, and nothing in their
    ''' declarations keeps them opposite. Both False and both True are possible states.
    ''' </summary>
    Public Offline As Boolean
    Public Online As Boolean
    Public open_file As Boolean
    Public open_file_path As String
    Public Order_ID As String
    Public P_BR As Single
    Public passanalysis As String
    Public passc As Single
    Public passD As Single
    Public passEFPgamma As Single
    Public passgamma As Single
    Public passignrD As Single
    Public passive_M(0 To 50) As Single
    Public passive_V(0 To 50) As Single
    Public passphi As Single
    Public Phi_M As Single
    Public Phi_V As Single
    Public phn9 As String = ""
    Public prep9 As String = ""
    Public prntpagenumber As Single
    Public pro9 As String = ""
    Public Psi_e As Single
    Public Psi_g As Single
    Public Psi_s As Single
    Public Psi_s_neg As Single
    Public Psi_t As Single
    Public R_FEM() As Single
    Public R_K(,) As Single
    Public R_Q() As Single
    Public rebarfs As Single
    Public rebarfy As Single
    Public req_As(0 To 50) As Single
    Public req_As_neg(0 To 50) As Single
    Public restd_num As Integer
    Public restdH() As Single
    Public restdR(,) As Single
    ''' <summary>
    ''' restraint_M and restraint_V have 51 rows, 0 to 50, matching the stem station arrays, by 10
    ''' columns, 0 to 9.
    ''' </summary>
    Public restraint_M(50, 9) As Single
    Public restraint_V(50, 9) As Single
    Public Rho_h As Single
    Public Rho_h_min As Single
    Public run_ok As Boolean
    Public saturgamma As Single
    Public saturphi As Single
    Public Sec_Code As String
    Public sec_num As Integer
    Public secEI() As Single
    Public secH() As Single
    ''' <summary>
    ''' secMat(9) gives 10 String slots, 0 to 9, each Nothing until assigned.
    ''' </summary>
    Public secMat(9) As String
    Public secT() As Single
    Public seisKh As Single
    Public seisKv As Single
    Public seismic_M(0 To 50) As Single
    Public seismic_V(0 To 50) As Single
    Public seisphi As Single
    Public seisSDS As Single
    Public sq_offset As Single
    Public stem2long_As As Single
    Public stem2long_db As Single
    Public stem2longcvr As Single
    Public stem2longsize As String
    Public stem2longspcg As Single
    Public stem_M(0 To 50) As Single
    Public stem_M_neg(0 To 50) As Single
    ''' <summary>
    ''' stem_M_points(5, 3) is 6 by 4 and stem_V_points below is 3 by 3, both zero-filled at start.
    ''' </summary>
    Public stem_M_points(5, 3) As Single
    Public stem_Mh(0 To 50) As Single
    Public stem_Mh_neg(0 To 50) As Single
    Public stem_V_points(2, 2) As Single
    Public Stem_Vn(0 To 50) As Single
    Public Stem_Vn_neg(0 To 50) As Single
    Public stemconcfc As Single
    Public stemembed As String
    Public stemlong_As As Single
    Public stemlong_db As Single
    Public stemlongcvr As Single
    Public stemlongpos As String
    Public stemlongsize As String
    Public stemlongspcg As Single
    Public stemT As Single
    Public stemtrns_As As Single
    Public stemtrns_db As Single
    Public stemtrnssize As String
    Public stemtrnsspcg As Single
    Public thetastem As Single
    Public toelong_As As Single
    Public toelong_db As Single
    Public toelongcvr As Single
    Public toelongsize As String
    Public toelongspcg As Single
    Public toplattype As String
    Public topmoment As Single
    Public topmoment_M(0 To 50) As Single
    Public topshear As Single
    Public topshear_M(0 To 50) As Single
    Public topshear_V(0 To 50) As Single
    Public unisurK As Single
    ''' <summary>
    ''' USBperm and USBtemp are independent Booleans, both False at start, like Offline and Online.
    ''' </summary>
    Public USBperm As Boolean
    Public USBtemp As Boolean
    Public V_ratio As Single
    Public V_ratio_d As Single
    Public V_ratio_i As Integer
    Public V_ratio_neg As Single
    Public V_ratio_neg_d As Single
    Public V_ratio_neg_i As Integer
    Public W_backfill As Single
    Public W_footing As Single
    Public W_key As Single
    Public W_passive As Single
    Public W_passive_1 As Single
    Public W_stem As Single
    Public WallType As String
    Public water_M(0 To 50) As Single
    Public water_V(0 To 50) As Single
    Public waterD As Single
    ''' <summary>
    ''' watergamma is a separate field from gammawater declared earlier, and each holds its own
    ''' value.
    ''' </summary>
    Public watergamma As Single
End Module
