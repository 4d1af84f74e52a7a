''' <summary>
''' Converts power readings between units using dBm as the common hub. ToDBM maps a unit into dBm,
''' FromDBM maps dBm out, and FromTo chains the two. The volt cases assume a 50 ohm load. A unit
''' with no Case falls out of the Select without a Return, so the function gives the Double default
''' of 0.
''' </summary>
Module UnitsConversion
    ' This is a multi points unit conversion module.

    Public Function ToDBM(ByVal val As Double, ByVal units As LB2_Declarations.PWR_UNITS) As Double

        Select Case units
            Case LB2_Declarations.PWR_UNITS.DBM ' measured values as seen by sensor/be.
                Return val
            Case LB2_Declarations.PWR_UNITS.DBW
                Return val + 30
            Case LB2_Declarations.PWR_UNITS.DBKW
                Return val + 60
            Case LB2_Declarations.PWR_UNITS.DBUV
                Return val - 106.9897
            Case LB2_Declarations.PWR_UNITS.DBMV
                Return val - 46.99
            Case LB2_Declarations.PWR_UNITS.DBV
                ' The DBV offset matches the V case below: 1 V across 50 ohms gives about 13.01
                ' dBm.
                Return val + 13.01
            Case LB2_Declarations.PWR_UNITS.W
                ' Watts are divided by 0.001 to get milliwatts, so 1 W gives 30 dBm; zero or
                ' negative watts make Log10 return -Infinity or NaN.
                Return 10 * Math.Log10((val) / 0.001)
            Case LB2_Declarations.PWR_UNITS.V
                ' V squared over 50 ohms gives watts, then milliwatts; for example, 1 V gives 20
                ' mW, about 13.01 dBm.
                Return 10 * Math.Log10((val * val) / 50 / 0.001)
            Case LB2_Declarations.PWR_UNITS.DBREL
                ' DBREL passes through unchanged, the same as dBm.
                Return val
        End Select

    End Function


    Public Function FromDBM(ByVal val As Double, ByVal units As LB2_Declarations.PWR_UNITS) As Double

        Select Case units
            Case LB2_Declarations.PWR_UNITS.DBM ' measured values as seen by sensor/be.
                Return val
            Case LB2_Declarations.PWR_UNITS.DBW
                Return val - 30
            Case LB2_Declarations.PWR_UNITS.DBKW
                Return val - 60
            Case LB2_Declarations.PWR_UNITS.DBUV
                Return val + 106.9897
            Case LB2_Declarations.PWR_UNITS.DBMV
                Return val + 46.99
            Case LB2_Declarations.PWR_UNITS.DBV
                Return val - 13.01
            Case LB2_Declarations.PWR_UNITS.W
                ' This is the inverse of the W case: 30 dBm gives 0.001 * 10^3 = 1 W.
                Return 0.001 * (10 ^ (val / 10))
            Case LB2_Declarations.PWR_UNITS.V
                ' 0.05 equals 50 ohms times 0.001 W per mW, so V = sqrt(50 * watts); 13.01 dBm
                ' gives about 1 V.
                Return Math.Sqrt(0.05 * (10 ^ (val / 10)))
            Case LB2_Declarations.PWR_UNITS.DBREL
                Return val
        End Select

    End Function

    Public Function FromTo(ByVal fromVal As Double, ByVal fromUnits As LB2_Declarations.PWR_UNITS, _
                                 ByVal toUnits As LB2_Declarations.PWR_UNITS) As Double
        Dim dBm As Double

        ' Routing through dBm means each unit needs only one entry in each table; for example, 1 W
        ' to DBW gives ToDBM = 30, and FromDBM then subtracts 30 to give 0.
        dBm = ToDBM(fromVal, fromUnits)
        Return FromDBM(dBm, toUnits)

    End Function

End Module
