''' <summary>
''' Builds and solves a stiffness-method model of a vertical stem, cut into beam segments at section
''' and restraint heights, then prints each restraint's reaction for every load case to a PDF.
''' stiffness_setup must run first. It finds the segment heights and numbers two DOFs per node,
''' translation at even indices and rotation at odd ones. It then marks free and restrained DOFs,
''' assembles the global stiffness matrix and splits it into blocks, all in shared arrays.
''' stiffness_solution then, for ten load cases, builds a load vector, solves for free displacements
''' by Gaussian elimination, turns them into restraint reactions and sums shear and moment along the
''' stem. Inverse is a standalone closed-form inverse for square matrices up to 3x3.
''' </summary>
Module stiffness_method
    ''' <summary>
    ''' The ReDims here clear individualFEM, so fixed-end forces must be written into it after this
    ''' call and before stiffness_solution.
    ''' </summary>
    Public Sub stiffness_setup()
        'how many column seg
        beam_num = sec_num
        ' Counts segments: each section is one, plus one for every restraint strictly below its
        ' top and above the previous section's top. Example: secH = {10}, restdH = {4, 10} gives
        ' 2, because 10 < 10 is false.
        For i = 0 To sec_num - 1
            For j = 0 To restd_num - 1
                If restdH(j) < secH(i) Then
                    If i > 0 Then
                        If restdH(j) <= secH(i - 1) Then
                            Continue For
                        Else
                        End If
                        beam_num = beam_num + 1
                    Else
                        beam_num = beam_num + 1
                    End If
                End If
            Next
        Next
        ReDim beamH(beam_num - 1)
        ReDim beamL(beam_num - 1)
        ReDim beamEI(beam_num - 1)

        ' The first beam ends at the lower of the first section top and the first restraint. Each
        ' later beam takes the EI of the first section whose top is above the previous beam top.
        ' It ends at the first restraint above that top or at the section top, whichever is lower.
        ' In the example above this gives beamH = {4, 10}.
        For i = 0 To beam_num - 1
            If i = 0 Then
                beamH(i) = Math.Min(secH(i), restdH(i))
                beamEI(i) = secEI(i)
            Else
                For j = 0 To sec_num - 1
                    If secH(j) <= beamH(i - 1) Then
                    Else
                        beamEI(i) = secEI(j)
                        For k = 0 To restd_num - 1
                            If restdH(k) <= beamH(i - 1) Then
                                If restdH(k) <= secH(j) Then
                                    ' Every restraint is at or below the previous top, so the beam
                                    ' runs to the section top.
                                    If k = restd_num - 1 Then
                                        beamH(i) = secH(j)
                                        GoTo nextbeam
                                    Else
                                    End If
                                    Continue For
                                Else
                                    beamH(i) = secH(j)
                                    GoTo nextbeam
                                End If
                            End If
                            If restdH(k) > secH(j) Then
                                beamH(i) = secH(j)
                                GoTo nextbeam
                            Else
                                beamH(i) = restdH(k)
                                GoTo nextbeam
                            End If
                        Next
                    End If
                Next
            End If
