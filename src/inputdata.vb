' Reads the wall-design inputs from MainForm and the Restraints form, converts them to the units
' the rest of the program works in, and stores each one in a shared variable. As it reads each
' value, it prints it into the "PROJECT INFORMATION" part of a PdfSharp report through the Output
' helpers. The single routine runs top to bottom in a fixed order: basics, geometry, materials,
' loads and reinforcement. Later steps depend on values set earlier: code is used to choose
' rebarfs, WallType drives the key position, materials and reinforcement, and analysis drives the
' surcharge and seismic output. RebarsInfo is called last, once every bar selection is stored.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Module inputdata
    ''' <summary>
    ''' Inside input this field is hidden by the parameter of the same name, so every Output call in
    ''' the routine writes to the caller's document.
    ''' </summary>
    Dim doc As New PdfDocument
    ''' <summary>
    ''' These are module-level, so they keep their values between calls; a code string that matches
    ''' none of the five cases below reuses whatever an earlier call left here.
    ''' </summary>
    Dim standard_load, standard_conc, standard_masonry As String
    ''' <summary>
    ''' The doc parameter is passed ByRef and has no declared type. Each Output call gets the same
    ''' doc, page and gfx triple, so text is written in the order of the calls.
    ''' </summary>
    Public Sub input(ByRef doc)
        'Creates: PROJECT INFORMATION
        '         -Basics
        '         -Geometry
        '         -Materials
        '         -Loads
        '         -Reinforcement

        'PROJECT INFORMATION - Basics

        Output.bold(doc, page, gfx, "PROJECT INFORMATION - Basics")
        ' Every printed item is followed by NewLine with a count. In this routine 1.0F ends a line
        ' and 2.0F closes a block before the next heading.
        Output.NewLine(doc, page, gfx, 1.0F)

        Output.under(doc, page, gfx, "Design Criteria:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' code is used twice: it picks the reference standards here and, for masonry walls, the
        ' steel allowable stress later.
        code = MainForm.ComboBox2.Text
        Output.reg(doc, page, gfx, "Code used: " & code)

        ' Each building-code edition maps to one load standard, one concrete standard and one
        ' masonry standard. The cases are separate If blocks rather than ElseIf, but the values
        ' are mutually exclusive, so at most one block runs.
        If code = "2009 IBC" Then
            standard_load = "ASCE 7-05"
            standard_conc = "ACI 318-08"
            standard_masonry = "TMS 402-08"
        End If

        If code = "2012 IBC" Then
            standard_load = "ASCE 7-10"
            standard_conc = "ACI 318-11"
            standard_masonry = "TMS 402-11"
        End If

        If code = "2015 IBC" Then
            standard_load = "ASCE 7-10"
            standard_conc = "ACI 318-14"
            standard_masonry = "TMS 402-13"
        End If

        If code = "2018 IBC" Then
            standard_load = "ASCE 7-16"
            standard_conc = "ACI 318-14"
            standard_masonry = "TMS 402-16"
        End If

        If code = "2021 IBC" Then
            standard_load = "ASCE 7-16"
            standard_conc = "ACI 318-19"
            standard_masonry = "TMS 402-16"
        End If

        ' Concrete walls cite only the load and concrete standards, and masonry walls cite all
        ' three. Any other wall-type text prints no citation.
        If MainForm.ComboBox1.Text = "Reinforced Concrete" Then
            Output.reg(doc, page, gfx, " (" & standard_load & " and " & standard_conc & ")")
        End If
        If MainForm.ComboBox1.Text = "Reinforced Masonry" Then
            Output.reg(doc, page, gfx, " (" & standard_load & ", " & standard_conc & " and " & standard_masonry & ")")
        End If


        Output.NewLine(doc, page, gfx, 1.0F)

        ' Val returns the leading number in the text, or 0 when the text does not start with a
        ' number, so a blank box gives a factor of safety of 0 instead of an error.
        FS_NoSeis = Val(MainForm.TextBox1.Text)
        FS_Seis = Val(MainForm.TextBox2.Text)

        Output.reg(doc, page, gfx, "F.S. withouth seismic = " & FS_NoSeis)
        Output.move_x(25)
        Output.reg(doc, page, gfx, "F.S. with seismic = " & FS_Seis)
        Output.NewLine(doc, page, gfx, 2.0F)

        ' This is a fixed setting that the form does not control.
        BRresultpos = "Middle third"


        Output.under(doc, page, gfx, "Design Assumptions:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' Each assumption checkbox below sets one Boolean flag and prints a YES or NO line, so the
        ' report always shows every assumption whatever its state.
        If MainForm.CheckBox2.Checked = True Then 'User doesn't want to consider sliding resistance
            ifnoSL = True
            Output.reg(doc, page, gfx, "Wall is restrained against sliding: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifnoSL = False
            Output.reg(doc, page, gfx, "Wall is restrained against sliding: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        If MainForm.CheckBox14.Checked = True Then
            ifWtasDD = True
            Output.reg(doc, page, gfx, "Soil weights are factored as dead load: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifWtasDD = False
            Output.reg(doc, page, gfx, "Soil weights are factored as dead load: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        If MainForm.CheckBox4.Checked = True Then
            ifbackV = True
            Output.reg(doc, page, gfx, "Vertical component of active pressure is used in stability checks: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifbackV = False
            Output.reg(doc, page, gfx, "Vertical component of active pressure is used in stability checks: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        If MainForm.CheckBox9.Checked = True Then
            ifsurchV = True
            Output.reg(doc, page, gfx, "Surcharge load vertical component is used in stability checks: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifsurchV = False
            Output.reg(doc, page, gfx, "Surcharge load vertical component is used in stability checks: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        ' This checkbox has inverted logic: checking it turns the combination off, so
        ' combineSLresF is False when the box is checked.
        If MainForm.CheckBox5.Checked = True Then
            combineSLresF = False
            Output.reg(doc, page, gfx, "Combine passive pressure resultant force with friction force to resist sliding = NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            combineSLresF = True
            Output.reg(doc, page, gfx, "Combine passive pressure resultant force with friction force to resist sliding = YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        If MainForm.CheckBox11.Checked = True Then
            ifnopassintoedsgn = True
            Output.reg(doc, page, gfx, "The weight of the soil over the toe is neglected for strength design of the toe: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifnopassintoedsgn = False
            Output.reg(doc, page, gfx, "The weight of the soil over the toe is neglected for strength design of the toe: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        If MainForm.CheckBox3.Checked = True Then
            ifnoBRinheeldsgn = True
            Output.reg(doc, page, gfx, "Bearing pressure beneath the heel is neglected for strength design of the heel: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifnoBRinheeldsgn = False
            Output.reg(doc, page, gfx, "Bearing pressure beneath the heel is neglected for strength design of the heel: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If
        If MainForm.CheckBox10.Checked = True Then
            ifbardevtop = True
            Output.reg(doc, page, gfx, "Vertical bars are developed at the top of the stem: YES")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifbardevtop = False
            Output.reg(doc, page, gfx, "Vertical bars are developed at the top of the stem: NO")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If

        Output.NewLine(doc, page, gfx, 1.0F)

        'PROJECT INFORMATION - Geometry

        Output.bold(doc, page, gfx, "PROJECT INFORMATION - Geometry")
        Output.NewLine(doc, page, gfx, 1.0F)

        Output.under(doc, page, gfx, "Backfill:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' Heights and widths entered in feet are stored as typed. Thicknesses entered in inches
        ' are divided by 12 so that all geometry is in feet.
        backH = Val(MainForm.TextBox23.Text)

        Output.reg(doc, page, gfx, "H (from top of footing) = " & backH & " ft")
        Output.shift_x(250)

        alpha = Val(MainForm.TextBox22.Text)

        Output.reg(doc, page, gfx, "Slope = " & alpha & "°")

        ' The soil-side angle is fixed at vertical (90°); no control on the form changes it.
        thetasoil = 90 '°

        ' waterD is read only when saturated soils are checked. Otherwise it keeps its previous
        ' value and only ifwater tells later code to ignore it.
        If MainForm.CheckBox16.Checked = True Then 'Soils are saturated
            ifwater = True
            waterD = Val(MainForm.TextBox21.Text)
            Output.NewLine(doc, page, gfx, 1.0F)
            Output.reg(doc, page, gfx, "Depth of water table = " & waterD & " ft")
        Else
            ifwater = False
        End If

        Output.NewLine(doc, page, gfx, 2.0F)

        Output.under(doc, page, gfx, "Soil Over Toe:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' The depth of soil over the toe includes the footing thickness, which is entered in
        ' inches (TextBox33, the same box as footT). For example, 2 ft of soil over a 12 in.
        ' footing gives passD = 2 + 12/12 = 3 ft. The printed line below shows only the 2 ft soil
        ' entry.
        passD = Val(MainForm.TextBox26.Text) + Val(MainForm.TextBox33.Text) / 12 'ft - soil over toe's depth
        Output.reg(doc, page, gfx, "H (from top of footing) = " & MainForm.TextBox26.Text & " ft")
        Output.shift_x(250)
        passignrD = Val(MainForm.TextBox25.Text) 'Depth of soil over toe to be ignored for design
        Output.reg(doc, page, gfx, "Depth of soil over toe to ignore = " & passignrD & " ft")
        Output.NewLine(doc, page, gfx, 2.0F)

        Output.under(doc, page, gfx, "Stem:")
        Output.NewLine(doc, page, gfx, 1.0F)

        stemH = Val(MainForm.TextBox27.Text) 'ft
        Output.reg(doc, page, gfx, "H (from top of footing) = " & stemH & " ft")
        Output.shift_x(250)
        ' WallType is set here from the combo-box text. The section stiffness, key position,
        ' materials and reinforcement blocks all branch on it, so it must be assigned before them.
        If MainForm.ComboBox1.Text = "Reinforced Concrete" Then
            WallType = "RC_Cant"
            Output.reg(doc, page, gfx, "Wall type: RC Cantilever")
            Output.shift_x(575)
            stemT = Val(MainForm.TextBox24.Text) / 12 'ft
            Output.reg(doc, page, gfx, "Thickness at top = " & stemT * 12 & " in.")
            Output.NewLine(doc, page, gfx, 1.0F)
            stemTheel = Val(MainForm.TextBox28.Text) / 12 'ft
            Output.reg(doc, page, gfx, "Extra thickness at bottom (heel-side) = " & stemTheel * 12 & " in.")
            Output.shift_x(320)
            ' This converts the heel-side batter into the stem face angle in degrees from
            ' horizontal. For example, 12 in. of extra heel thickness (stemTheel = 1 ft) on a 10
            ' ft stem gives atan(0.1) = 5.71°, so thetastem = 84.29°. With no extra thickness the
            ' face is vertical at 90°.
            thetastem = 90 - Math.Atan(stemTheel / stemH) * 180 / Math.PI
            stemTtoe = Val(MainForm.TextBox29.Text) / 12 'ft
            Output.reg(doc, page, gfx, "Extra thickness at bottom (toe-side) = " & stemTtoe * 12 & " in.")
        ElseIf MainForm.ComboBox1.Text = "Reinforced Masonry" Then
            WallType = "CMU_Cant"
            Output.reg(doc, page, gfx, "Wall type: CMU Cantilever")
            Output.shift_x(575)
            ' A masonry stem has constant thickness: both extra thicknesses are zeroed and the
            ' face is vertical. stemT comes from the block-size combo box, which is in inches.
            stemT = Val(MainForm.ComboBox9.Text) / 12 'ft
            stemTheel = 0
            stemTtoe = 0
            thetastem = 90
            Output.reg(doc, page, gfx, "Block thickness = " & stemT * 12 & "  in.")
            Output.NewLine(doc, page, gfx, 1.0F)

            ' These are unit weights in pcf for the three block weight classes. Any other text
            ' leaves cmugamma unchanged.
            If MainForm.ComboBox10.Text = "Normal Weight" Then
                cmugamma = 135
            ElseIf MainForm.ComboBox10.Text = "Medium Weight" Then
                cmugamma = 115
            ElseIf MainForm.ComboBox10.Text = "Lightweight" Then
                cmugamma = 103
            End If

            Output.reg(doc, page, gfx, "Weight type: " & MainForm.ComboBox10.Text)
            Output.shift_x(200)

            CMUAnalysis = MainForm.ComboBox16.Text
            Output.reg(doc, page, gfx, "Design method: " & CMUAnalysis)

        End If

        ' The stem is modelled as a stack of sections. Only one section is built here, and it
        ' spans the full stem height.
        sec_num = 1 'number of sections(minimum). Since the wall's stem is RC or masonry, it means that the stem is composed at least by 1 section

        'FIRST SECTION
        ReDim secH(sec_num - 1)
        ' ReDim without Preserve discards any earlier contents, so each run starts the section
        ' arrays fresh with one element each.
        ReDim secT(sec_num - 1)
        ReDim secEI(sec_num - 1)

        secH(0) = stemH 'First section's height equals the stem's height

        If WallType = "RC_Cant" Then
            secMat(0) = "Conc" 'Material is concrete
        ElseIf WallType = "CMU_Cant" Then
            secMat(0) = "CMU" 'Material is masonry
        End If

        If secMat(0) = "Conc" Then 'If the material is concrete
            secT(0) = stemT 'and the section's thickness is equal to that of the wall
            secEI(0) = 33 * 144 * Val(MainForm.TextBox12.Text) ^ 1.5 * Val(MainForm.TextBox69.Text) ^ 0.5 * secT(0) ^ 3 / 12 'secEI is the section's flexural stiffness
        ElseIf secMat(0) = "CMU" Then
            ' The entered block thickness is reduced by 0.03125 ft (3/8 in.) before computing
            ' stiffness, so an 8 in. entry becomes 7.625 in.
            secT(0) = stemT - 0.03125
            ' E for masonry is taken as 900·f'm. TextBox69 is f'm in psi for masonry walls, is
            ' scaled by 144 to psf, and is multiplied by I = t³/12 for a 1 ft strip.
            secEI(0) = 900 * Val(MainForm.TextBox69.Text) * 144 * secT(0) ^ 3 / 12
        End If

        If MainForm.CheckBox6.Checked = True Then 'if this is checked, restraints are modeled for lateral displacements
            ifrestd = True
            ' If the count text is blank or not a number, Val gives 0. ReDim to -1 then makes
            ' empty arrays, the loops below do nothing, and no heights are printed.
            restd_num = Val(Restraints.ComboBox1.Text)
            ReDim restdH(restd_num - 1)
            ReDim restdR(9, restd_num - 1)

            'Restraints' heights are determined
            For g = 0 To restd_num - 1
                If g = 0 Then
                    restdH(restd_num - 1 - g) = stemH - Val(Restraints.TextBox1.Text)
                ElseIf g = 1 Then
                    restdH(restd_num - 1 - g) = stemH - Val(Restraints.TextBox2.Text)
                ElseIf g = 2 Then
                    restdH(restd_num - 1 - g) = stemH - Val(Restraints.TextBox3.Text)
                ElseIf g = 3 Then
                    restdH(restd_num - 1 - g) = stemH - Val(Restraints.TextBox4.Text)
                ElseIf g = 4 Then
                    restdH(restd_num - 1 - g) = stemH - Val(Restraints.TextBox5.Text)
                End If
            Next

            Output.NewLine(doc, page, gfx, 1.0F)
            Output.reg(doc, page, gfx, "Wall is restrained at ")

            ' This prints the heights as a list: nothing before the first, ", " before middle
            ' entries, and "and " before the last when there is more than one. For example, three
            ' heights print as "a ft", ", ", "b ft", "and ", "c ft".
            For p = 0 To restd_num - 1
                If p > 0 And p < restd_num - 1 Then
                    Output.reg(doc, page, gfx, ", ")
                End If
                If p = restd_num - 1 And p <> 0 Then
                    Output.reg(doc, page, gfx, "and ")
                End If
                Output.reg(doc, page, gfx, restdH(p) & " ft")
            Next

            Output.reg(doc, page, gfx, " from the bottom of the stem. ")

            ' ifpinned is assigned only when restraints are enabled. Without restraints it keeps
            ' its earlier value.
            If Restraints.CheckBox1.Checked = True Then
                ifpinned = True
                Output.reg(doc, page, gfx, " Stem is pinned at the base.") 'if restrained is checked, user wants to model the stem as pinned
            Else
                ifpinned = False
            End If
        Else
            ifrestd = False
        End If

        Output.NewLine(doc, page, gfx, 2.0F)

        'PROJECT INFORMATION - Footing

        Output.under(doc, page, gfx, "Footing:")
        Output.NewLine(doc, page, gfx, 1.0F)

        footT = Val(MainForm.TextBox33.Text) / 12 'ft
        Output.reg(doc, page, gfx, "Thickness = " & footT * 12 & "  in.")
        Output.shift_x(200)

        ' Heel and toe widths are entered in feet. Together with the stem thickness at the base,
        ' they make up the footing length that the key positions below are measured along.
        heelW = Val(MainForm.TextBox32.Text) 'ft
        Output.reg(doc, page, gfx, "Heel width = " & heelW & "  ft")
        Output.shift_x(575)

        toeW = Val(MainForm.TextBox31.Text) 'ft
        Output.reg(doc, page, gfx, "Toe width = " & toeW & "  ft")
        Output.NewLine(doc, page, gfx, 1.0F)

        'Key
        If MainForm.CheckBox18.Checked = True Then

            ifkey = True
            Output.NewLine(doc, page, gfx, 1.0F)
            Output.under(doc, page, gfx, "Shear key:")
            Output.NewLine(doc, page, gfx, 1.0F)

            keyW = Val(MainForm.TextBox35.Text) / 12 'ft
            Output.reg(doc, page, gfx, "Width = " & keyW * 12 & "  in.")
            Output.shift_x(200)
            keyD = Val(MainForm.TextBox34.Text) / 12 'ft
            Output.reg(doc, page, gfx, "Depth = " & keyD * 12 & "  in.")
            Output.shift_x(575)

            ' keyloc is the distance in feet from the toe end of the footing to the toe-side edge
            ' of the key. It is computed from the raw text boxes (inches for thicknesses and key
            ' width) rather than from stemT and the other converted variables.
            keypos = MainForm.ComboBox6.Text 'Key's position

            If keypos = "Under stem" Then
                ' Centred under the stem: the toe width plus half of the difference between the
                ' full stem base thickness and the key width. For example, a 3 ft toe, a 12 in.
                ' top, 6 in. heel extra, 0 toe extra and a 12 in. key give 3 + (18 - 12)/12/2 =
                ' 3.25 ft.
                If WallType = "RC_Cant" Then
                    'ft, Key is placed under stem, centered.
                    keyloc = Val(MainForm.TextBox31.Text) + (Val(MainForm.TextBox24.Text) + Val(MainForm.TextBox28.Text) + Val(MainForm.TextBox29.Text) - Val(MainForm.TextBox35.Text)) / 12 / 2
                ElseIf WallType = "CMU_Cant" Then
                    'ft, Key is placed under stem, centered.
                    keyloc = Val(MainForm.TextBox31.Text) + (Val(MainForm.ComboBox9.Text) - Val(MainForm.TextBox35.Text)) / 12 / 2
                End If

            ElseIf keypos = "Heel side" Then
                ' At the heel side, the key's outer face is flush with the heel end: toe + heel +
                ' (stem base - key width). For example, a 3 ft toe, a 5 ft heel, an 18 in. stem
                ' base and a 12 in. key give 3 + 5 + 6/12 = 8.5 ft on a 9.5 ft footing. The
                ' masonry case uses the nominal block size without the 3/8 in. reduction applied
                ' to secT.
                If WallType = "RC_Cant" Then
                    'ft, key is placed at the heel side.
                    keyloc = (Val(MainForm.TextBox31.Text) + Val(MainForm.TextBox32.Text) + (Val(MainForm.TextBox24.Text) + Val(MainForm.TextBox28.Text) + Val(MainForm.TextBox29.Text) - Val(MainForm.TextBox35.Text)) / 12)
                ElseIf WallType = "CMU_Cant" Then
                    'ft, key is placed at the heel side.
                    keyloc = (Val(MainForm.TextBox31.Text) + Val(MainForm.TextBox32.Text) + (Val(MainForm.ComboBox9.Text) - Val(MainForm.TextBox35.Text)) / 12)
                End If

            ElseIf keypos = "Toe side" Then
                ' Any position text other than these three named choices falls through to the
                ' user-entered distance in feet.
                keyloc = 0 'key is at the toe
            Else
                keyloc = Val(MainForm.TextBox30.Text) 'ft
            End If

            ' Format with "##0.00" always shows two decimals, for example 3.25.
            Output.reg(doc, page, gfx, "Position = " & Format(keyloc, "##0.00") & "  ft")
            Output.NewLine(doc, page, gfx, 1.0F)

            ' Both key options are read and printed only when a key exists. With no key,
            ' ifpassonlytokey and ifadjustkeypress keep their earlier values.
            If MainForm.CheckBox17.Checked = True Then
                ifpassonlytokey = True
                Output.reg(doc, page, gfx, "Passive pressure applies only to the shear key: YES")
                Output.NewLine(doc, page, gfx, 1.0F)
            Else
                ifpassonlytokey = False
                Output.reg(doc, page, gfx, "Passive pressure applies only to the shear key: NO")
                Output.NewLine(doc, page, gfx, 1.0F)
            End If

            If MainForm.CheckBox15.Checked = True Then
                ifadjustkeypress = True
                Output.reg(doc, page, gfx, "Use user-adjusted factored pressure on the shear key: YES")
                Output.NewLine(doc, page, gfx, 1.0F)
                ' The adjusted key pressures are read only when the override is checked. They are
                ' printed as psf per foot of depth at the top and bottom of the key.
                keypresstop = Val(MainForm.TextBox54.Text)
                keypressbot = Val(MainForm.TextBox53.Text)
                Output.symbsubreg(doc, page, gfx, "s", "top")
                Output.reg(doc, page, gfx, " = " & keypresstop & "  psf/ft")
                Output.shift_x(250)
                Output.symbsubreg(doc, page, gfx, "s", "bot")
                Output.reg(doc, page, gfx, " = " & keypressbot & "  psf/ft")
                Output.NewLine(doc, page, gfx, 1.0F)
            Else
                ifadjustkeypress = False
                Output.reg(doc, page, gfx, "Use user-adjusted factored pressure on the shear key: NO")
                Output.NewLine(doc, page, gfx, 1.0F)
            End If
        Else
            ifkey = False
        End If

        Output.NewLine(doc, page, gfx, 1.0F)

        'PROJECT INFORMATION - Materials

        Output.bold(doc, page, gfx, "PROJECT INFORMATION - Materials")
        Output.NewLine(doc, page, gfx, 1.0F)

        Output.under(doc, page, gfx, "Backfill Soil:")
        Output.NewLine(doc, page, gfx, 1.0F)

        gamma = Val(MainForm.TextBox9.Text) 'pcf
        Output.symb(doc, page, gfx, "g")
        Output.reg(doc, page, gfx, " = " & gamma & "  pcf")
        Output.NewLine(doc, page, gfx, 1.0F)

        analysis = MainForm.ComboBox4.Text
        Output.reg(doc, page, gfx, "Analysis type:   " & analysis)
        Output.shift_x(200)

        ' TextBox11 has two meanings: it is the equivalent-fluid pressure in psf/ft for EFP and
        ' the friction angle φ for the other analysis types. Only the variable matching the choice
        ' is updated.
        If MainForm.ComboBox4.Text = "EFP" Then
            EFPgamma = Val(MainForm.TextBox11.Text) 'psf/ft
            Output.symbsubreg(doc, page, gfx, "g", "EFP")
            Output.reg(doc, page, gfx, " = " & EFPgamma & "  psf/ft")
            Output.NewLine(doc, page, gfx, 1.0F)

        Else
            phi = Val(MainForm.TextBox11.Text) '°
            Output.symb(doc, page, gfx, "f")
            Output.reg(doc, page, gfx, " = " & phi & "°")
        End If

        ' Cohesion is read only for Rankine. Other methods leave c as it was.
        If MainForm.ComboBox4.Text = "Rankine" Then
            c = Val(MainForm.TextBox15.Text) 'psf
            Output.shift_x(575)
            Output.reg(doc, page, gfx, "c = " & c & "  psf")
        End If

        Output.NewLine(doc, page, gfx, 1.0F)

        delta = Val(MainForm.TextBox8.Text) '°
        Output.reg(doc, page, gfx, "Angle of external friction = " & delta & "°")
        Output.NewLine(doc, page, gfx, 2.0F)

        Output.under(doc, page, gfx, "Soil Over Toe:")
        Output.NewLine(doc, page, gfx, 1.0F)

        passgamma = MainForm.TextBox17.Text 'pcf
        Output.symb(doc, page, gfx, "g")
        Output.reg(doc, page, gfx, " = " & passgamma & "  pcf")
        Output.NewLine(doc, page, gfx, 1.0F)

        passanalysis = MainForm.ComboBox5.Text
        Output.reg(doc, page, gfx, "Analysis type: " & passanalysis)
        Output.shift_x(200)
        ' The soil over the toe follows the same pattern as the backfill: TextBox16 is either the
        ' EFP value or φ, and cohesion is read only for Rankine.
        If MainForm.ComboBox5.Text = "EFP" Then
            passEFPgamma = Val(MainForm.TextBox16.Text) 'psf/ft
            Output.symbsubreg(doc, page, gfx, "g", "EFP")
            Output.reg(doc, page, gfx, " = " & passEFPgamma & "  psf/ft")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            passphi = Val(MainForm.TextBox16.Text) '°
            Output.symb(doc, page, gfx, "f")
            Output.reg(doc, page, gfx, " = " & passphi & "°")
        End If

        If MainForm.ComboBox5.Text = "Rankine" Then
            passc = Val(MainForm.TextBox10.Text)
            Output.shift_x(575)
            Output.reg(doc, page, gfx, "c = " & passc & "  psf")
        End If

        Output.NewLine(doc, page, gfx, 2.0F)

        Output.under(doc, page, gfx, "Soil under the Footing:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' The bearing pressure and friction coefficient are stored as entered, in psf and as a
        ' plain ratio.
        allwBRpres = Val(MainForm.TextBox5.Text) 'psf
        Output.reg(doc, page, gfx, "Allowable bearing pressure = " & allwBRpres & "  psf")
        Output.NewLine(doc, page, gfx, 1.0F)

        footsoilfric = Val(MainForm.TextBox6.Text)
        Output.reg(doc, page, gfx, "Footing-soil friction coefficient = " & footsoilfric)

        Output.NewLine(doc, page, gfx, 2.0F)

        Output.under(doc, page, gfx, "Water:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' The water and saturated-soil properties are read whether or not saturation is checked.
        ' ifwater decides whether they are used.
        watergamma = Val(MainForm.TextBox20.Text) 'pcf
        Output.symbsubreg(doc, page, gfx, "g", "water")
        Output.reg(doc, page, gfx, " = " & watergamma & "  pcf")
        Output.shift_x(350)

        saturphi = Val(MainForm.TextBox19.Text) '°
        Output.symbsubreg(doc, page, gfx, "f", "saturated")
        Output.reg(doc, page, gfx, " = " & saturphi & "°")
        Output.shift_x(575)
        saturgamma = Val(MainForm.TextBox18.Text) 'pcf
        Output.symbsubreg(doc, page, gfx, "g", "saturated")
        Output.reg(doc, page, gfx, " = " & saturgamma & "  pcf")
        Output.NewLine(doc, page, gfx, 2.0F)

        Output.under(doc, page, gfx, "Structure:")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' The same TextBox69 means stem concrete f'c for concrete walls and masonry f'm for
        ' masonry walls, matching its use in the stiffness step above. Strengths are kept in psf
        ' (×144) and printed back in psi (/144).
        If WallType = "RC_Cant" Then
            concgamma = Val(MainForm.TextBox12.Text) 'pcf
            Output.symbsubreg(doc, page, gfx, "g", "concrete")
            Output.reg(doc, page, gfx, " = " & concgamma & "  pcf")
            Output.shift_x(350)

            Output.reg(doc, page, gfx, "Stem concrete ")
            stemconcfc = Val(MainForm.TextBox69.Text) * 144 'psf
            Output.regsubreg(doc, page, gfx, "f'", "c")
            Output.reg(doc, page, gfx, " = " & stemconcfc / 144 & "  psi")
        ElseIf WallType = "CMU_Cant" Then
            ' For a masonry wall, TextBox12 is not read and the concrete unit weight is fixed at
            ' 150 pcf.
            concgamma = 150 'pcf
            Output.reg(doc, page, gfx, "Stem masonry ")
            cmufm = Val(MainForm.TextBox69.Text) * 144 'psf
            Output.regsubreg(doc, page, gfx, "f'", "m")
            Output.reg(doc, page, gfx, " = " & cmufm / 144 & "  psi")
            Output.shift_x(350)

            ' The steel allowable stress depends on the bar grade and, for Grade 60, on the code
            ' edition: 32000 psi for 2012 IBC and later, 24000 psi for 2009 IBC. Unlisted
            ' combinations leave rebarfs unchanged.
            If MainForm.ComboBox19.Text = "Grade 40" Or MainForm.ComboBox19.Text = "Grade 50" Then 'steel allowable stress
                rebarfs = 20000 'psi
            ElseIf MainForm.ComboBox19.Text = "Grade 60" Then
                If code = "2012 IBC" Or code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                    rebarfs = 32000 'psi
                ElseIf code = "2009 IBC" Then
                    rebarfs = 24000 'psi
                End If
            End If

            Output.regsubreg(doc, page, gfx, "F", "s")
            Output.reg(doc, page, gfx, " = " & rebarfs & "  psi")
        End If

        Output.NewLine(doc, page, gfx, 1.0F)

        Output.reg(doc, page, gfx, "Footing concrete ")
        ' Footing concrete strength and bar yield strength are stored in psf for both wall types,
        ' so f'c = 4000 psi is held as 576000.
        concfc = Val(MainForm.TextBox13.Text) * 144 'psf
        Output.regsubreg(doc, page, gfx, "f'", "c")
        Output.reg(doc, page, gfx, " = " & concfc / 144 & "  psi")
        Output.shift_x(350)
        rebarfy = Val(MainForm.TextBox14.Text) * 144 'psf
        Output.regsubreg(doc, page, gfx, "f", "y")
        Output.reg(doc, page, gfx, " = " & rebarfy / 144 & "  psi")
        Output.NewLine(doc, page, gfx, 1.0F)

        Output.NewLine(doc, page, gfx, 1.0F)

        'PROJECT INFORMATION - Loads

        Output.bold(doc, page, gfx, "PROJECT INFORMATION - Loads")
        Output.NewLine(doc, page, gfx, 1.0F)

        ' The "Surcharge:" heading is printed only if at least one of the four surcharge types is
        ' checked.
        If MainForm.CheckBox19.Checked = True Or MainForm.CheckBox1.Checked = True Or MainForm.CheckBox7.Checked = True Or MainForm.CheckBox12.Checked = True Then
            Output.under(doc, page, gfx, "Surcharge:")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If

        'Uniform surcharge
        If MainForm.CheckBox19.Checked = True Then
            ' When a surcharge is disabled, its magnitude is zeroed, so later code can add it in
            ' without checking the flag. Locations, depths and widths are not reset.
            ifunisur = True
            unisurP = Val(MainForm.TextBox38.Text) 'psf
            Output.reg(doc, page, gfx, "Uniform surcharge pressure = " & unisurP & "  psf")
            If analysis = "EFP" Then
                ' For EFP analysis, the surcharge pressure coefficient is the ratio of the
                ' equivalent-fluid pressure to the soil unit weight. For example, 45 psf/ft over
                ' 120 pcf gives 0.375. Other analysis types do not set unisurK here.
                unisurK = EFPgamma / gamma
            End If
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifunisur = False
            unisurP = 0 'psf
        End If

        'Strip adjacent
        If MainForm.CheckBox1.Checked = True Then
            ifadjcstrip = True
            adjcstriploc = Val(MainForm.TextBox40.Text) 'ft from the face of the stem
            Output.reg(doc, page, gfx, "Strip adjacent footing located " & adjcstriploc & " ft from the stem")
            adjcstripD = Val(MainForm.TextBox39.Text) 'ft
            ' A depth of 0 prints no depth phrase, only ": ", so a strip at grade reads more
            ' naturally.
            If adjcstripD <> 0 Then
                Output.reg(doc, page, gfx, " at depth of " & adjcstripD & " ft: ")
            Else
                Output.reg(doc, page, gfx, ": ")
            End If
            adjcstripmag = Val(MainForm.TextBox42.Text) 'psf
            adjcstripW = Val(MainForm.TextBox41.Text) 'ft
            Output.reg(doc, page, gfx, " magnitude = " & adjcstripmag & " psf & width = " & adjcstripW & " ft")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifadjcstrip = False
            adjcstripmag = 0 'psf
        End If

        'Line adjacent
        If MainForm.CheckBox7.Checked = True Then
            ifadjcline = True
            adjclineloc = Val(MainForm.TextBox4.Text) 'ft from the face of the stem
            Output.reg(doc, page, gfx, "Linear adjacent footing located " & adjclineloc & " ft from the stem")
            adjclineD = Val(MainForm.TextBox3.Text) 'ft
            If adjclineD <> 0 Then
                Output.reg(doc, page, gfx, " at depth of " & adjclineD & " ft: ")
            Else
                Output.reg(doc, page, gfx, ": ")
            End If
            adjclinemag = Val(MainForm.TextBox7.Text) 'plf
            Output.reg(doc, page, gfx, " magnitude = " & adjclinemag & " plf")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifadjcline = False
            adjclinemag = 0 'plf
        End If

        'Point adjacent
        If MainForm.CheckBox12.Checked = True Then
            ifadjcpoint = True
            adjcpointloc = Val(MainForm.TextBox67.Text) 'ft from the face of the stem
            Output.reg(doc, page, gfx, "Linear adjacent footing located " & adjcpointloc & " ft from the stem")
            adjcpointD = Val(MainForm.TextBox66.Text) 'ft
            If adjcpointD <> 0 Then
                Output.reg(doc, page, gfx, " at depth of " & adjcpointD & " ft: ")
            Else
                Output.reg(doc, page, gfx, ": ")
            End If
            ' Point loads are stored in pounds, unlike the per-foot units used by the line (plf)
            ' and strip (psf) loads.
            adjcpointmag = Val(MainForm.TextBox68.Text) 'lbs
            Output.reg(doc, page, gfx, " magnitude = " & adjcpointmag & " lbs")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifadjcpoint = False
            adjcpointmag = 0 'lbs
        End If

        ' Top-of-stem loads are always read and stored, even when zero. The eccentricity is
        ' entered in inches and stored in feet.
        axialDL = Val(MainForm.TextBox48.Text) 'plf
        axialLL = Val(MainForm.TextBox47.Text) 'plf
        axialecc = Val(MainForm.TextBox49.Text) / 12 'ft
        toplattype = MainForm.ComboBox18.Text
        topshear = Val(MainForm.TextBox70.Text) 'plf
        topmoment = Val(MainForm.TextBox71.Text) 'lbs-ft/ft

        ' This block is printed only if there is a positive axial load or a nonzero lateral shear
        ' or moment. Axial loads must be greater than zero to count, while lateral values may be
        ' negative.
        If Val(MainForm.TextBox47.Text) > 0 Or Val(MainForm.TextBox48.Text) > 0 Or Val(MainForm.TextBox70.Text) <> 0 Or Val(MainForm.TextBox71.Text) <> 0 Then
            Output.NewLine(doc, page, gfx, 1.0F)
            Output.under(doc, page, gfx, "Concentrated loads at the top of the stem:")
            Output.NewLine(doc, page, gfx, 1.0F)

            If Val(MainForm.TextBox47.Text) > 0 Or Val(MainForm.TextBox48.Text) > 0 Then
                Output.under(doc, page, gfx, "Axial loads:")
                Output.NewLine(doc, page, gfx, 1.0F) 'plf
                Output.reg(doc, page, gfx, "Dead load = " & axialDL & " plf")
                Output.shift_x(200)
                Output.reg(doc, page, gfx, "Live load = " & axialLL & " plf")
                Output.shift_x(575)

            End If

            ' The eccentricity is converted back to inches for display and printed only when
            ' nonzero. Both branches end the line.
            If Val(MainForm.TextBox49.Text) <> 0 Then
                Output.reg(doc, page, gfx, "Eccentricity = " & axialecc * 12 & " in.")
                Output.NewLine(doc, page, gfx, 1.0F)
            Else
                Output.NewLine(doc, page, gfx, 1.0F)
            End If

            If Val(MainForm.TextBox70.Text) <> 0 Or Val(MainForm.TextBox71.Text) <> 0 Then
                Output.reg(doc, page, gfx, "Lateral loads - " & toplattype & ": Shear = " & topshear & " plf and Moment = " & topmoment & " lbs-ft/ft")
                Output.shift_x(575)
            End If

        End If

        If MainForm.CheckBox22.Checked = True Or MainForm.CheckBox21.Checked = True Then
            Output.NewLine(doc, page, gfx, 1.0F)
            Output.under(doc, page, gfx, "Lateral loads:")
            Output.NewLine(doc, page, gfx, 1.0F)
        End If

        ' With no lateral pressure, only the magnitude is zeroed. The type and location values
        ' keep their previous contents.
        If MainForm.CheckBox22.Checked = True Then 'There is lateral soil pressure
            iflatrl = True
            latrltype = MainForm.ComboBox7.Text
            latrlmag = Val(MainForm.TextBox45.Text) 'psf
            latrlloc1 = Val(MainForm.TextBox36.Text) 'ft from the top
            latrlloc2 = Val(MainForm.TextBox46.Text) 'ft from the top
            Output.reg(doc, page, gfx, latrltype & "-type unifrom lateral pressure: magnitude = " & latrlmag & " psf, located at " & latrlloc1 & " to " & latrlloc2 & " ft from the top")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            iflatrl = False
            latrlmag = 0 'psf
        End If


        If MainForm.CheckBox21.Checked = True Then
            ifseis = True
            Output.reg(doc, page, gfx, "Seismic load on backfill: ")

            ' For Mononobe-Okabe, TextBox65, 44 and 43 are S_DS and the horizontal and vertical
            ' coefficients, and TextBox37 is φ. φ is printed only when the backfill analysis is
            ' EFP.
            If MainForm.ComboBox3.Text = "Mononobe-Okabe Equation" Then
                seisSDS = Val(MainForm.TextBox65.Text) 'g
                seisKh = Val(MainForm.TextBox44.Text) 'g
                seisKv = Val(MainForm.TextBox43.Text) 'g
                seisphi = Val(MainForm.TextBox37.Text) '°

                Output.regsubreg(doc, page, gfx, " S", "DS")
                Output.reg(doc, page, gfx, " = " & seisSDS & " g, ")
                Output.regsubreg(doc, page, gfx, " K", "h")
                Output.reg(doc, page, gfx, " = " & seisKh & ", ")
                Output.regsubreg(doc, page, gfx, "K", "v")
                Output.reg(doc, page, gfx, " = " & seisKv & ", ")
                If analysis = "EFP" Then
                    Output.symb(doc, page, gfx, "f")
                    Output.reg(doc, page, gfx, " = " & seisphi & "°")
                End If
            Else
                ' For the other seismic method, TextBox65 and TextBox44 are a force in plf and its
                ' height in feet. They are only printed; none of the seis variables are assigned
                ' in this branch.
                Output.regsubreg(doc, page, gfx, " F", "seismic")
                Output.reg(doc, page, gfx, "= " & Val(MainForm.TextBox65.Text) & " plf ")
                Output.reg(doc, page, gfx, "applied at " & Val(MainForm.TextBox44.Text) & " ft from the top of the footing.")
            End If
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ' With no seismic load, all four seismic inputs are zeroed.
            ifseis = False
            seisSDS = 0 '% g
            seisKh = 0 '% g
            seisKv = 0 '% g
            seisphi = 0 '°
        End If

        Output.NewLine(doc, page, gfx, 1.0F)

        'PROJECT INFORMATION - Reinforcement

        Output.bold(doc, page, gfx, "PROJECT INFORMATION - Reinforcement")
        Output.NewLine(doc, page, gfx, 1.0F)

        Output.under(doc, page, gfx, "Stem reinforcement")
        Output.NewLine(doc, page, gfx, 1.0F)
        ' Concrete walls take the bar placement from ComboBox14. A secondary layer is printed only
        ' for "Two curtains", although its size, spacing and cover are always read.
        If WallType = "RC_Cant" Then
            stemlongpos = MainForm.ComboBox14.Text
            stemlongsize = MainForm.ComboBox15.Text
            stemlongspcg = Val(MainForm.TextBox51.Text)
            stemlongcvr = Val(MainForm.TextBox52.Text)
            stemembed = MainForm.ComboBox21.Text

            Output.reg(doc, page, gfx, "Longitudinal reinforcement placed in: " & stemlongpos)
            Output.NewLine(doc, page, gfx, 1.0F)

            Output.reg(doc, page, gfx, "Embedment in footing: " & stemembed)
            Output.NewLine(doc, page, gfx, 1.0F)

            Output.reg(doc, page, gfx, "Primary layer: " & stemlongsize & " @ " & stemlongspcg & " in.")
            ' The cover is printed only when it is nonzero.
            If stemlongcvr <> 0 Then
                Output.reg(doc, page, gfx, " with cover = " & stemlongcvr & " in. from the backfill")
            End If
            Output.NewLine(doc, page, gfx, 1.0F)

            stem2longsize = MainForm.ComboBox17.Text
            stem2longspcg = Val(MainForm.TextBox63.Text)
            stem2longcvr = Val(MainForm.TextBox62.Text)

            If MainForm.ComboBox14.Text = "Two curtains" Then
                Output.reg(doc, page, gfx, "Secondary layer: " & stem2longsize & " @ " & stem2longspcg & " in. with cover = " & stem2longcvr & " in. from the front")
                Output.NewLine(doc, page, gfx, 1.0F)
            End If

        ElseIf WallType = "CMU_Cant" Then
            stemlongpos = MainForm.ComboBox20.Text
            stemlongsize = MainForm.ComboBox15.Text
            stemlongspcg = Val(MainForm.TextBox51.Text)
            ' Masonry walls take the bar placement from ComboBox20. Cover is read only for
            ' "Specified cover" or "Two layers"; other placements leave stemlongcvr as it was, and
            ' it is still printed if nonzero.
            If stemlongpos = "Specified cover" Or stemlongpos = "Two layers" Then
                stemlongcvr = Val(MainForm.TextBox52.Text)
            End If
            stemembed = MainForm.ComboBox21.Text

            Output.reg(doc, page, gfx, "Longitudinal reinforcement placed in: " & stemlongpos)
            Output.NewLine(doc, page, gfx, 1.0F)

            Output.reg(doc, page, gfx, "Embedment in footing: " & stemembed)
            Output.NewLine(doc, page, gfx, 1.0F)

            Output.reg(doc, page, gfx, "Primary layer: " & stemlongsize & " @ " & stemlongspcg & " in.")
            If stemlongcvr <> 0 Then
                Output.reg(doc, page, gfx, " with cover = " & stemlongcvr & " in. from the backfill")
            End If
            Output.NewLine(doc, page, gfx, 1.0F)

            stem2longsize = MainForm.ComboBox17.Text
            stem2longspcg = Val(MainForm.TextBox63.Text)
            stem2longcvr = Val(MainForm.TextBox62.Text)

            ' The secondary layer is printed only for the masonry "Two layers" placement.
            If stemlongpos = "Two layers" Then
                Output.reg(doc, page, gfx, "Secondary layer: " & stem2longsize & " @ " & stem2longspcg & " in. with cover = " & stem2longcvr & " in. from the front")
                Output.NewLine(doc, page, gfx, 1.0F)
            End If
        End If

        ' Transverse stem bars are stored only when enabled. Otherwise the size and spacing keep
        ' their earlier values and only ifstemtrns changes.
        If MainForm.CheckBox23.Checked = True Then
            ifstemtrns = True
            stemtrnssize = MainForm.ComboBox13.Text
            stemtrnsspcg = Val(MainForm.TextBox50.Text)
            Output.reg(doc, page, gfx, "Transverse reinforcement: " & stemtrnssize & " @ " & stemtrnsspcg & " in.")
            Output.NewLine(doc, page, gfx, 1.0F)
        Else
            ifstemtrns = False
        End If

        ' Top footing bars are stored in the heel variables and bottom bars in the toe variables.
        heellongsize = MainForm.ComboBox8.Text
        heellongspcg = Val(MainForm.TextBox61.Text)
        heellongcvr = Val(MainForm.TextBox59.Text)

        Output.NewLine(doc, page, gfx, 1.0F)
        Output.under(doc, page, gfx, "Footing reinforcement")
        Output.NewLine(doc, page, gfx, 1.0F)
        Output.reg(doc, page, gfx, "Top reinforcement: " & heellongsize & " @ " & heellongspcg & " in. with cover = " & heellongcvr & " in.")
        Output.NewLine(doc, page, gfx, 1.0F)

        toelongsize = MainForm.ComboBox11.Text
        toelongspcg = Val(MainForm.TextBox55.Text)
        toelongcvr = Val(MainForm.TextBox57.Text)

        Output.reg(doc, page, gfx, "Bottom reinforcement: " & toelongsize & " @ " & toelongspcg & " in." & " with cover = " & toelongcvr & " in.")
        Output.NewLine(doc, page, gfx, 1.0F)


        ' Transverse footing bars follow the same pattern as the stem: they are stored only when
        ' enabled, and this printed line is not followed by a NewLine.
        If MainForm.CheckBox25.Checked = True Then
            iffoottrns = True
            foottrnssize = MainForm.ComboBox12.Text
            foottrnsspcg = Val(MainForm.TextBox58.Text)
            Output.reg(doc, page, gfx, "Transverse reinforcement: " & foottrnssize & " @ " & foottrnsspcg & " in. ")
        Else
            iffoottrns = False
        End If

        ' RebarsInfo is called only after every bar size, spacing and cover above has been
        ' assigned.
        Call RebarsInfo()

    End Sub

End Module
