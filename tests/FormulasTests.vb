''' <summary>
''' The branches of ApparentResistivityFormulas: far from the boundary each layout reads the
''' medium it stands in, and where the boundary crosses an electrode the curve does not jump.
''' </summary>
Module FormulasTests
    Const R1 As Double = 40, R2 As Double = 100, Eps As Double = 0.000001

    Public Sub EachLayoutReadsTheMediumItStandsIn()
        ' r1 lies left of the boundary, so a boundary far to the right leaves the array in r1.
        Check.Near(R1, ApparentResistivityFormulas.SepFour(100, 20, 0, R1, R2, 10000000), 0.001, "SepFour in r1")
        Check.Near(R2, ApparentResistivityFormulas.SepFour(100, 20, 0, R1, R2, -10000000), 0.001, "SepFour in r2")
        Check.Near(R1, ApparentResistivityFormulas.SepThree(100, 20, 0, R1, R2, 10000000), 0.001, "SepThree in r1")
        Check.Near(R2, ApparentResistivityFormulas.SepThree(100, 20, 0, R1, R2, -10000000), 0.001, "SepThree in r2")
        Check.Near(R1, ApparentResistivityFormulas.SepTwo(100, 0, R1, R2, 10000000), 0.001, "SepTwo in r1")
        Check.Near(R2, ApparentResistivityFormulas.SepTwo(100, 0, R1, R2, -10000000), 0.001, "SepTwo in r2")
        ' Between A and M of the potential layout the value is 2·r1·r2 / (r1 + r2).
        Check.Near(2 * R1 * R2 / (R1 + R2), ApparentResistivityFormulas.SepTwo(100, 0, R1, R2, -50), 0.000001, "SepTwo between A and M")
    End Sub

    Public Sub SchlumbergerGivesTheMeanAtTheCentre()
        Check.Near((R1 + R2) / 2, ApparentResistivityFormulas.SepFour(100, 20, 0, R1, R2, 0), 0.000001, "centre")
    End Sub

    Public Sub CurvesDoNotJumpWhereTheBoundaryCrossesAnElectrode()
        ' Schlumberger centred at 0 with AB 100 and MN 20: A -50, M -10, N 10, B 50.
        For Each x In {-50.0, -10.0, 10.0, 50.0}
            Check.Near(ApparentResistivityFormulas.SepFour(100, 20, 0, R1, R2, x - Eps),
                       ApparentResistivityFormulas.SepFour(100, 20, 0, R1, R2, x + Eps), 0.001, "SepFour at " & x)
        Next
        ' Three-electrode with MN centred at 0, AM 100 and MN 20: A lies at -110.
        Check.Near(ApparentResistivityFormulas.SepThree(100, 20, 0, R1, R2, -110 - Eps),
                   ApparentResistivityFormulas.SepThree(100, 20, 0, R1, R2, -110 + Eps), 0.001, "SepThree at A")
        ' Potential layout with M at 0 and AM 100: A lies at -100.
        For Each x In {-100.0, 0.0}
            Check.Near(ApparentResistivityFormulas.SepTwo(100, 0, R1, R2, x - Eps),
                       ApparentResistivityFormulas.SepTwo(100, 0, R1, R2, x + Eps), 0.001, "SepTwo at " & x)
        Next
    End Sub
End Module