nextbeam:
        Next
        DOF_num = 0
        Dim repeat As Boolean
        ' Node n owns global DOFs 2n (translation) and 2n+1 (rotation), matching the beamK order.
        ' Base translation 0 is always restrained, and base rotation 1 is free only when pinned. A
        ' beam's top node loses its translation when its height equals a restraint height; for the
        ' first beam only restdH(0) is compared.
        For i = 0 To beam_num - 1
            repeat = False
            If i = 0 Then
                If ifpinned Then
                    DOF_num = DOF_num + 1
                End If
                If beamH(i) = restdH(i) Then
                    DOF_num = DOF_num + 1
                Else
                    DOF_num = DOF_num + 2
                End If
            Else
                For j = 0 To restd_num - 1
                    If beamH(i) = restdH(j) Then
                        repeat = True
                    End If
                Next
                If repeat Then
                    DOF_num = DOF_num + 1
                Else
                    DOF_num = DOF_num + 2
                End If
            End If
        Next
        ReDim DOF(DOF_num - 1)
        ' The total DOF count is 2 per node for beam_num+1 nodes, written as 4+2*(beam_num-1);
        ' restrained DOFs are whatever is left after the free ones.
        ReDim notDOF(4 + 2 * (beam_num - 1) - DOF_num - 1)
        Dim l = 0
        ' Fills DOF in ascending order, so its last entry is the top rotation and, when the top is
        ' unrestrained, the entry before it is the top translation; stiffness_solution relies on
        ' this.
        For i = 0 To beam_num - 1
            repeat = False
            If i = 0 Then
                If ifpinned Then
                    DOF(l) = 1
                    l = l + 1
                End If
                If beamH(i) = restdH(i) Then
                    DOF(l) = 3
                    l = l + 1
                Else
                    DOF(l) = 2
                    l = l + 1
                    DOF(l) = 3
                    l = l + 1
                End If
            Else
                For j = 0 To restd_num - 1
                    If beamH(i) = restdH(j) Then
                        repeat = True
                    End If
                Next
                If repeat Then
                    DOF(l) = 2 * (i + 1) + 1
                    l = l + 1
                Else
                    DOF(l) = 2 * (i + 1)
                    l = l + 1
                    DOF(l) = 2 * (i + 1) + 1
                    l = l + 1
                End If
            End If
        Next
        ' Collects every index missing from DOF, also ascending. In the example (not pinned) DOF =
        ' {3, 5} and notDOF = {0, 1, 2, 4}.
        l = 0
        For i = 0 To 4 + 2 * (beam_num - 1) - 1
            For j = 0 To DOF_num - 1
                If DOF(j) = i Then
                    GoTo skip
                End If
            Next
            notDOF(l) = i
            l = l + 1
