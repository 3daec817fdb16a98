''' <summary>
''' Computes apparent resistivity rk over a vertical contact at Xgr, with electrodes left of it in
''' resistivity r1 and right of it in r2, for a symmetric four-electrode array, a three-electrode
''' AMN array and a two-electrode AM array centred at Xpk. Each function derives k and the electrode
''' positions, then picks one formula by where Xgr lies among the electrodes; the functions share no
''' state.
''' </summary>
Module ApparentResistivityFormulas
    Public Function SepFour(ByVal AB As Double, MN As Double, Xpk As Double, r1 As Double, r2 As Double, Xgr As Double) As Double
        Dim rk As Double
        Dim l As Double
        Dim k As Double
        Dim xab1 As Double
        Dim xab2 As Double
        Dim xmn1 As Double
        Dim xmn2 As Double
        Dim Psi1 As Double
        Dim Psi2 As Double


        l = Math.Abs(Xgr - Xpk)
        ' For positive resistivities k lies in (-1, 1) and (1 + k)/(1 - k) equals r2/r1, so r1
        ' times it is r2; r1 = 100, r2 = 300 gives k = 0.5 and factor 3.
        k = (r2 - r1) / (r2 + r1)
        xab1 = Xpk - AB / 2
        xab2 = Xpk + AB / 2
        xmn1 = Xpk - MN / 2
        xmn2 = Xpk + MN / 2

        '#AB#<Xgr#
        If Xgr >= xab2 Then
            ' Contact right of B: both fractions vanish as l grows, so rk tends to r1.
            rk = r1 * (1 + k / 2 * (AB ^ 2 - MN ^ 2) _
                     * (1 / ((4 * l - AB) ^ 2 - MN ^ 2) - 1 / ((4 * l + AB) ^ 2 - MN ^ 2)))
        End If

        '#xab1<Xgr#MN#
        If Xgr < xab2 And Xgr >= xmn2 Then
            rk = r1 * (1 + k / 2 * (1 - (AB ^ 2 - MN ^ 2) / ((4 * l + AB) ^ 2 - MN ^ 2)))
        End If

        '#MN<Xgr<xmn1#
        If Xgr < xmn2 And Xgr > xmn1 Then
            ' Boundary between M and N: with l = 0 this gives rk = (r1 + r2) / 2.
            ' Here l is signed, positive towards N.
            l = Xgr - Xpk
            ' At l = 0 with k = 0.5: Psi1 = 0.5, Psi2 = 1.5.
            Psi1 = 0.5 * (1 - ((k * 2 * l * (AB - MN)) / (MN * (4 * l + AB + MN))))

            Psi2 = 0.5 * ((1 + k) / (1 - k)) _
                   * (1 - ((k * 2 * l * (AB - MN)) / (MN * (AB + MN - 4 * l))))
            rk = r1 * (Psi1 + Psi2)
        End If

        '#AMN#<Xgr#
        If Xgr <= xmn1 And Xgr >= xab1 Then
            rk = r1 * ((1 + k) / (1 - k)) * (1 - k / 2 * (1 - (AB ^ 2 - MN ^ 2) / ((4 * l + AB) ^ 2 - MN ^ 2)))
        End If

        '#Xgr<AB#
        If Xgr < xab1 Then
            ' Mirror of the first case scaled to r2, tending to r2 far from the contact.
            rk = r1 * ((1 + k) / (1 - k)) * (1 - k / 2 * (AB ^ 2 - MN ^ 2) _
             * (1 / ((4 * l - AB) ^ 2 - MN ^ 2) - 1 / ((4 * l + AB) ^ 2 - MN ^ 2)))
        End If

        Return rk
    End Function

    Public Function SepThree(ByVal AM As Double, MN As Double, Xpk As Double, r1 As Double, r2 As Double, Xgr As Double) As Double

        Dim rk As Double
        Dim k As Double
        Dim l As Double
        Dim kp As Double

        k = (r2 - r1) / (r2 + r1)
        kp = (r1 - r2) / (r1 + r2)
        Dim xab1 As Double
        xab1 = Xpk - AM - MN / 2
        Dim xmn1 As Double
        xmn1 = Xpk - MN / 2
        Dim xmn2 As Double
        xmn2 = Xpk + MN / 2

        Dim MO As Double
        MO = Math.Abs(AM + MN / 2)
        l = Math.Abs(Xgr - xab1)

        '#mn#<x<=#
        If Xgr >= xmn2 Then
            ' l runs from A; for k > 0 rk dips below r1 and recovers as the contact moves away.
            rk = r1 * (1 - k * MO ^ 2 / (2 * l - MO) ^ 2)
        End If

        '#mn<Xgr<#
        If Xgr < xmn2 And Xgr > xmn1 Then
            ' Equals 2 r1 r2 / (r1 + r2), e.g. 150 for r1 = 100, r2 = 300.
            rk = r1 * (1 + k)
        End If

        '#Xgr<=mn#amn#
        If Xgr >= xab1 And Xgr <= xmn1 Then
            rk = r1 * (1 + k)
        End If
        '#Xgr<amn#
        If Xgr < xab1 Then
            ' kp equals -k, so this tends to r2 far left of A.
            rk = r2 * (1 + kp * MO ^ 2 / (2 * l + MO) ^ 2)
        End If
        '*******************************************************************

        Return rk

    End Function

    Public Function SepTwo(ByVal AM As Double, Xpk As Double, r1 As Double, r2 As Double, Xgr As Double) As Double
        Dim rk As Double
        Dim k As Double
        Dim l As Double
        Dim kp As Double
        k = (r2 - r1) / (r2 + r1)
        kp = (r1 - r2) / (r1 + r2)

        Dim Xab As Double
        Xab = Xpk - AM
        Dim Xmn As Double
        Xmn = Xpk
        Dim MO As Double
        MO = AM
        l = Math.Abs(Xgr - Xab)

        '#MN#<X<=#
        If Xgr >= Xmn Then
            rk = r1 * (1 + k * Math.Abs(MO / (2 * l - MO)))
        End If
        '#Xab#<Xgr<Xmn#
        If Xgr < Xmn And Xgr >= Xab Then
            rk = r2 * (1 - k)
        End If
        '#Xgr<Xab#

        If Xgr < Xab Then
            rk = r2 * (1 + kp * Math.Abs(MO / (2 * l + MO)))
        End If

        Return rk

    End Function
End Module
