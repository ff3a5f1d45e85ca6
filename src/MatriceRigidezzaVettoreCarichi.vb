''' <summary>
''' Builds 12 x 12 local stiffness matrices and 12-entry equivalent end-load vectors for a two-node
''' 3D beam element, one function per way of describing the end conditions. Each function fills a
''' fresh Object array with 0.0, writes the nonzero entries from length, moduli and section
''' properties, and returns it; the matrix builders write only the lower triangle and then mirror it
''' into the upper. Entries 1–6 belong to end i and 7–12 to end k, in the order axial, transverse Y,
''' transverse Z, torsion, rotation about Y, rotation about Z, as the inertia each term uses shows.
''' The matrix and vector builders come in matching families: fixed or hinged combinations, integer
''' end codes (General), and continuous end factors (General2, General3). Loads only agree with
''' stiffness when both come from the same family. The module holds no fields, so calls share no
''' state and can be made in any order.
''' </summary>
Module MatriceRigidezzaVettoreCarichi


    'geometria rigidezza e vettore carico elementi Generale
    Public Function MatriceRigidezzaGeneral(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double, ByVal TipoEstremo_i As Integer, ByVal TipoEstremo_k As Integer)
        Dim i, j As Integer
        ' Declared (12, 12), so indices run 0 to 12; row and column 0 are never written and stay
        ' Nothing, and only indices 1 to 12 carry values.
        Dim LocRgdz(12, 12) As Object

        ' Every used cell starts at 0.0, so an entry that no branch below writes reads as zero
        ' rather than Nothing; this includes entries for an end code outside the handled sets.
        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next

        ' The FattForm argument is overwritten, so torsional stiffness is always g*InerziaX/L
        ' whatever is passed; the parameter is ByVal, so the caller's variable is untouched.
        FattForm = 1

        ' Axial stiffness ignores the end codes: every code keeps the axial link. With e*Area =
        ' 1000 and L = 2 it is 500.
        LocRgdz(1, 1) = e * Area / L
        ' tipo estremo 0 è con attacco ' 1 è incernierato

        ' tipo estremo 2 : attacco telaio - incernierato libero
        ' tipo estremo 3 : attacco fondazione - incernierato libero
        ' tipo estremo 4 : attacco telaio - incernierato rotaz
        ' tipo estremo 5 : attacco fondazione - incernierato rotaz
        ' tipo estremo 6 : attacco telaio - attacco telaio
        ' tipo estremo 7 : attacco telaio - attacco fondazione

        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco libero fonda
            ' For bending about local Z (entries 2, 6, 8, 12), codes 0, 2, 3, 5 count as fixed and
            ' 1, 4, 6, 7 as hinged. Two fixed ends give 12, one hinge 3 and two hinges 0, each
            ' times e*InerziaZ/L^3; with e*InerziaZ = 8 and L = 2 these are 12, 3 or 0.
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco attacco
                LocRgdz(2, 2) = 12 * e * InerziaZ / L ^ 3
            Else ' telaio attacco incernierato libero fonda
                LocRgdz(2, 2) = 3 * e * InerziaZ / L ^ 3
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato  incernierato rotaz
            ' A code for end i outside both lists matches neither branch, so the entry keeps its
            ' initial 0.
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio incernierato rotz attacco
                LocRgdz(2, 2) = 3 * e * InerziaZ / L ^ 3
            Else ' telaio incernierato incernierato rotaz
                LocRgdz(2, 2) = 0
            End If
        End If

        ' For bending about local Y (entries 3, 5, 9, 11), the fixed set is 0, 2, 4, 6 and the
        ' hinged set 1, 3, 5, 7. One code can therefore be fixed in one plane and hinged in the
        ' other: 3 is fixed about Z but hinged about Y, 4 the reverse, 2 fixed in both and 7
        ' hinged in both.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco  attacco incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio attacco attacco
                LocRgdz(3, 3) = 12 * e * InerziaY / L ^ 3
            Else ' telaio attacco incernierato
                LocRgdz(3, 3) = 3 * e * InerziaY / L ^ 3
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then ' telaio incernierato rotaz attacco fonda attacco telaio
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio incernierato rotaz attacco
                LocRgdz(3, 3) = 3 * e * InerziaY / L ^ 3
            Else ' telaio incernierato incernierato
                LocRgdz(3, 3) = 0
            End If
        End If

        ' Torsion stays only when both codes are in 0, 3, 4, 7. Codes 1, 2, 5, 6 at either end
        ' release twist, which zeroes this diagonal and the coupling at (10, 4).
        If TipoEstremo_i = 0 Or TipoEstremo_i = 3 Or TipoEstremo_i = 4 Or TipoEstremo_i = 7 Then ' telaio attacco attacco fondazione
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 3 Or TipoEstremo_k = 4 Or TipoEstremo_k = 7) Then
                LocRgdz(4, 4) = FattForm * g * InerziaX / L
            Else
                LocRgdz(4, 4) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 2 Or TipoEstremo_i = 5 Or TipoEstremo_i = 6 Then
            LocRgdz(4, 4) = 0
        End If

        ' (5, 3) couples rotation about Y at i with Z displacement at i. It is 0 when end i is
        ' hinged in this plane. With e*InerziaY = 8 and L = 2 it is -12 with k fixed and -6 with k
        ' hinged.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                LocRgdz(5, 3) = -6 * e * InerziaY / L ^ 2
            Else
                LocRgdz(5, 3) = -3 * e * InerziaY / L ^ 2
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then
            LocRgdz(5, 3) = 0
        End If

        ' Rotational stiffness at i is 4 e*I/L with the far end fixed and 3 e*I/L with it hinged;
        ' e*InerziaY = 8 and L = 2 give 16 or 12.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                LocRgdz(5, 5) = 4 * e * InerziaY / L
            Else
                LocRgdz(5, 5) = 3 * e * InerziaY / L
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then
            LocRgdz(5, 5) = 0
        End If

        ' The magnitudes match (5, 3) but the sign is positive, because the two bending planes
        ' relate rotation to transverse displacement with opposite signs throughout this module.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                LocRgdz(6, 2) = 6 * e * InerziaZ / L ^ 2
            Else
                LocRgdz(6, 2) = 3 * e * InerziaZ / L ^ 2
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then
            LocRgdz(6, 2) = 0
        End If

        ' Same 4 / 3 / 0 pattern as (5, 5), using the Z-plane fixed set and InerziaZ.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                LocRgdz(6, 6) = 4 * e * InerziaZ / L
            Else
                LocRgdz(6, 6) = 3 * e * InerziaZ / L
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then
            LocRgdz(6, 6) = 0
        End If

        ' Row 7 repeats row 1 with the sign flipped, so a rigid axial shift of both ends produces
        ' no force.
        LocRgdz(7, 1) = -e * Area / L
        LocRgdz(7, 7) = e * Area / L

        ' (8, 2) is the negative of (2, 2) in every case, so a rigid Y translation of both ends
        ' produces no force.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco libero fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco attacco
                LocRgdz(8, 2) = -12 * e * InerziaZ / L ^ 3
            Else ' telaio attacco incernierato libero fonda
                LocRgdz(8, 2) = -3 * e * InerziaZ / L ^ 3
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato  incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio incernierato rotz attacco
                LocRgdz(8, 2) = -3 * e * InerziaZ / L ^ 3
            Else ' telaio incernierato incernierato rotaz
                LocRgdz(8, 2) = 0
            End If
        End If

        ' (8, 6) is the negative of (6, 2) case by case: -6 or -3 when i is fixed, 0 when i is
        ' hinged.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco attacco
                LocRgdz(8, 6) = -6 * e * InerziaZ / L ^ 2
            Else ' telaio attacco incernierato
                LocRgdz(8, 6) = -3 * e * InerziaZ / L ^ 2
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then
            LocRgdz(8, 6) = 0
        End If

        ' (8, 8) repeats (2, 2): in each end-code combination, end k has the same translational
        ' stiffness as end i.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco libero fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco attacco
                LocRgdz(8, 8) = 12 * e * InerziaZ / L ^ 3
            Else ' telaio attacco incernierato libero fonda
                LocRgdz(8, 8) = 3 * e * InerziaZ / L ^ 3
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato  incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio incernierato rotz attacco
                LocRgdz(8, 8) = 3 * e * InerziaZ / L ^ 3
            Else ' telaio incernierato incernierato rotaz
                LocRgdz(8, 8) = 0
            End If
        End If


        ' The second branch here is a plain Else, not an ElseIf list, so any code outside 0, 2, 4,
        ' 6 takes the hinged formulas, including values above 7.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco telaio
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio attacco telaio
                LocRgdz(9, 3) = -12 * e * InerziaY / L ^ 3
            Else ' telaio attacco incernierato 
                LocRgdz(9, 3) = -3 * e * InerziaY / L ^ 3
            End If
        Else ' telaio incernierato fonda incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio incernierato rotaz attacco
                LocRgdz(9, 3) = -3 * e * InerziaY / L ^ 3
            Else ' telaio incernierato incernierato
                LocRgdz(9, 3) = 0
            End If
        End If

        ' (9, 5) is the negative of (5, 3) in every case.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco  attacco incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio attacco attacco
                LocRgdz(9, 5) = 6 * e * InerziaY / L ^ 2
            Else ' telaio attacco incernierato
                LocRgdz(9, 5) = 3 * e * InerziaY / L ^ 2
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then
            LocRgdz(9, 5) = 0
        End If

        ' (9, 9) repeats (3, 3) for every code combination.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco  attacco libero fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio attacco attacco
                LocRgdz(9, 9) = 12 * e * InerziaY / L ^ 3
            Else ' telaio attacco incernierato libero fonda
                LocRgdz(9, 9) = 3 * e * InerziaY / L ^ 3
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then ' telaio incernierato  incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio incernierato rotz attacco
                LocRgdz(9, 9) = 3 * e * InerziaY / L ^ 3
            Else ' telaio incernierato incernierato rotaz
                LocRgdz(9, 9) = 0
            End If
        End If

        ' Torsion coupling and end-k torsion stiffness use the same 0, 3, 4, 7 set as (4, 4).
        ' Either end released gives 0.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 3 Or TipoEstremo_i = 4 Or TipoEstremo_i = 7 Then ' telaio attacco attacco fondazione
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 3 Or TipoEstremo_k = 4 Or TipoEstremo_k = 7) Then
                LocRgdz(10, 4) = -FattForm * g * InerziaX / L
            Else
                LocRgdz(10, 4) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 2 Or TipoEstremo_i = 5 Or TipoEstremo_i = 6 Then
            LocRgdz(10, 4) = 0
        End If

        If TipoEstremo_i = 0 Or TipoEstremo_i = 3 Or TipoEstremo_i = 4 Or TipoEstremo_i = 7 Then ' telaio attacco attacco fondazione
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 3 Or TipoEstremo_k = 4 Or TipoEstremo_k = 7) Then
                LocRgdz(10, 10) = FattForm * g * InerziaX / L
            Else
                LocRgdz(10, 10) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 2 Or TipoEstremo_i = 5 Or TipoEstremo_i = 6 Then
            LocRgdz(10, 10) = 0
        End If

        ' (11, 3) couples end-k rotation to end-i displacement, so it follows the end-k condition.
        ' It is 0 whenever k is hinged, -6 e*I/L^2 with both fixed, and -3 e*I/L^2 with only i
        ' hinged.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco attacco incernierato rotaz
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio attacco  telaio
                LocRgdz(11, 3) = -6 * e * InerziaY / L ^ 2
            Else ' telaio attacco incernierato
                LocRgdz(11, 3) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then ' telaio incernierato rotaz e fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio incernierato rotz attacco
                LocRgdz(11, 3) = -3 * e * InerziaY / L ^ 2
            Else ' telaio incernierato incernierato
                LocRgdz(11, 3) = 0
            End If
        End If


        ' The carry-over term 2 e*I/L exists only when both ends are fixed in this plane; a hinge
        ' at either end makes it 0.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco attacco fondazione
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                LocRgdz(11, 5) = 2 * e * InerziaY / L
            Else
                LocRgdz(11, 5) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then
            LocRgdz(11, 5) = 0
        End If


        ' 6 e*I/L^2 with both ends fixed, 3 e*I/L^2 with only i hinged, 0 whenever k is hinged.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco  attacco attacco 
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio attacco attacco
                LocRgdz(11, 9) = 6 * e * InerziaY / L ^ 2
            Else ' telaio attacco incernierato
                LocRgdz(11, 9) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then ' telaio incernierato rotaz e fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then 'telaio incernierato rotz attacco
                LocRgdz(11, 9) = 3 * e * InerziaY / L ^ 2
            Else ' telaio incernierato incernierato
                LocRgdz(11, 9) = 0
            End If
        End If

        ' End-k rotational stiffness is 4 e*I/L with i fixed and 3 e*I/L with i hinged, mirroring
        ' (5, 5); it is 0 when k itself is hinged.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Then ' telaio attacco attacco fondazione
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                LocRgdz(11, 11) = 4 * e * InerziaY / L
            Else
                LocRgdz(11, 11) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Or TipoEstremo_i = 7 Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                LocRgdz(11, 11) = 3 * e * InerziaY / L
            Else
                LocRgdz(11, 11) = 0
            End If
        End If

        ' ok controllato 
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco telaio
            ' Z-plane counterpart of (11, 3) with positive sign: 6 or 3 times e*InerziaZ/L^2 when
            ' k is fixed, 0 when k is hinged.
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco telaio
                LocRgdz(12, 2) = 6 * e * InerziaZ / L ^ 2
            Else ' telaio attacco incernierato 
                LocRgdz(12, 2) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato rotaz e fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio incernierato rotz attacco
                LocRgdz(12, 2) = 3 * e * InerziaZ / L ^ 2
            Else ' telaio incernierato incernierato
                LocRgdz(12, 2) = 0
            End If
        End If

        ' The carry-over 2 e*InerziaZ/L needs both ends fixed about Z.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco attacco
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco attacco
                LocRgdz(12, 6) = 2 * e * InerziaZ / L
            Else ' telaio attacco incernierato
                LocRgdz(12, 6) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato  incernierato 
            LocRgdz(12, 6) = 0
        End If

        ' (12, 8) is the negative of (12, 2) in each case.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco attacco
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco  attacco
                LocRgdz(12, 8) = -6 * e * InerziaZ / L ^ 2
            Else ' telaio attacco incernierato
                LocRgdz(12, 8) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato  incernierato
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco  attacco
                LocRgdz(12, 8) = -3 * e * InerziaZ / L ^ 2
            Else ' telaio attacco incernierato
                LocRgdz(12, 8) = 0
            End If
        End If


        ' Mirrors (6, 6) for end k: 4 with i fixed, 3 with i hinged, 0 with k hinged, each times
        ' e*InerziaZ/L.
        If TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5 Then ' telaio attacco  attacco telaio
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio attacco attacco
                LocRgdz(12, 12) = 4 * e * InerziaZ / L
            Else ' telaio attacco incernierato 
                LocRgdz(12, 12) = 0
            End If
        ElseIf TipoEstremo_i = 1 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6 Or TipoEstremo_i = 7 Then ' telaio incernierato rotaz e fonda
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then 'telaio incernierato rotz attacco
                LocRgdz(12, 12) = 3 * e * InerziaZ / L
            Else ' telaio incernierato incernierato
                LocRgdz(12, 12) = 0
            End If
        End If

        'rende simmetrica aggiungendo al triangolo superiore il triangolo inferiore
        For i = 1 To 12
            ' Copies each lower-triangle entry into the upper triangle. Only entries with row >=
            ' column need to be set above; a value written above the diagonal would be overwritten
            ' here.
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        ' The function declares no return type, so it returns Object; the value is the 13 x 13
        ' array with index 0 unused.
        Return LocRgdz


    End Function


    'geometria rigidezza e vettore carico elementi Generale
    Public Function MatriceRigidezzaGeneral3(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double, ByVal RigAxialXi As Double, ByVal RigTaglioYi As Double, ByVal RigTaglioZi As Double, ByVal RigRotazXi As Double, ByVal RigRotazYi As Double, ByVal RigRotazZi As Double, ByVal RigAxialXk As Double, ByVal RigTaglioYk As Double, ByVal RigTaglioZk As Double, ByVal RigRotazXk As Double, ByVal RigRotazYk As Double, ByVal RigRotazZk As Double)
        ' Stiffness matrix with a factor per end and per DOF scaling the joint. The limits follow
        ' from the formulas: with every factor 1 the result equals MatriceRigidezzaIncInc, and a 0
        ' rotational factor gives the hinged-end values.
        Dim i, j As Integer
        Dim LocRgdz(12, 12) As Object
        ' Scratch values reused across several groups. Their units change from group to group
        ' (divided by L^2 for shear couplings, by L for rotational terms), so each group assigns
        ' them before use.
        Dim SupportoRGDZ1 As Double
        Dim SupportoRGDZ2 As Double

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next

        FattForm = 1

        ' The axial term is scaled by the product of both end factors, so a 0 at either end
        ' removes axial stiffness; factors 0.5 and 1 halve it.
        LocRgdz(1, 1) = RigAxialXi * RigAxialXk * e * Area / L
        LocRgdz(7, 1) = -RigAxialXi * RigAxialXk * e * Area / L


        ' These are the Z-bending shear-to-rotation couplings at ends i and k; their sum divided
        ' by L is the transverse stiffness. With all factors 1 each is 6 e*InerziaZ/L^2, so (2, 2)
        ' = 12 e*InerziaZ/L^3. With RigRotazZi = 0.5 and the rest 1 they are 3 and 4.5, and (2, 2)
        ' = 7.5 e*InerziaZ/L^3. A 0 shear factor at either end zeroes all four entries.
        SupportoRGDZ1 = 3 * RigRotazZi * (1 + RigRotazZk) * RigTaglioYi * RigTaglioYk * e * InerziaZ / L ^ 2
        SupportoRGDZ2 = 3 * RigRotazZk * (1 + RigRotazZi) * RigTaglioYi * RigTaglioYk * e * InerziaZ / L ^ 2

        LocRgdz(2, 2) = (SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(6, 2) = SupportoRGDZ1
        LocRgdz(8, 2) = -(SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(12, 2) = SupportoRGDZ2

        ' Same construction for bending about Y but with a leading minus, so (3, 3) comes out
        ' positive while (5, 3) and (11, 3) are negative, matching the fixed-fixed signs.
        SupportoRGDZ1 = -3 * RigRotazYi * (1 + RigRotazYk) * RigTaglioZi * RigTaglioZk * e * InerziaY / L ^ 2
        SupportoRGDZ2 = -3 * RigRotazYk * (1 + RigRotazYi) * RigTaglioZi * RigTaglioZk * e * InerziaY / L ^ 2
        LocRgdz(3, 3) = -(SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(5, 3) = SupportoRGDZ1
        LocRgdz(9, 3) = (SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(11, 3) = SupportoRGDZ2

        ' Torsion uses the product of both end torsion factors, like the axial term.
        LocRgdz(4, 4) = RigRotazXi * RigRotazXk * FattForm * g * InerziaX / L
        LocRgdz(10, 4) = -(RigRotazXi * RigRotazXk) * FattForm * g * InerziaX / L

        ' Rotational terms at i for bending about Y. With all factors 1, (5, 5) = 4 and (11, 5) =
        ' 2, both times e*InerziaY/L; with RigRotazYi = 0 both are 0 and end i carries no moment.
        SupportoRGDZ1 = (RigRotazYi * (RigRotazYk + 3 * RigTaglioZi * RigTaglioZk)) * e * InerziaY / L
        SupportoRGDZ2 = (RigRotazYi * RigRotazYk * (3 * RigTaglioZi * RigTaglioZk - 1)) * e * InerziaY / L
        LocRgdz(5, 5) = SupportoRGDZ1
        ' (9, 5) is built from the two rotational terms just computed, (4 + 2)/L = 6
        ' e*InerziaY/L^2 when all factors are 1.
        LocRgdz(9, 5) = (SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(11, 5) = SupportoRGDZ2

        SupportoRGDZ1 = (RigRotazZi * (RigRotazZk + 3 * RigTaglioYi * RigTaglioYk)) * e * InerziaZ / L
        SupportoRGDZ2 = (RigRotazZi * RigRotazZk * (3 * RigTaglioYi * RigTaglioYk - 1)) * e * InerziaZ / L
        LocRgdz(6, 6) = SupportoRGDZ1
        ' Likewise (8, 6) = -(6 + 2)/L = -6 e*InerziaZ/L^2 with all factors 1.
        LocRgdz(8, 6) = -(SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(12, 6) = SupportoRGDZ2

        LocRgdz(7, 7) = RigAxialXi * RigAxialXk * e * Area / L

        ' Reads back (8, 6), so this block must stay after the one that sets it. (8, 8) = -((8, 6)
        ' + SupportoRGDZ2)/L; with all factors 1 that is -(-6 - 6) = 12 e*InerziaZ/L^3.
        SupportoRGDZ1 = LocRgdz(8, 6)
        SupportoRGDZ2 = -3 * RigRotazZk * (1 + RigRotazZi) * RigTaglioYi * RigTaglioYk * e * InerziaZ / L ^ 2
        LocRgdz(8, 8) = -(SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(12, 8) = SupportoRGDZ2

        ' Reads back (9, 5) in the same way; with all factors 1, (9, 9) = (6 + 6)/L = 12
        ' e*InerziaY/L^3.
        SupportoRGDZ1 = LocRgdz(9, 5)
        SupportoRGDZ2 = 3 * RigRotazYk * (1 + RigRotazYi) * RigTaglioZi * RigTaglioZk * e * InerziaY / L ^ 2
        LocRgdz(9, 9) = (SupportoRGDZ1 + SupportoRGDZ2) / L
        LocRgdz(11, 9) = SupportoRGDZ2

        LocRgdz(10, 10) = RigRotazXi * RigRotazXk * FattForm * g * InerziaX / L

        ' (11, 11) mirrors (5, 5) with the i and k rotational factors swapped. All factors 1 give
        ' 4 e*InerziaY/L; RigRotazYi = 0 gives 3.
        SupportoRGDZ2 = (RigRotazYk * (RigRotazYi + 3 * RigTaglioZi * RigTaglioZk)) * e * InerziaY / L
        LocRgdz(11, 11) = SupportoRGDZ2

        ' Z-plane counterpart of (11, 11): 4 e*InerziaZ/L with all factors 1, 3 with RigRotazZi =
        ' 0.
        SupportoRGDZ2 = (RigRotazZk * (RigRotazZi + 3 * RigTaglioYi * RigTaglioYk)) * e * InerziaZ / L
        LocRgdz(12, 12) = SupportoRGDZ2

        'rende simmetrica aggiungendo al triangolo superiore il triangolo inferiore
        For i = 1 To 12
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        Return LocRgdz

    End Function


    'geometria rigidezza e vettore carico elementi Generale
    Public Function MatriceRigidezzaGeneral2(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double, ByVal RigRotazXi As Double, ByVal RigRotazYi As Double, ByVal RigRotazZi As Double, ByVal RigRotazXk As Double, ByVal RigRotazYk As Double, ByVal RigRotazZk As Double)
        ' Stiffness matrix with rotational end factors only. Unlike MatriceRigidezzaGeneral3, the axial and
        ' shear terms are not scaled by end factors.
        Dim i, j As Integer
        Dim LocRgdz(12, 12) As Object

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next

        ' The passed FattForm is ignored here too; torsion uses g*InerziaX/L scaled only by the
        ' two torsion factors.
        FattForm = 1

        LocRgdz(1, 1) = e * Area / L
        ' Translational stiffness is (3 Ri + 3 Rk + 6 Ri Rk) times e*InerziaZ/L^3. That is 12 with
        ' both factors 1, 3 with one of them 0, 0 with both 0, and 4.5 with both 0.5.
        LocRgdz(2, 2) = (3 * RigRotazZi + 3 * RigRotazZk + 6 * RigRotazZi * RigRotazZk) * e * InerziaZ / L ^ 3
        LocRgdz(3, 3) = (3 * RigRotazYi + 3 * RigRotazYk + 6 * RigRotazYi * RigRotazYk) * e * InerziaY / L ^ 3
        LocRgdz(4, 4) = RigRotazXi * RigRotazXk * FattForm * g * InerziaX / L

        ' (5, 3) = -(3 Ri + 3 Ri Rk) times e*InerziaY/L^2: -6 with both factors 1, -3 with Rk = 0,
        ' and 0 with Ri = 0.
        LocRgdz(5, 3) = -(3 * RigRotazYi + 3 * RigRotazYi * RigRotazYk) * e * InerziaY / L ^ 2
        ' (5, 5) = (3 Ri + Ri Rk) times e*InerziaY/L, giving 4, 3 or 0 for the same three cases.
        LocRgdz(5, 5) = (3 * RigRotazYi + RigRotazYi * RigRotazYk) * e * InerziaY / L

        ' Z-plane couplings at i follow the same factor pattern as (5, 3) and (5, 5), with
        ' positive sign on the shear coupling.
        LocRgdz(6, 2) = (3 * RigRotazZi + 3 * RigRotazZi * RigRotazZk) * e * InerziaZ / L ^ 2
        LocRgdz(6, 6) = (3 * RigRotazZi + RigRotazZi * RigRotazZk) * e * InerziaZ / L

        LocRgdz(7, 1) = -e * Area / L
        LocRgdz(7, 7) = e * Area / L

        ' Row 8 entries are the negatives of (2, 2) and (6, 2), so rigid transverse motion
        ' produces no force.
        LocRgdz(8, 2) = -(3 * RigRotazZi + 3 * RigRotazZk + 6 * RigRotazZi * RigRotazZk) * e * InerziaZ / L ^ 3
        LocRgdz(8, 6) = -(3 * RigRotazZi + 3 * RigRotazZi * RigRotazZk) * e * InerziaZ / L ^ 2
        LocRgdz(8, 8) = (3 * RigRotazZi + 3 * RigRotazZk + 6 * RigRotazZi * RigRotazZk) * e * InerziaZ / L ^ 3

        ' Row 9 entries are the negatives of (3, 3) and (5, 3), and (9, 9) equals (3, 3).
        LocRgdz(9, 3) = -(3 * RigRotazYi + 3 * RigRotazYk + 6 * RigRotazYi * RigRotazYk) * e * InerziaY / L ^ 3
        LocRgdz(9, 5) = (3 * RigRotazYi + 3 * RigRotazYi * RigRotazYk) * e * InerziaY / L ^ 2
        LocRgdz(9, 9) = (3 * RigRotazYi + 3 * RigRotazYk + 6 * RigRotazYi * RigRotazYk) * e * InerziaY / L ^ 3

        ' Torsion coupling and end-k torsion stiffness use the same product of factors as (4, 4).
        LocRgdz(10, 4) = -(RigRotazXi * RigRotazXk) * FattForm * g * InerziaX / L
        LocRgdz(10, 10) = RigRotazXi * RigRotazXk * FattForm * g * InerziaX / L

        ' Row 11 uses Rk where row 5 uses Ri. (11, 3) = -(3 Ri Rk + 3 Rk) vanishes when end k is
        ' released and is -3 e*InerziaY/L^2 when only end i is.
        LocRgdz(11, 3) = -(3 * RigRotazYi * RigRotazYk + 3 * RigRotazYk) * e * InerziaY / L ^ 2
        ' Carry-over 2 Ri Rk e*InerziaY/L is nonzero only when both ends carry moment; factors 0.5
        ' and 1 give e*InerziaY/L.
        LocRgdz(11, 5) = 2 * RigRotazYi * RigRotazYk * e * InerziaY / L
        LocRgdz(11, 9) = (3 * RigRotazYi * RigRotazYk + 3 * RigRotazYk) * e * InerziaY / L ^ 2
        ' (11, 11) = (Ri Rk + 3 Rk) e*InerziaY/L: 4 with both factors 1, 3 with Ri = 0, 0 with Rk
        ' = 0.
        LocRgdz(11, 11) = (RigRotazYi * RigRotazYk + 3 * RigRotazYk) * e * InerziaY / L


        ' Z-plane row 12 mirrors row 11 with opposite signs on the shear couplings and the same
        ' rotational pattern.
        LocRgdz(12, 2) = (3 * RigRotazZi * RigRotazZk + 3 * RigRotazZk) * e * InerziaZ / L ^ 2
        LocRgdz(12, 6) = 2 * RigRotazZi * RigRotazZk * e * InerziaZ / L
        LocRgdz(12, 8) = -(3 * RigRotazZi * RigRotazZk + 3 * RigRotazZk) * e * InerziaZ / L ^ 2
        LocRgdz(12, 12) = (RigRotazZi * RigRotazZk + 3 * RigRotazZk) * e * InerziaZ / L

        'rende simmetrica aggiungendo al triangolo superiore il triangolo inferiore
        For i = 1 To 12
            ' Mirrors the lower triangle into the upper; only the lower entries set above matter.
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        Return LocRgdz


    End Function


    'vettore carico elemento trave
    Public Function VettoreCarichiGeneral(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double, ByVal TipoEstremo_i As Integer, ByVal TipoEstremo_k As Integer, ByVal TipoNodo_i As Integer, ByVal TipoNodo_k As Integer)

        ' tipo estremo 0 è con attacco ' 1 è incernierato
        ' tipo estremo 2 : attacco telaio - incernierato libero
        ' tipo estremo 3 : attacco fondazione - incernierato libero
        ' tipo estremo 4 : attacco telaio - incernierato rotaz
        ' tipo estremo 5 : attacco fondazione - incernierato rotaz
        ' tipo estremo 6 : attacco telaio - attacco telaio
        ' tipo estremo 7 : attacco telaio - attacco fondazione


        Dim i As Integer
        ' Indices run 0 to 12; entry 0 is never written and stays Nothing.
        Dim VttLoc(12) As Object

        For i = 1 To 12
            VttLoc(i) = 0.0
        Next

        ' The axial weight component -Peso*L*seny is split between entries 1 and 7 according to
        ' the sign of seny and the TipoNodo pair. For node types 0 and 1 the two entries always
        ' sum to -Peso*L*seny. With Peso = 2, L = 3 and seny = -0.5 the total is 3, or 1.5 at each
        ' end when both node types are 0.
        If seny < 0 Then
            ' With seny < 0, pairs (1, 1) and (0, 1) put all of it on end i, and (1, 0) puts all
            ' of it on end k.
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(1) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                ' Pair (0, 0) halves it. A node type other than 0 or 1 matches none of these
                ' tests, and the entry keeps its initial 0.
                VttLoc(1) = -Peso * L * seny / 2
            End If
        ElseIf seny > 0 Then
            ' With seny > 0, pairs (1, 1) and (1, 0) send it all to end k and (0, 1) sends it all
            ' to end i.
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(1) = 0
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(1) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(1) = -Peso * L * seny / 2
            End If
        Else
            ' When seny = 0 the weight has no axial component, so both axial entries are 0.
            VttLoc(1) = 0
        End If

        ' The Y load per unit length is q = -CarY + Peso*cosy*senx, and the ends are judged with
        ' the Z-bending fixed set. Both fixed or both hinged gives qL/2 at each end; a
        ' fixed–hinged pair puts 5qL/8 on the fixed end and entry 8 takes 3qL/8, so entries 2 and
        ' 8 always sum to qL. With q = -10 and L = 4: -20 each, or -25 and -15.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(2) = (-CarY + Peso * cosy * senx) * L / 2
            Else
                VttLoc(2) = 5 * (-CarY + Peso * cosy * senx) * L / 8
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(2) = 3 * (-CarY + Peso * cosy * senx) * L / 8
            Else
                VttLoc(2) = (-CarY + Peso * cosy * senx) * L / 2
            End If
        End If

        ' Same split for the Z load -CarZ + Peso*cosy*cosx, using the Y-bending fixed set 0, 2, 4,
        ' 6.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(3) = (-CarZ + Peso * cosy * cosx) * L / 2
            Else
                VttLoc(3) = 5 * (-CarZ + Peso * cosy * cosx) * L / 8
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(3) = 3 * (-CarZ + Peso * cosy * cosx) * L / 8
            Else
                VttLoc(3) = (-CarZ + Peso * cosy * cosx) * L / 2
            End If
        End If

        ' With both ends keeping torsion each end takes -CarX*L/2. If only i keeps it, i takes all
        ' of -CarX*L. If i releases it, entry 4 is 0 and entry 10 takes the load when k keeps
        ' torsion.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 3 Or TipoEstremo_i = 4 Or TipoEstremo_i = 7) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 3 Or TipoEstremo_k = 4 Or TipoEstremo_k = 7) Then
                VttLoc(4) = -CarX * L / 2
            Else
                VttLoc(4) = -CarX * L
            End If
        Else
            VttLoc(4) = 0
        End If


        ' Fixed-end moment about Y at i: qL^2/12 with both ends fixed in this plane, qL^2/8 with k
        ' hinged, 0 with i hinged. Here q is CarZ minus the weight share, opposite in sign to the
        ' load in entry 3; with CarZ = 10, Peso = 0 and L = 3 it is 7.5 or 11.25.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(5) = ((CarZ - Peso * cosy * cosx)) * L ^ 2 / 12
            Else
                VttLoc(5) = ((CarZ - Peso * cosy * cosx)) * L ^ 2 / 8
            End If
        Else
            VttLoc(5) = 0
        End If

        ' Moment about Z at i follows the same 1/12, 1/8, 0 rule with the Y load, negated.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(6) = -(CarY - Peso * cosy * senx) * L ^ 2 / 12
            Else
                VttLoc(6) = -(CarY - Peso * cosy * senx) * L ^ 2 / 8
            End If
        Else
            VttLoc(6) = 0
        End If

        ' Entry 7 takes the part of the axial weight that entry 1 did not take, using the same
        ' case table.
        If seny < 0 Then
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(7) = 0
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(7) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny / 2
            End If
        ElseIf seny > 0 Then
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(7) = -Peso * L * seny
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(7) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny / 2
            End If
        Else
            VttLoc(7) = 0
        End If


        ' Entry 8 is the complement of entry 2: 3/8 at k when i is fixed and k hinged, 5/8 when i
        ' is hinged and k fixed.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(8) = (-CarY + Peso * cosy * senx) * L / 2
            Else
                VttLoc(8) = 3 * (-CarY + Peso * cosy * senx) * L / 8
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(8) = 5 * (-CarY + Peso * cosy * senx) * L / 8
            Else
                VttLoc(8) = (-CarY + Peso * cosy * senx) * L / 2
            End If
        End If

        ' Entry 9 is the complement of entry 3 in the same way.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(9) = (-CarZ + Peso * cosy * cosx) * L / 2
            Else
                VttLoc(9) = 3 * (-CarZ + Peso * cosy * cosx) * L / 8
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(9) = 5 * (-CarZ + Peso * cosy * cosx) * L / 8
            Else
                VttLoc(9) = (-CarZ + Peso * cosy * cosx) * L / 2
            End If
        End If

        ' Torsion at k: half when both ends keep it, all when only k does, 0 whenever k releases
        ' it.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 3 Or TipoEstremo_i = 4 Or TipoEstremo_i = 7) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 3 Or TipoEstremo_k = 4 Or TipoEstremo_k = 7) Then
                VttLoc(10) = -CarX * L / 2
            Else
                VttLoc(10) = 0
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 3 Or TipoEstremo_k = 4 Or TipoEstremo_k = 7) Then
                VttLoc(10) = -CarX * L
            Else
                VttLoc(10) = 0
            End If
        End If

        ' Moment about Y at k: -qL^2/12 with both ends fixed, -qL^2/8 with only i hinged, 0
        ' whenever k is hinged.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 4 Or TipoEstremo_i = 6) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(11) = -((CarZ - Peso * cosy * cosx)) * L ^ 2 / 12
            Else
                VttLoc(11) = 0
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 4 Or TipoEstremo_k = 6) Then
                VttLoc(11) = -((CarZ - Peso * cosy * cosx)) * L ^ 2 / 8
            Else
                VttLoc(11) = 0
            End If
        End If


        ' Moment about Z at k: +qL^2/12 or +qL^2/8 by the same rule, 0 whenever k is hinged.
        If (TipoEstremo_i = 0 Or TipoEstremo_i = 2 Or TipoEstremo_i = 3 Or TipoEstremo_i = 5) Then
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(12) = ((CarY - Peso * cosy * senx)) * L ^ 2 / 12
            Else
                VttLoc(12) = 0
            End If
        Else
            If (TipoEstremo_k = 0 Or TipoEstremo_k = 2 Or TipoEstremo_k = 3 Or TipoEstremo_k = 5) Then
                VttLoc(12) = ((CarY - Peso * cosy * senx)) * L ^ 2 / 8
            Else
                VttLoc(12) = 0
            End If
        End If


        ' Returned as Object, a 13-element array with entry 0 unused.
        Return VttLoc

    End Function

    'vettore carico elemento trave
    Public Function VettoreCarichiGeneral3(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal NTerAss As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double, ByVal RigAxialXi As Double, ByVal RigTaglioYi As Double, ByVal RigTaglioZi As Double, ByVal RigRotazXi As Double, ByVal RigRotazYi As Double, ByVal RigRotazZi As Double, ByVal RigAxialXk As Double, ByVal RigTaglioYk As Double, ByVal RigTaglioZk As Double, ByVal RigRotazXk As Double, ByVal RigRotazYk As Double, ByVal RigRotazZk As Double, ByVal TipoNodo_i As Integer, ByVal TipoNodo_k As Integer)

        ' Load vector for partial end fixity, with the factors read as in MatriceRigidezzaGeneral3. In VB
        ' "/" is floating-point division, so 1 / 2 and RigRotazZi / 8 are not truncated.
        Dim i As Integer
        Dim VttLoc(12) As Object

        For i = 1 To 12
            VttLoc(i) = 0.0
        Next

        If seny < 0 Then
            ' For seny < 0 the split ignores the node types. With both axial factors 1 each end
            ' gets half; RigAxialXk = 0 moves it all to i, scaled by RigAxialXi. NTerAss is added
            ' at i and subtracted at entry 7, scaled by both axial factors: NTerAss = 10 with
            ' factors 1 and 0.5 gives +5 and -5.
            VttLoc(1) = (-Peso * L * seny / 2 - Peso * L * seny / 2 * (1 - RigAxialXk)) * RigAxialXi + NTerAss * RigAxialXi * RigAxialXk
        ElseIf seny > 0 Then
            ' For seny > 0 the node types decide the split as in VettoreCarichiGeneral, and the
            ' weight is not scaled by the axial factors.
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(1) = NTerAss * RigAxialXi * RigAxialXk
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(1) = NTerAss * RigAxialXi * RigAxialXk
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny + NTerAss * RigAxialXi * RigAxialXk
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(1) = -Peso * L * seny / 2 + NTerAss * RigAxialXi * RigAxialXk
            End If
        Else
            ' At seny = 0 only the scaled NTerAss term remains.
            VttLoc(1) = NTerAss * RigAxialXi * RigAxialXk
        End If

        ' Share of qL at i is 1 + (Ri/8 - Rk/8 - 1/2)*TYk, times TYi. All factors 1 give 1/2;
        ' RigRotazZi = 1 with RigRotazZk = 0 gives 5/8, and the reverse gives 3/8. RigTaglioYk = 0
        ' sends all of qL to end i, and RigTaglioYi = 0 removes it from end i.
        VttLoc(2) = (1 + (RigRotazZi / 8 - RigRotazZk / 8 - 1 / 2) * RigTaglioYk) * RigTaglioYi * (-CarY + Peso * cosy * senx) * L

        ' Same share formula for the Z load, using the Y-bending rotational factors and the Z
        ' shear factors.
        VttLoc(3) = (1 + (RigRotazYi / 8 - RigRotazYk / 8 - 1 / 2) * RigTaglioZk) * RigTaglioZi * (-CarZ + Peso * cosy * cosx) * L

        ' Torsion share at i is (2 Ri - Ri Rk)/2 of -CarX*L: half with both factors 1, all of it
        ' with Rk = 0, none with Ri = 0.
        VttLoc(4) = (2 * RigRotazXi - RigRotazXi * RigRotazXk) / 2 * -CarX * L


        ' Fixed-end moment factor at i is (Ri/24)(-6 + 8 Rk - 6 TZk + 15 TZi - 9 Rk TZi). All
        ' factors 1 give 2/24 = 1/12; Rk = 0 with shear factors 1 gives 3/24 = 1/8; Ri = 0 gives
        ' 0.
        VttLoc(5) = (RigRotazYi / 24) * (-6 + 8 * RigRotazYk - 6 * RigTaglioZk + 15 * RigTaglioZi - 9 * RigRotazYk * RigTaglioZi) * (CarZ - Peso * cosy * cosx) * L ^ 2

        ' The same factor, built from the Z rotational and Y shear factors, is applied to the
        ' negated Y load.
        VttLoc(6) = (RigRotazZi / 24) * (-6 + 8 * RigRotazZk - 6 * RigTaglioYk + 15 * RigTaglioYi - 9 * RigRotazZk * RigTaglioYi) * -(CarY - Peso * cosy * senx) * L ^ 2

        If seny < 0 Then
            ' Remainder at k for seny < 0: half the weight, plus the half end i did not take when
            ' RigAxialXi < 1, all scaled by RigAxialXk. With both factors 1, entries 1 and 7 sum
            ' to -Peso*L*seny.
            VttLoc(7) = (-Peso * L * seny / 2 - Peso * L * seny / 2 * (1 - RigAxialXi)) * RigAxialXk - NTerAss * RigAxialXi * RigAxialXk
        ElseIf seny > 0 Then
            ' For seny > 0 the node-type table matches VettoreCarichiGeneral, with the scaled
            ' NTerAss subtracted.
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(7) = -Peso * L * seny - NTerAss * RigAxialXi * RigAxialXk
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny - NTerAss * RigAxialXi * RigAxialXk
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(7) = -NTerAss * RigAxialXi * RigAxialXk
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny / 2 - NTerAss * RigAxialXi * RigAxialXk
            End If
        Else
            VttLoc(7) = -NTerAss * RigAxialXi * RigAxialXk
        End If


        ' Complement of entry 2: 1 - (Ri/8 - Rk/8 + 1/2)*TYi, times TYk. With shear factors 1 the
        ' shares are 1/2 + a and 1/2 - a, where a = Ri/8 - Rk/8, so entries 2 and 8 sum to qL for
        ' any rotational factors.
        VttLoc(8) = (1 - (RigRotazZi / 8 - RigRotazZk / 8 + 1 / 2) * RigTaglioYi) * RigTaglioYk * (-CarY + Peso * cosy * senx) * L

        VttLoc(9) = (1 - (RigRotazYi / 8 - RigRotazYk / 8 + 1 / 2) * RigTaglioZi) * RigTaglioZk * (-CarZ + Peso * cosy * cosx) * L

        ' Torsion share at k is (2 Rk - Ri Rk)/2: half with both factors 1, all with Ri = 0, none
        ' with Rk = 0.
        VttLoc(10) = (2 * RigRotazXk - RigRotazXi * RigRotazXk) / 2 * -CarX * L


        ' Mirror of entry 5 with the i and k factors swapped and the load negated; all factors 1
        ' give -qL^2/12.
        VttLoc(11) = (RigRotazYk / 24) * (-6 + 8 * RigRotazYi - 6 * RigTaglioZi + 15 * RigTaglioZk - 9 * RigRotazYi * RigTaglioZk) * -(CarZ - Peso * cosy * cosx) * L ^ 2

        ' Mirror of entry 6 with the i and k factors swapped; all factors 1 give +qL^2/12 of the
        ' Y-derived load.
        VttLoc(12) = (RigRotazZk / 24) * (-6 + 8 * RigRotazZi - 6 * RigTaglioYi + 15 * RigTaglioYk - 9 * RigRotazZi * RigTaglioYk) * (CarY - Peso * cosy * senx) * L ^ 2

        Return VttLoc

    End Function

    'vettore carico elemento trave
    Public Function VettoreCarichiGeneral2(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double, ByVal RigRotazXi As Double, ByVal RigRotazYi As Double, ByVal RigRotazZi As Double, ByVal RigRotazXk As Double, ByVal RigRotazYk As Double, ByVal RigRotazZk As Double, ByVal TipoNodo_i As Integer, ByVal TipoNodo_k As Integer)

        ' Load vector for rotational end factors, matching MatriceRigidezzaGeneral2.
        Dim i As Integer
        Dim VttLoc(12) As Object

        For i = 1 To 12
            VttLoc(i) = 0.0
        Next

        ' The axial weight split is the same case table as in VettoreCarichiGeneral; no axial or
        ' NTerAss terms are involved.
        If seny < 0 Then
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(1) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(1) = -Peso * L * seny / 2
            End If
        ElseIf seny > 0 Then
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(1) = 0
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(1) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(1) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(1) = -Peso * L * seny / 2
            End If
        Else
            VttLoc(1) = 0
        End If

        ' Shares are (1/2 + Ri/8 - Rk/8) of qL at i and (1/2 - Ri/8 + Rk/8) at k, so the pair
        ' always sums to qL. Ri = 1 with Rk = 0 gives 5/8 and 3/8; Ri = Rk = 0.5 gives 1/2 each.
        VttLoc(2) = (1 / 2 + RigRotazZi / 8 - RigRotazZk / 8) * (-CarY + Peso * cosy * senx) * L
        VttLoc(3) = (1 / 2 + RigRotazYi / 8 - RigRotazYk / 8) * (-CarZ + Peso * cosy * cosx) * L

        ' Torsion share (2 Ri - Ri Rk)/2, as in VettoreCarichiGeneral3.
        VttLoc(4) = (2 * RigRotazXi - RigRotazXi * RigRotazXk) / 2 * -CarX * L

        ' Moment factor (3 Ri - Ri Rk)/24: 2/24 = 1/12 with both factors 1, 3/24 = 1/8 with Rk =
        ' 0, 0 with Ri = 0. This is VettoreCarichiGeneral3's factor with the shear factors fixed
        ' at 1.
        VttLoc(5) = (3 * RigRotazYi / 24 - RigRotazYi * RigRotazYk / 24) * (CarZ - Peso * cosy * cosx) * L ^ 2

        VttLoc(6) = (3 * RigRotazZi / 24 - RigRotazZi * RigRotazZk / 24) * -(CarY - Peso * cosy * senx) * L ^ 2

        ' Entry 7 takes the remainder of the axial weight by the same node-type table as entry 1.
        If seny < 0 Then
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(7) = 0
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(7) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny / 2
            End If
        ElseIf seny > 0 Then
            If (TipoNodo_i = 1 And TipoNodo_k = 1) Then
                VttLoc(7) = -Peso * L * seny
            ElseIf (TipoNodo_i = 1 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 1) Then
                VttLoc(7) = 0
            ElseIf (TipoNodo_i = 0 And TipoNodo_k = 0) Then
                VttLoc(7) = -Peso * L * seny / 2
            End If
        Else
            VttLoc(7) = 0
        End If

        ' Complement of entry 2, so the two always sum to qL.
        VttLoc(8) = (1 / 2 - RigRotazZi / 8 + RigRotazZk / 8) * (-CarY + Peso * cosy * senx) * L

        VttLoc(9) = (1 / 2 - RigRotazYi / 8 + RigRotazYk / 8) * (-CarZ + Peso * cosy * cosx) * L

        ' Torsion at k is (2 Rk - Ri Rk)/2 of -CarX*L.
        VttLoc(10) = (2 * RigRotazXk - RigRotazXi * RigRotazXk) / 2 * -CarX * L

        ' End-k moment factor (3 Rk - Ri Rk)/24, with the load negated as in entry 11 of the other
        ' builders.
        VttLoc(11) = (3 * RigRotazYk / 24 - RigRotazYi * RigRotazYk / 24) * -(CarZ - Peso * cosy * cosx) * L ^ 2

        VttLoc(12) = (3 * RigRotazZk / 24 - RigRotazZi * RigRotazZk / 24) * (CarY - Peso * cosy * senx) * L ^ 2

        Return VttLoc

    End Function


    'geometria rigidezza elementi
    Public Function MatriceRigidezzaIncInc(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double)
        Dim i, j As Integer
        Dim LocRgdz(12, 12) As Object

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next
        ' The FattForm argument is ignored; torsion always uses g*InerziaX/L.
        FattForm = 1


        LocRgdz(1, 1) = e * Area / L

        ' Fixed–fixed element: both ends carry all six actions. With e*InerziaZ = 8 and L = 2: (2,
        ' 2) = 12, (6, 2) = 12, (6, 6) = 16 and (12, 6) = 8.
        LocRgdz(2, 2) = 12 * e * InerziaZ / L ^ 3
        LocRgdz(3, 3) = 12 * e * InerziaY / L ^ 3
        LocRgdz(4, 4) = FattForm * g * InerziaX / L
        ' Couplings between rotation about Y and Z displacement are negative at i, while the
        ' Z-plane counterparts (6, 2) and (12, 2) are positive.
        LocRgdz(5, 3) = -6 * e * InerziaY / L ^ 2
        LocRgdz(5, 5) = 4 * e * InerziaY / L
        LocRgdz(6, 2) = 6 * e * InerziaZ / L ^ 2
        LocRgdz(6, 6) = 4 * e * InerziaZ / L

        LocRgdz(7, 1) = -e * Area / L

        LocRgdz(7, 7) = e * Area / L
        LocRgdz(8, 2) = -12 * e * InerziaZ / L ^ 3
        LocRgdz(8, 6) = -6 * e * InerziaZ / L ^ 2
        LocRgdz(8, 8) = 12 * e * InerziaZ / L ^ 3

        LocRgdz(9, 3) = -12 * e * InerziaY / L ^ 3
        LocRgdz(9, 5) = 6 * e * InerziaY / L ^ 2
        LocRgdz(9, 9) = 12 * e * InerziaY / L ^ 3

        LocRgdz(10, 4) = -FattForm * g * InerziaX / L
        LocRgdz(10, 10) = FattForm * g * InerziaX / L

        LocRgdz(11, 3) = -6 * e * InerziaY / L ^ 2
        LocRgdz(11, 5) = 2 * e * InerziaY / L
        LocRgdz(11, 9) = 6 * e * InerziaY / L ^ 2
        LocRgdz(11, 11) = 4 * e * InerziaY / L


        LocRgdz(12, 2) = 6 * e * InerziaZ / L ^ 2
        LocRgdz(12, 6) = 2 * e * InerziaZ / L

        LocRgdz(12, 8) = -6 * e * InerziaZ / L ^ 2
        LocRgdz(12, 12) = 4 * e * InerziaZ / L

        ' Mirrors the lower triangle into the upper, so only row >= column entries are set above.
        For i = 1 To 12
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        Return LocRgdz

    End Function

    ''' <summary>
    ''' The fixed–fixed element with soil terms proportional to Kwink and Base added to some
    ''' diagonal entries.
    ''' </summary>
    Public Function MatriceRigidezzaFondazioni(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Base As Double, ByVal Kwink As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double)
        Dim i, j, n As Integer

        Dim LocRgdz(12, 12) As Object
        Dim Kw As Double

        Dim SupportoRgdzFond_12_9_z As Double
        Dim SupportoRgdzFond_9_9_z As Double
        Dim SupportoRgdzFond_9_5_z As Double
        Dim SupportoRgdzFond_5_5_z As Double
        Dim SupportoRgdzFond_11_11_z As Double

        Kw = Kwink

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next


        SupportoRgdzFond_12_9_z = Base * L * Kw / 2
        SupportoRgdzFond_9_9_z = -Base * L ^ 2 * Kw / 8
        SupportoRgdzFond_9_5_z = Base * L ^ 2 * Kw / 8

        SupportoRgdzFond_12_9_z = Base * L ^ 2 * Kw / 8
        ' The rotational soil term Base*L^3*Kw/3 is added to the rotation-about-Y diagonal at each
        ' end. With Base = 0.5, L = 4 and Kw = 20000 it is about 213333.
        SupportoRgdzFond_5_5_z = Base * L ^ 3 * Kw / 3
        SupportoRgdzFond_11_11_z = Base * L ^ 3 * Kw / 3

        FattForm = 1

        LocRgdz(1, 1) = e * Area / L
        LocRgdz(2, 2) = 12 * e * InerziaZ / L ^ 3
        ' The soil adds Base*L*Kw/2, the soil under half the piece, at each end. With Base = 0.5,
        ' L = 4, Kw = 20000 that adds 20000.
        LocRgdz(3, 3) = 12 * e * InerziaY / L ^ 3 + Base * L * Kw / 2

        ' The torsion diagonal gets Kw*Base^3*L/3 at each end; Base = 0.5, L = 4 and Kw = 20000
        ' give about 3333.
        LocRgdz(4, 4) = FattForm * g * InerziaX / L + Kw * Base ^ 3 * L / 3

        ' Off-diagonal entries are the plain fixed–fixed values. Only the diagonals at 3, 4, 5, 9,
        ' 10, 11 get soil terms; bending about Z (entries 2, 6, 8, 12) gets none.
        LocRgdz(5, 3) = -6 * e * InerziaY / L ^ 2
        LocRgdz(5, 5) = 4 * e * InerziaY / L + SupportoRgdzFond_5_5_z

        LocRgdz(6, 2) = 6 * e * InerziaZ / L ^ 2
        LocRgdz(6, 6) = 4 * e * InerziaZ / L

        LocRgdz(7, 1) = -e * Area / L
        LocRgdz(7, 7) = e * Area / L

        LocRgdz(8, 2) = -12 * e * InerziaZ / L ^ 3
        LocRgdz(8, 6) = -6 * e * InerziaZ / L ^ 2
        LocRgdz(8, 8) = 12 * e * InerziaZ / L ^ 3
        LocRgdz(9, 3) = -12 * e * InerziaY / L ^ 3
        LocRgdz(9, 5) = 6 * e * InerziaY / L ^ 2

        LocRgdz(9, 9) = 12 * e * InerziaY / L ^ 3 + Base * L * Kw / 2

        LocRgdz(10, 4) = -FattForm * g * InerziaX / L
        LocRgdz(10, 10) = FattForm * g * InerziaX / L + Kw * Base ^ 3 * L / 3

        LocRgdz(11, 3) = -6 * e * InerziaY / L ^ 2
        LocRgdz(11, 5) = 2 * e * InerziaY / L
        LocRgdz(11, 9) = 6 * e * InerziaY / L ^ 2
        LocRgdz(11, 11) = 4 * e * InerziaY / L + SupportoRgdzFond_11_11_z

        LocRgdz(12, 2) = 6 * e * InerziaZ / L ^ 2
        LocRgdz(12, 6) = 2 * e * InerziaZ / L

        LocRgdz(12, 8) = -6 * e * InerziaZ / L ^ 2
        LocRgdz(12, 12) = 4 * e * InerziaZ / L


        ' Same mirroring step, using n as the row index.
        For n = 1 To 12
            For j = n + 1 To 12
                LocRgdz(n, j) = LocRgdz(j, n)
            Next
        Next

        Return LocRgdz

    End Function


    ' geometria rigidezza aste caricate uniformemente
    Public Function MatriceRigidezzaCernCern(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double)
        Dim i, j As Integer
        Dim LocRgdz(12, 12) As Object

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next

        ' The passed FattForm is ignored; torsion is not used in this matrix anyway.
        FattForm = 1

        ' Only axial terms are set. Both ends are hinged in both planes and torsion is released,
        ' so bending and torsion rows stay zero and the element carries axial force only.
        LocRgdz(1, 1) = e * Area / L
        LocRgdz(7, 1) = -e * Area / L
        LocRgdz(7, 7) = e * Area / L

        For i = 1 To 12
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        Return LocRgdz

    End Function


    Public Function MatriceRigidezzaCernInc(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double)
        Dim i, j As Integer
        Dim LocRgdz(12, 12) As Object

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next

        FattForm = 1

        ' Hinge at i, fixed at k: transverse stiffness is 3 e*I/L^3 in each plane, rotational
        ' stiffness exists only at k (rows 11 and 12), and torsion is 0.
        LocRgdz(1, 1) = e * Area / L

        LocRgdz(2, 2) = 3 * e * InerziaZ / L ^ 3
        LocRgdz(3, 3) = 3 * e * InerziaY / L ^ 3

        LocRgdz(7, 1) = -e * Area / L
        LocRgdz(7, 7) = e * Area / L
        LocRgdz(8, 2) = -3 * e * InerziaZ / L ^ 3

        LocRgdz(8, 8) = 3 * e * InerziaZ / L ^ 3
        LocRgdz(9, 3) = -3 * e * InerziaY / L ^ 3

        LocRgdz(9, 9) = 3 * e * InerziaY / L ^ 3

        ' Rows 5 and 6 stay zero because hinged end i has no rotational stiffness. With e*InerziaY
        ' = 8 and L = 2: (3, 3) = 3, (11, 3) = -6, (11, 11) = 12.
        LocRgdz(11, 3) = -3 * e * InerziaY / L ^ 2
        LocRgdz(11, 9) = 3 * e * InerziaY / L ^ 2
        LocRgdz(11, 11) = 3 * e * InerziaY / L


        LocRgdz(12, 2) = 3 * e * InerziaZ / L ^ 2
        LocRgdz(12, 8) = -3 * e * InerziaZ / L ^ 2
        LocRgdz(12, 12) = 3 * e * InerziaZ / L


        For i = 1 To 12
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        Return LocRgdz


    End Function



    ''' <summary>
    ''' Fixed at end i, hinge at end k. This mirrors MatriceRigidezzaCernInc, and torsion stays 0.
    ''' </summary>
    Public Function MatriceRigidezzaIncCern(ByVal L As Double, ByVal g As Double, ByVal e As Double, ByVal Area As Double, ByVal InerziaX As Double, ByVal InerziaY As Double, ByVal InerziaZ As Double, ByVal FattForm As Double)
        Dim i, j As Integer
        Dim LocRgdz(12, 12) As Object

        For i = 1 To 12
            For j = 1 To 12
                LocRgdz(i, j) = 0.0
            Next
        Next

        FattForm = 1

        LocRgdz(1, 1) = e * Area / L

        LocRgdz(2, 2) = 3 * e * InerziaZ / L ^ 3
        LocRgdz(3, 3) = 3 * e * InerziaY / L ^ 3

        ' Rotational terms sit in rows 5 and 6 for end i; with e*InerziaY = 8 and L = 2, (5, 3) =
        ' -6 and (5, 5) = 12.
        LocRgdz(5, 3) = -3 * e * InerziaY / L ^ 2
        LocRgdz(5, 5) = 3 * e * InerziaY / L

        LocRgdz(6, 2) = 3 * e * InerziaZ / L ^ 2
        LocRgdz(6, 6) = 3 * e * InerziaZ / L

        LocRgdz(7, 1) = -e * Area / L
        LocRgdz(7, 7) = e * Area / L

        ' Rows 11 and 12 are never written and keep their initial 0.
        LocRgdz(8, 2) = -3 * e * InerziaZ / L ^ 3
        LocRgdz(8, 6) = -3 * e * InerziaZ / L ^ 2
        LocRgdz(8, 8) = 3 * e * InerziaZ / L ^ 3

        LocRgdz(9, 3) = -3 * e * InerziaY / L ^ 3
        LocRgdz(9, 5) = 3 * e * InerziaY / L ^ 2
        LocRgdz(9, 9) = 3 * e * InerziaY / L ^ 3


        For i = 1 To 12
            For j = i + 1 To 12
                LocRgdz(i, j) = LocRgdz(j, i)
            Next
        Next

        Return LocRgdz

    End Function

    ' vettore delle forze di piano NtnAst aste non caricate assialmente
    Public Function VettoreCarichiIncInc(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal NTerAss As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double)


        ' Fixed-fixed end loads. With seny <= 0 the axial weight goes to end i, and with seny >= 0
        ' to end k. At seny = 0 the ends get only NTerAss, +NTerAss at i and -NTerAss at k, because
        ' the weight term is zero.
        Dim i As Integer
        Dim Vtt(12) As Object

        For i = 1 To 12
            Vtt(i) = 0.0
        Next

        If (seny) <= (0) Then
            ' NTerAss enters with opposite signs at the two ends, giving a self-balanced axial
            ' pair on top of the weight.
            Vtt(1) = -Peso * L * seny + NTerAss
        Else
            Vtt(1) = NTerAss
        End If

        ' Each end takes half the transverse load; q = -10 and L = 4 give -20 at each end.
        Vtt(2) = (-CarY + Peso * cosy * senx) * L / 2
        Vtt(3) = (-CarZ + Peso * cosy * cosx) * L / 2
        ' Each end takes half the torsion load, -CarX*L/2.
        Vtt(4) = -CarX * L / 2
        ' Fixed-end moments qL^2/12 with opposite signs at the two ends; CarZ = 10, Peso = 0 and L
        ' = 3 give 7.5 at i and -7.5 at k.
        Vtt(5) = ((CarZ - Peso * cosy * cosx)) * L ^ 2 / 12
        Vtt(6) = -(CarY - Peso * cosy * senx) * L ^ 2 / 12

        If (seny) >= (0) Then
            Vtt(7) = -Peso * L * seny - NTerAss
        Else
            Vtt(7) = -NTerAss
        End If

        Vtt(8) = (-CarY + Peso * cosy * senx) * L / 2
        Vtt(9) = (-CarZ + Peso * cosy * cosx) * L / 2
        Vtt(10) = -CarX * L / 2
        Vtt(11) = -((CarZ - Peso * cosy * cosx)) * L ^ 2 / 12
        Vtt(12) = ((CarY - Peso * cosy * senx)) * L ^ 2 / 12

        Return Vtt

    End Function


    ' vettore delle forze elementi cerniera-cerniera
    Public Function VettoreCarichiCernCern(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double)

        Dim i As Integer
        Dim VltLoc(12) As Object

        For i = 1 To 12
            VltLoc(i) = 0.0
        Next

        ' The axial weight goes wholly to end i when seny < 0 and wholly to end k when seny > 0;
        ' at seny = 0 neither end gets any.
        If (seny < 0) Then
            VltLoc(1) = -Peso * L * seny
        Else
            VltLoc(1) = 0.0
        End If

        ' With both ends hinged, each end takes half the transverse load.
        VltLoc(2) = (-CarY + Peso * cosy * senx) * L / 2
        VltLoc(3) = (-CarZ + Peso * cosy * cosx) * L / 2

        ' With both ends released, the result has no torsion or moment entries, and CarX does not
        ' appear in it.
        VltLoc(4) = 0
        VltLoc(5) = 0
        VltLoc(6) = 0
        If (seny > 0) Then
            VltLoc(7) = -Peso * L * seny
        Else
            VltLoc(7) = 0
        End If

        VltLoc(8) = (-CarY + Peso * cosy * senx) * L / 2
        VltLoc(9) = (-CarZ + Peso * cosy * cosx) * L / 2
        VltLoc(10) = 0.0
        VltLoc(11) = 0.0
        VltLoc(12) = 0.0
        Return VltLoc

    End Function

    ' vettore delle forze elementi incerniera-cerniera
    Public Function VettoreCarichiIncCern(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double)

        Dim i As Integer
        Dim VltLoc(12) As Object

        For i = 1 To 12
            VltLoc(i) = 0.0
        Next


        If seny < 0 Then
            VltLoc(1) = -Peso * L * seny
        Else
            VltLoc(1) = 0.0
        End If

        ' 5/8 of the transverse load goes to fixed end i and 3/8 to hinged end k; q = -8 and L = 2
        ' give -10 and -6.
        VltLoc(2) = 5 * (-CarY + Peso * cosy * senx) * L / 8
        VltLoc(3) = 5 * (-CarZ + Peso * cosy * cosx) * L / 8

        ' All torsion load goes to end i, since end k releases twist.
        VltLoc(4) = -CarX * L
        ' The fixed-end moment qL^2/8 appears at i only; entries 11 and 12 stay 0 at the hinge.
        VltLoc(5) = ((CarZ - Peso * cosy * cosx)) * L ^ 2 / 8
        VltLoc(6) = -(CarY - Peso * cosy * senx) * L ^ 2 / 8
        If seny > 0 Then
            VltLoc(7) = -Peso * L * seny
        Else
            VltLoc(7) = 0.0
        End If

        VltLoc(8) = 3 * (-CarY + Peso * cosy * senx) * L / 8
        VltLoc(9) = 3 * (-CarZ + Peso * cosy * cosx) * L / 8

        VltLoc(10) = 0.0
        VltLoc(11) = 0.0
        VltLoc(12) = 0.0

        Return VltLoc

    End Function

    ' vettore delle forze elementi cerniera-incastro
    Public Function VettoreCarichiCernInc(ByVal L As Double, ByVal CarX As Double, ByVal CarY As Double, ByVal CarZ As Double, ByVal Peso As Double, ByVal seny As Double, ByVal cosy As Double, ByVal senx As Double, ByVal cosx As Double)

        Dim i As Integer
        Dim VltLoc(12) As Object

        For i = 1 To 12
            VltLoc(i) = 0.0
        Next

        If seny < 0 Then
            VltLoc(1) = -Peso * L * seny
        Else
            VltLoc(1) = 0.0
        End If

        ' Mirror of VettoreCarichiIncCern: 3/8 of the transverse load at hinged end i, 5/8 at
        ' fixed end k.
        VltLoc(2) = 3 * (-CarY + Peso * cosy * senx) * L / 8
        VltLoc(3) = 3 * (-CarZ + Peso * cosy * cosx) * L / 8

        ' Hinged end i gets no torsion or moments.
        VltLoc(4) = 0.0
        VltLoc(5) = 0.0
        VltLoc(6) = 0.0
        If seny > 0 Then
            VltLoc(7) = -Peso * L * seny
        Else
            VltLoc(7) = 0.0
        End If

        VltLoc(8) = 5 * (-CarY + Peso * cosy * senx) * L / 8
        VltLoc(9) = 5 * (-CarZ + Peso * cosy * cosx) * L / 8
        ' All torsion load and the qL^2/8 moments go to fixed end k.
        VltLoc(10) = -CarX * L
        VltLoc(11) = -((CarZ - Peso * cosy * cosx)) * L ^ 2 / 8
        VltLoc(12) = ((CarY - Peso * cosy * senx)) * L ^ 2 / 8

        Return VltLoc

    End Function



End Module