skip:
        Next

        ' individualFEM gets one column per load case 0..6; globalFEM and the FEM splits hold one
        ' case at a time.
        ReDim beamK(beam_num - 1, 3, 3)
        ReDim DOF_D(DOF_num - 1)
        ReDim DOF_Q(DOF_num - 1)
        ReDim R_Q(4 + 2 * (beam_num - 1) - DOF_num - 1)
        ReDim globalK(4 + 2 * (beam_num - 1) - 1, 4 + 2 * (beam_num - 1) - 1)
        ReDim DOF_K(DOF_num - 1, DOF_num - 1)
        ReDim R_K(4 + 2 * (beam_num - 1) - DOF_num - 1, DOF_num - 1)
        ReDim individualFEM(4 + 2 * (beam_num - 1) - 1, 6)
        ReDim globalFEM(4 + 2 * (beam_num - 1) - 1)
        ReDim DOF_FEM(DOF_num - 1)
        ReDim R_FEM(4 + 2 * (beam_num - 1) - DOF_num - 1)

        'beam stiffness matrix and global matrix
        For i = 0 To beam_num - 1
            ' Lengths are differences of successive tops and must be positive, since the entries
            ' below divide by L, L^2 and L^3.
            If i = 0 Then
                beamL(i) = beamH(i)
            Else
                beamL(i) = beamH(i) - beamH(i - 1)
            End If

            ' Bending element stiffness in the order bottom shear, bottom rotation, top shear, top
            ' rotation.
            beamK(i, 0, 0) = 12 * beamEI(i) / beamL(i) ^ 3
            beamK(i, 0, 1) = 6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 0, 2) = -12 * beamEI(i) / beamL(i) ^ 3
            beamK(i, 0, 3) = 6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 1, 0) = 6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 1, 1) = 4 * beamEI(i) / beamL(i)
            beamK(i, 1, 2) = -6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 1, 3) = 2 * beamEI(i) / beamL(i)
            beamK(i, 2, 0) = -12 * beamEI(i) / beamL(i) ^ 3
            beamK(i, 2, 1) = -6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 2, 2) = 12 * beamEI(i) / beamL(i) ^ 3
            beamK(i, 2, 3) = -6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 3, 0) = 6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 3, 1) = 2 * beamEI(i) / beamL(i)
            beamK(i, 3, 2) = -6 * beamEI(i) / beamL(i) ^ 2
            beamK(i, 3, 3) = 4 * beamEI(i) / beamL(i)

            ' Adds beam i at rows and columns 2i..2i+3, so adjacent beams overlap and sum on their
            ' shared node's 2x2 block.
            For j = 2 * i To 4 + 2 * i - 1
                For m = 2 * i To 4 + 2 * i - 1
                    globalK(j, m) += beamK(i, j - 2 * i, m - 2 * i)
                Next
            Next
        Next

        ' Permutes rows, then columns, so free DOFs come first and restrained ones follow in
        ' notDOF order. The copy is needed because the column pass reads the row-permuted matrix
        ' while writing globalK.
        Dim tempGlobalK(4 + 2 * (beam_num - 1) - 1, 4 + 2 * (beam_num - 1) - 1) As Single
        For i = 0 To DOF_num - 1
            For j = 0 To 4 + 2 * (beam_num - 1) - 1
                tempGlobalK(i, j) = globalK(DOF(i), j)
            Next
        Next
        For i = DOF_num To 4 + 2 * (beam_num - 1) - 1
            For j = 0 To 4 + 2 * (beam_num - 1) - 1
                tempGlobalK(i, j) = globalK(notDOF(i - DOF_num), j)
            Next
        Next
        For i = 0 To DOF_num - 1
            For j = 0 To 4 + 2 * (beam_num - 1) - 1
                globalK(j, i) = tempGlobalK(j, DOF(i))
            Next
        Next
        For i = DOF_num To 4 + 2 * (beam_num - 1) - 1
            For j = 0 To 4 + 2 * (beam_num - 1) - 1
                globalK(j, i) = tempGlobalK(j, notDOF(i - DOF_num))
            Next
        Next


        ' DOF_K is the free-free block used to solve for displacements; R_K is the restrained-row,
        ' free-column block used for reactions.
        For i = 0 To DOF_num - 1
            For j = 0 To DOF_num - 1
                DOF_K(i, j) = globalK(i, j)
            Next
        Next
        For i = 0 To 4 + 2 * (beam_num - 1) - DOF_num - 1
            For j = 0 To DOF_num - 1
                R_K(i, j) = globalK(i + DOF_num, j)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs ten load cases: 0-6 use fixed-end forces, 7 and 8 use the moment from eccentric axial
    ''' dead and live load, and 9 uses the top shear and moment.
    ''' </summary>
    Public Sub stiffness_solution(ByRef doc As Object)
        Dim DOF_FEMall(4 + 2 * (beam_num - 1) - 1) As Single
        Dim tempDOF_Q(DOF_num - 1) As Single
        Dim tempDOF_K(DOF_num - 1, DOF_num - 1) As Single

        'restraint load summary
        Dim count As Single = 0
        'trans forces to DOF loads and solve for displacement for different FEM (9=Number of total loading cases minus 1)
        For i = 0 To 9
            ' Fresh zeroed arrays each case, because R_Q is built with += below.
            ReDim DOF_D(DOF_num - 1)
            ReDim R_Q(4 + 2 * (beam_num - 1) - DOF_num - 1)

            'put DOF_K to tempDOF_K
            For h = 0 To DOF_num - 1
                ' Elimination overwrites the matrix in place, so each case starts from a clean
                ' copy of DOF_K.
                For l = 0 To DOF_num - 1
                    tempDOF_K(h, l) = DOF_K(h, l)
                Next
            Next

            ' put FEM into global FEM
            For j = 0 To 4 + 2 * (beam_num - 1) - 1
                ' Cases above 6 have no member loads, so their fixed-end forces are zero.
                If Not i > 6 Then
                    globalFEM(j) = individualFEM(j, i)
                End If
                If i > 6 Then
                    globalFEM(j) = 0
                End If
            Next
            ' establish DOF FEM vector
            For j = 0 To DOF_num - 1
                ' Reorders the fixed-end forces into the same free-then-restrained order as the
                ' stiffness matrix.
                DOF_FEMall(j) = globalFEM(DOF(j))
            Next
            For j = DOF_num To 4 + 2 * (beam_num - 1) - 1
                DOF_FEMall(j) = globalFEM(notDOF(j - DOF_num))
            Next
            For j = 0 To DOF_num - 1
                DOF_FEM(j) = DOF_FEMall(j)
            Next
            For j = 0 To 4 + 2 * (beam_num - 1) - DOF_num - 1
                R_FEM(j) = DOF_FEMall(j + DOF_num)
            Next

            ' initialise DOF_Q
            For j = 0 To DOF_num - 1
                DOF_Q(j) = 0
            Next

            'add eccentric axial to moment
            If i = 7 Then
                ' The last free DOF is the top rotation, so the eccentric axial load enters there
                ' as a moment of -e*P.
                If Not axialecc = 0 Then
                    DOF_Q(DOF_num - 1) += -axialecc * axialDL
                End If
            End If
            If i = 8 Then
                If Not axialecc = 0 Then
                    DOF_Q(DOF_num - 1) += -axialecc * axialLL
                End If
            End If

            ' add top movement
            If i = 9 Then
                ' When the top restraint sits at the stem top, the top translation is restrained;
                ' the shear then goes into the reaction (see below) and only the moment is
                ' applied.
                If restdH(restd_num - 1) = stemH Then
                    DOF_Q(DOF_num - 1) = topmoment
                Else
                    DOF_Q(DOF_num - 2) = topshear
                    DOF_Q(DOF_num - 1) = topmoment
                End If
            End If

            'solve for DOF_D
            For j = 0 To DOF_num - 1
                ' The net load on the free DOFs is applied loads minus fixed-end forces.
                tempDOF_Q(j) = DOF_Q(j) - DOF_FEM(j)
            Next
            For j = 0 To DOF_num - 1 - 1
                For k = j + 1 To DOF_num - 1
                    ' Rows already zero in this column are skipped, which also avoids dividing by
                    ' zero.
                    If tempDOF_K(k, j) = 0 Then
                        Continue For
                    End If
                    ' temp keeps K(k,j) because the l = j step overwrites it. Row k becomes row j
                    ' minus row k scaled by K(j,j)/K(k,j), zeroing column j. Example: row j (2,
                    ' 1), row k (4, 3) gives (2,1) - (4,3)*2/4 = (0, -0.5).
                    Dim temp As Single = tempDOF_K(k, j)
                    For l = j To DOF_num - 1
                        tempDOF_K(k, l) = tempDOF_K(j, l) - tempDOF_K(k, l) * tempDOF_K(j, j) / temp
                    Next
                    tempDOF_Q(k) = tempDOF_Q(j) - tempDOF_Q(k) * tempDOF_K(j, j) / temp
                Next
            Next
            ' Back substitution from the last unknown upward on the upper-triangular system.
            For j = 0 To DOF_num - 1
                Dim b As Integer
                b = DOF_num - 1 - j
                If b = DOF_num - 1 Then
                    DOF_D(b) = tempDOF_Q(b) / tempDOF_K(b, b)
                End If

                If b < DOF_num - 1 Then
                    Dim temp As Single
                    temp = tempDOF_Q(b)
                    For n = b + 1 To DOF_num - 1
                        temp = temp - tempDOF_K(b, n) * DOF_D(n)
                    Next
                    DOF_D(b) = temp / tempDOF_K(b, b)
                End If


            Next

            'calculate reaction
            For j = 0 To 4 + 2 * (beam_num - 1) - DOF_num - 1
                ' The reaction at each restrained DOF is R_K times the displacements plus its
                ' fixed-end force.
                For k = 0 To DOF_num - 1
                    R_Q(j) += R_K(j, k) * DOF_D(k)
                Next
                R_Q(j) += R_FEM(j)
            Next

            ' A top shear applied at a restrained stem top goes straight into the highest
            ' restrained DOF, the top translation, with the opposite sign.
            If restdH(restd_num - 1) = stemH And i = 9 Then
                R_Q(4 + 2 * (beam_num - 1) - DOF_num - 1) -= topshear
            End If

            ' Store Result
            For j = 0 To 4 + 2 * (beam_num - 1) - DOF_num - 1
                ' The first restrained entries are base translation and, unless pinned, base
                ' rotation; they are skipped, and the rest fill restdR columns from the bottom
                ' restraint up.
                If Not ifpinned And j > 1 Then
                    restdR(i, j - 2) = R_Q(j)
                ElseIf ifpinned And j > 0 Then
                    restdR(i, j - 1) = R_Q(j)
                End If
            Next


            ' z_stem is measured down from the stem top, so restraint k sits at depth stemH -
            ' restdH(k). At each of 51 points, shear sums the reactions above the point, and
            ' moment adds each reaction times its distance above it. Example: stemH = 10 and a
            ' restraint at 8 give depth 2; at z = 5 that restraint adds R to shear and 3R to
            ' moment.
            For j = 0 To 50
                restraint_V(j, i) = 0
                restraint_M(j, i) = 0
                For k = restd_num - 1 To 0 Step -1
                    If z_stem(j) >= stemH - restdH(k) Then
                        restraint_V(j, i) += restdR(i, k)
                        restraint_M(j, i) += restdR(i, k) * (z_stem(j) - stemH + restdH(k))
                    End If
                Next
            Next

        Next

        'output
        Dim XLOC As Single = dispXLOC
        Dim YLOC As Single = dispYLOC + 20
        ' w1 is the width of the label column and w2 the width of each restraint column.
        Dim w1 As Single = 150
        Dim w2 As Single = 60
        Dim totalwidth As Single = w1
        Dim row_height As Single = 25
        Dim textFormat As New PdfSharp.Drawing.XStringFormat()
        Dim text As String

        Call Output.Addpage(doc, page, gfx)
        Call Output.bold(doc, page, gfx, "RESTRAINT REACTIONS (UNFACTORED) FROM VARIOUS LOADING CONDITIONS (lb/ft)")
        Call Output.NewLine(doc, page, gfx, 1)

        Call Output.reg(doc, page, gfx, "(Numbering starts from the bottom restraint)")
        Call Output.NewLine(doc, page, gfx, 1)
        XLOC = dispXLOC
        YLOC = dispYLOC
        Dim rectangle2 As New PdfSharp.Drawing.XRect(XLOC, YLOC, totalwidth, row_height)
        textFormat.Alignment = PdfSharp.Drawing.XStringAlignment.Center
        textFormat.LineAlignment = PdfSharp.Drawing.XLineAlignment.Center
        ' A blank corner cell, then one header cell per restraint.
        Call Output.textbox(doc, page, gfx, "", rectangle2, textFormat, "bold")
        For i = 1 To restd_num
            ' X advances by the previous cell's width before the width is set, so the first step
            ' clears the wider label column.
            rectangle2.X += rectangle2.Width
            rectangle2.Width = w2
            text = "Restraint " & i
            Call Output.textbox(doc, page, gfx, text, rectangle2, textFormat, "reg")
        Next
        rectangle2.X = dispXLOC
        rectangle2.Y += row_height
        rectangle2.Width = w1

        ' Rows follow the same order as the load cases in restdR.
        For i = 0 To 9
            If i = 0 Then
                text = "  Backfill Pressure"
            End If
            If i = 1 Then
                text = "  Fluid Pressure"
            End If
            If i = 2 Then
                text = "  Passive Pressure"
            End If
            If i = 3 Then
                text = "  Surcharge Load"
            End If
            If i = 4 Then
                text = "  Adjacent Footing"
            End If
            If i = 5 Then
                text = "  Uniform Lateral Load"
            End If
            If i = 6 Then
                text = "  Seismic Load"
            End If
            If i = 7 Then
                text = "  Moment from Axial DL"
            End If
            If i = 8 Then
                text = "  Moment from Axial LL"
            End If
            If i = 9 Then
                text = "  Shear and Moment at Top"
            End If

            ' Labels are left-aligned; the numbers are then centered.
            textFormat.Alignment = PdfSharp.Drawing.XStringAlignment.Near
            Call Output.textbox(doc, page, gfx, text, rectangle2, textFormat, "bold")
            textFormat.Alignment = PdfSharp.Drawing.XStringAlignment.Center

            For j = 0 To restd_num - 1
                rectangle2.X += rectangle2.Width
                rectangle2.Width = w2
                Call Output.textbox(doc, page, gfx, Format(restdR(i, j), "##0.00"), rectangle2, textFormat, "reg")
            Next
            rectangle2.X = dispXLOC
            rectangle2.Y += row_height
            rectangle2.Width = w1
        Next
    End Sub

    ' Starting from Here is matrix inversion subroutine
    ' Reference: "A developer's libraray for the Microsoft Visual Basic"
    Public Function Inverse(ByVal sourceMatrix(,) As Single) As Single(,)
        ' UBound gives the last index, so p is the size minus 1 and result is p+1 square.
        If UBound(sourceMatrix, 1) <> UBound(sourceMatrix, 2) Then Throw New [Exception]("Matrix must be square.")
        Dim p As Integer = UBound(sourceMatrix, 1)
        Dim result(p, p) As Single
        Dim deter As Single
        If p = 0 Then
            result(0, 0) = 1 / sourceMatrix(0, 0)
        ElseIf p = 1 Then
            ' 2x2 case: swap the diagonal, negate the off-diagonal, divide by the determinant.
            ' Example: [[4,1],[2,3]] has determinant 10 and gives [[0.3,-0.1],[-0.2,0.4]].
            result(0, 0) = sourceMatrix(1, 1) / (sourceMatrix(1, 1) * sourceMatrix(0, 0) - sourceMatrix(0, 1) * sourceMatrix(1, 0))
            result(0, 1) = -sourceMatrix(0, 1) / (sourceMatrix(1, 1) * sourceMatrix(0, 0) - sourceMatrix(0, 1) * sourceMatrix(1, 0))
            result(1, 0) = -sourceMatrix(1, 0) / (sourceMatrix(1, 1) * sourceMatrix(0, 0) - sourceMatrix(0, 1) * sourceMatrix(1, 0))
            result(1, 1) = sourceMatrix(0, 0) / (sourceMatrix(1, 1) * sourceMatrix(0, 0) - sourceMatrix(0, 1) * sourceMatrix(1, 0))
        ElseIf p = 2 Then
            ' 3x3 determinant by the rule of Sarrus; each result entry is the transposed cofactor
            ' divided by it.
            deter = sourceMatrix(0, 0) * sourceMatrix(1, 1) * sourceMatrix(2, 2) + sourceMatrix(1, 0) * sourceMatrix(2, 1) * sourceMatrix(0, 2) + sourceMatrix(2, 0) * sourceMatrix(0, 1) * sourceMatrix(1, 2) - sourceMatrix(0, 0) * sourceMatrix(2, 1) * sourceMatrix(1, 2) - sourceMatrix(2, 0) * sourceMatrix(1, 1) * sourceMatrix(0, 2) - sourceMatrix(1, 0) * sourceMatrix(0, 1) * sourceMatrix(2, 2)
            result(0, 0) = (sourceMatrix(1, 1) * sourceMatrix(2, 2) - sourceMatrix(1, 2) * sourceMatrix(2, 1)) / deter
            result(0, 1) = (sourceMatrix(0, 2) * sourceMatrix(2, 1) - sourceMatrix(0, 1) * sourceMatrix(2, 2)) / deter
            result(0, 2) = (sourceMatrix(0, 1) * sourceMatrix(1, 2) - sourceMatrix(0, 2) * sourceMatrix(1, 1)) / deter
            result(1, 0) = (sourceMatrix(1, 2) * sourceMatrix(2, 0) - sourceMatrix(1, 0) * sourceMatrix(2, 2)) / deter
            result(1, 1) = (sourceMatrix(0, 0) * sourceMatrix(2, 2) - sourceMatrix(0, 2) * sourceMatrix(2, 0)) / deter
            result(1, 2) = (sourceMatrix(0, 2) * sourceMatrix(1, 0) - sourceMatrix(0, 0) * sourceMatrix(1, 2)) / deter
            result(2, 0) = (sourceMatrix(1, 0) * sourceMatrix(2, 1) - sourceMatrix(1, 1) * sourceMatrix(2, 0)) / deter
            result(2, 1) = (sourceMatrix(0, 1) * sourceMatrix(2, 0) - sourceMatrix(0, 0) * sourceMatrix(2, 1)) / deter
            result(2, 2) = (sourceMatrix(0, 0) * sourceMatrix(1, 1) - sourceMatrix(0, 1) * sourceMatrix(1, 0)) / deter
        End If
        Inverse = result
    End Function

End Module
