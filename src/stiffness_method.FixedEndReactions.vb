Partial Module stiffness_method
    ''' <summary>
    ''' Fixed-end reactions of the 2 in strip loads of one load case into individualFEM(dof, case):
    ''' backfill 0, water 1, passive 2, surcharge 3, adjacent 4, lateral 5, seismic 6 (the row order
    ''' of stiffness_solution). two_in_incrmnt(r, 0) is the depth of the strip top below the stem
    ''' top and two_in_incrmnt(r, 1) its load in lb/ft, positive toward the toe like topshear. Each
    ''' strip acts at its mid-depth on the beam that holds it, taken as fixed at both ends. The
    ''' reactions are the negative of the equivalent nodal loads, since the solver takes
    ''' DOF_Q - DOF_FEM and adds R_FEM to the reactions.
    ''' </summary>
    Public Sub FEM_calc(ByVal loadcase As String)
        Dim c As Integer
        Select Case loadcase
            Case "backfill" : c = 0
            Case "water" : c = 1
            Case "passive" : c = 2
            Case "surcharge" : c = 3
            Case "adjacent" : c = 4
            Case "lateral" : c = 5
            Case "seismic" : c = 6
        End Select
        For r = 0 To UBound(two_in_incrmnt, 1)
            Dim P As Single = two_in_incrmnt(r, 1)
            ' Height above the stem base of the strip's mid-depth.
            Dim y As Single = stemH - two_in_incrmnt(r, 0) - 0.08335
            If P = 0 Or y <= 0 Then Continue For
            ' Beam i spans from beamH(i - 1) (0 for the first) up to beamH(i); its bottom node has
            ' DOFs 2i and 2i+1 and its top node 2i+2 and 2i+3.
            Dim i As Integer = 0
            Do While i < beam_num - 1 AndAlso y > beamH(i)
                i = i + 1
            Loop
            Dim L As Single = beamL(i)
            Dim a As Single = y - (beamH(i) - L)
            Dim b As Single = L - a
            individualFEM(2 * i, c) -= P * b ^ 2 * (3 * a + b) / L ^ 3
            individualFEM(2 * i + 1, c) -= P * a * b ^ 2 / L ^ 2
            individualFEM(2 * i + 2, c) -= P * a ^ 2 * (a + 3 * b) / L ^ 3
            individualFEM(2 * i + 3, c) += P * a ^ 2 * b / L ^ 2
        Next
    End Sub
End Module
