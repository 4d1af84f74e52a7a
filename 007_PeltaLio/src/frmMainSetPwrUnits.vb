' Switches the power units shown for the connected device. The chosen unit is sent to the device
' first. Then every unit-dependent control is rebuilt: the check marks in three groups of unit
' items, the btnPwr label, the reference-level controls and the lgAnalog gauge scale. The dB
' scales are shifted by the combined offset, response and duty-cycle correction, rounded to 5 dB.
' The watts and volts scales pick a full-scale value and SI prefix from that correction in 10 dB
' steps. Each device call is made between PauseMeasurements and ResumeMeasurements on a controller
' given gblSysMeasMtx; the relative case also turns limit checking off and rebases the stored CW
' or pulse reference values.
Partial Public Class frmMain
   Inherits System.Windows.Forms.Form


   ' Initialize display power units.
   Private Sub SetPwrUnits(ByVal pwrUnits As DSP_UNITS)
      ' Reads form fields that must already hold current values: blnOffsetEnabled, dbOffSet,
      ' blnResponseEnabled, dblFrequency, dblDutyCyclePerCent, currDevNet, MeasMode and the latest
      ' reading fields. offsetOld, cwRefUnits and plsRefUnits are used only by the relative
      ' branch, where they carry the stored reference values and the units those values are
      ' expressed in.
      Dim offset As Double
      Dim offsetOld As Double
      Dim response As Double
      Dim dcCorrFactor As Double
      Dim option476Cor As Double
      Dim lRet As Long
      ' Declared Object, so the arithmetic and comparisons on it below are late-bound; it holds
      ' the Double produced on the next assignment to it.
      Dim varGaugeLimit As Object
      Dim mChangeAttributeController As CChangeAttributeController
      Dim cwRefUnits As PWR_UNITS
      Dim plsRefUnits As PWR_UNITS

      ' IIf evaluates both of its value arguments before choosing one, so InterpRespCorr and the
      ' logarithm on the following lines run even when their feature is off; only the chosen
      ' result is kept.
      offset = IIf(blnOffsetEnabled, dbOffSet, 0) ' Amount of offset needed
      response = IIf(blnResponseEnabled, InterpRespCorr(dblFrequency), 0) ' Amount of response correction
      ' Duty-cycle correction in dB. At 10 percent duty, Log10(0.1) = -1, so the result is
      ' Abs(-10) = 10 dB; 50 percent gives about 3.01 dB. Math.Abs makes the value positive for
      ' any duty below 100 percent.
      dcCorrFactor = IIf(mnuDCEnabled.Checked, Math.Abs(10 * Math.Log10(dblDutyCyclePerCent / 100)), 0) ' Duty cycle correction
      ' For model LB478A, only the lower end of each absolute dB scale is raised by 40 dB. The
      ' upper ends, the watts, volts and relative scales never use this value.
      option476Cor = IIf(ModelAndOption.Model = MODEL_NUMBER.LB478A, 40, 0)
      ' Total correction rounded to the nearest 5 dB; Math.Round rounds halves to even by default.
      ' Example: offset 20, response 0.7 and duty 3.01 give 23.71; 23.71/5 = 4.742, which rounds
      ' to 5, so the result is 25. A total of 12.5 gives 2.5, which rounds to 2, so the result is
      ' 10. Because the result is a multiple of 5, the tens-step code in the watts and volts cases
      ' only ever sees remainders of 0 or 5.
      varGaugeLimit = Math.Round((offset + response + dcCorrFactor) / 5) * 5
      ' A new controller is built on each call and given gblSysMeasMtx and this form before any
      ' PauseMeasurements call. Every device call in this method sits between a PauseMeasurements
      ' and a ResumeMeasurements on this controller.
      mChangeAttributeController = New CChangeAttributeController
      mChangeAttributeController.lclSystemMtx = gblSysMeasMtx
      'Added this offset to account for the change from average to rms count.
      unitsChangedCntr = 5
      '-Correct the  amount of time waited (because of average to rms change) in order to prevent the:
      'dB measurement value error....
      'It looks like the measurement value error still shows for some cases. (this is a really
      'low probability event:  "it occurs only occasionally")


      mChangeAttributeController.lclSystemMtx = gblSysMeasMtx
      mChangeAttributeController.myFrmMain = Me
      mChangeAttributeController.PauseMeasurements()
      ' The device at currDevNet.DeviceAddress is switched before any local control changes; the
      ' status in lRet does not alter the path taken below.
      lRet = LB_SetMeasurementPowerUnits(currDevNet.DeviceAddress, pwrUnits)
      mChangeAttributeController.ResumeMeasurements()

      ' Set before the Select Case, so it holds the requested value even when no case matches.
      ' Each case assigns its own matching value again, and the relative branch later passes this
      ' field to LB_GetMeasurementPowerUnits.
      displayPwrUnits = pwrUnits 'Set display units

      ' Clears all three groups of unit items (the ts, tsmi and mnuPwrUnits names) so that, after
      ' the Select Case, only the chosen unit's three items end up checked.
      tsDBM.Checked = False
      tsDBW.Checked = False
      tsDBKW.Checked = False
      tsDBUV.Checked = False
      tsDBMV.Checked = False
      tsDBV.Checked = False
      tsdBRel.Checked = False
      tsV.Checked = False
      tsW.Checked = False
      tsmidBm.Checked = False
      tsmidBW.Checked = False
      tsmidBKW.Checked = False
      tsmidbuV.Checked = False
      tsmidbmV.Checked = False
      tsmidbV.Checked = False
      tsmidbRelative.Checked = False
      tsmiVolts.Checked = False
      tsmiWatts.Checked = False
      mnuPwrUnitsdBm.Checked = False
      mnuPwrUnitsdBW.Checked = False
      mnuPwrUnitsdBkW.Checked = False
      mnuPwrUnitsdBuV.Checked = False
      mnuPwrUnitsdBmV.Checked = False
      mnuPwrUnitsdBV.Checked = False
      mnuPwrUnitsdBRel.Checked = False
      mnuPwrUnitsVolts.Checked = False
      mnuPwrUnitsWatts.Checked = False

      ' Clears any SI prefix left by an earlier watts or volts selection. The dB and relative
      ' cases never set a prefix, so without this line their scales would keep a stale one.
      lgAnalog.NotationUnitPrefix = ""

      ' Each case checks its three items, labels btnPwr, sets the reference-level controls and
      ' rescales lgAnalog. A value matching no case leaves every unit item unchecked and the gauge
      ' unchanged apart from the cleared prefix.
      Select Case pwrUnits
         Case DSP_UNITS.DBM
            mnuPwrUnitsdBm.Checked = True
            tsDBM.Checked = True
            tsmidBm.Checked = True
            btnPwr.Text = "dBm"
            displayPwrUnits = DSP_UNITS.DBM 'Set display units
            ' Absolute units show image 28 on btnSetRef and disable btnSetRefLevel, with
            ' mnuSetRef's check mirroring that enabled state; only the relative case uses image 29
            ' and enables it.
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' The dBm scale spans 103 dB, from -80 to 23, with both ends shifted by the rounded
               ' correction and the lower end also raised by the model term. Example:
               ' varGaugeLimit 25 on an LB478A gives -80+25+40 = -15 up to 23+25 = 48.
               .SetGaugeLimits(-80 + varGaugeLimit + option476Cor, 23 + varGaugeLimit)
               .NotationUnits = "dBm"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

         Case DSP_UNITS.DBW
            mnuPwrUnitsdBW.Checked = True
            tsDBW.Checked = True
            tsmidBW.Checked = True
            btnPwr.Text = "dBW"
            displayPwrUnits = DSP_UNITS.DBW 'Set display units
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' The dBW limits are the dBm limits less 30 dB, keeping the same 103 dB span;
               ' without correction the scale runs from -110 to -7.
               .SetGaugeLimits(-110 + varGaugeLimit + option476Cor, -7 + varGaugeLimit)
               .NotationUnits = "dBW"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

         Case DSP_UNITS.DBKW
            mnuPwrUnitsdBkW.Checked = True
            tsDBKW.Checked = True
            tsmidBKW.Checked = True
            btnPwr.Text = "dBkW"
            displayPwrUnits = DSP_UNITS.DBKW 'Set display units
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' The dBkW limits are the dBm limits less 60 dB, again spanning 103 dB.
               .SetGaugeLimits(-140 + varGaugeLimit + option476Cor, -37 + varGaugeLimit)
               .NotationUnits = "dBkW"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

         Case DSP_UNITS.DBUV
            mnuPwrUnitsdBuV.Checked = True
            tsDBUV.Checked = True
            tsmidbuV.Checked = True
            btnPwr.Text = "dBuV"
            displayPwrUnits = DSP_UNITS.DBUV 'Set display units
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' The dBuV scale spans 150 dB starting at 0, while the dBmV and dBV scales below
               ' span 100 dB. With varGaugeLimit 10 and no model term, this scale runs from 10 to
               ' 160.
               .SetGaugeLimits(0 + varGaugeLimit + option476Cor, 150 + varGaugeLimit)
               .NotationUnits = "dBuV"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

         Case DSP_UNITS.DBMV
            mnuPwrUnitsdBmV.Checked = True
            tsDBMV.Checked = True
            tsmidbmV.Checked = True
            btnPwr.Text = "dBmV"
            displayPwrUnits = DSP_UNITS.DBMV 'Set display units
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' With varGaugeLimit 10 and no model term, the dBmV scale runs from -20 to 80.
               .SetGaugeLimits(-30 + varGaugeLimit + option476Cor, 70 + varGaugeLimit)
               .NotationUnits = "dBmV"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

         Case DSP_UNITS.DBV
            mnuPwrUnitsdBV.Checked = True
            tsDBV.Checked = True
            tsmidbV.Checked = True
            btnPwr.Text = "dBV"
            displayPwrUnits = DSP_UNITS.DBV 'Set display units
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               .SetGaugeLimits(-90 + varGaugeLimit + option476Cor, 10 + varGaugeLimit)
               .NotationUnits = "dBV"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

         Case DSP_UNITS.WATTS
            mnuPwrUnitsWatts.Checked = True
            tsW.Checked = True
            tsmiWatts.Checked = True
            btnPwr.Text = "W"
            displayPwrUnits = DSP_UNITS.WATTS
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' RefreshHoldOff is set True before any scale property changes and set back to
               ' False only after all of them are made; the volts case follows the same order.
               .RefreshHoldOff = True

               .NotationUnitPrefix = ""
               .NotationUnits = "W"

               .MinValue = 0

               ' With no correction, the watts scale runs from 0 to 0.2 W with 0.025 W majors:
               ' eight major divisions, each split into 5.
               If varGaugeLimit = 0 Then
                  .MaxValue = 0.2
                  .MajorTickInterval = 0.025
                  .MinorTickIntervals = 5
               Else
                  Dim gtstep As Integer
                  Dim tmp As Integer

                  ' Int rounds toward minus infinity, and adding 1 when the remainder exceeds 0.5
                  ' makes gtstep the correction divided by 10, rounded up, since varGaugeLimit is
                  ' a multiple of 5. Examples: 25 gives Int(2.5) = 2, remainder 5, so 3. -25 gives
                  ' Int(-2.5) = -3, remainder 5, so -2. -5 gives -1, then 0. 30 gives 3 with
                  ' remainder 0 and stays 3.
                  tmp = CInt(Int(varGaugeLimit / 10))

                  If System.Math.Abs(varGaugeLimit - (tmp * 10)) > 0.5 Then
                     tmp += 1
                  End If

                  gtstep = tmp

                  ' Each step is 10 dB, a factor of ten in watts, so full scale equals 0.2 W times
                  ' 10 to the power gtstep. The prefix changes every three steps, a factor of
                  ' 1000. Example: gtstep 4 selects prefix k, and 4 Mod 3 = 1 gives 2 kW, which is
                  ' 0.2 × 10^4 W. gtstep -4 selects prefix u, and Abs(-4) Mod 3 = 1 gives 20 uW,
                  ' which is 0.2 × 10^-4 W.
                  Select Case gtstep
                     Case -20 To -18
                        .NotationUnitPrefix = "z"

                        ' For negative steps, VB's Mod keeps the sign of the dividend, so Abs is
                        ' taken first. Because these steps count downward, remainder 1 maps to 20
                        ' here but to 2 in the positive cases. Example: -3 has remainder 0 and
                        ' gives 200 uW, which is 0.0002 W.
                        Select Case Math.Abs(gtstep) Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        ' Every watts scale keeps MaxValue / MajorTickInterval = 8, so 8 major
                        ' divisions each split into 5 minor ones.
                        .MinorTickIntervals = 5

                     Case -17 To -15
                        .NotationUnitPrefix = "a"

                        Select Case Math.Abs(gtstep) Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        .MinorTickIntervals = 5

                     Case -14 To -12
                        .NotationUnitPrefix = "f"

                        Select Case Math.Abs(gtstep) Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        .MinorTickIntervals = 5

                     Case -11 To -9
                        .NotationUnitPrefix = "p"

                        Select Case Math.Abs(gtstep) Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        .MinorTickIntervals = 5

                     Case -8 To -6
                        .NotationUnitPrefix = "n"

                        Select Case Math.Abs(gtstep) Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        .MinorTickIntervals = 5

                     Case -5 To -3
                        .NotationUnitPrefix = "u"

                        Select Case Math.Abs(gtstep) Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        .MinorTickIntervals = 5

                     ' Only -1 and -2 reach this case, and their Abs Mod 3 is 1 or 2, so no
                     ' remainder-0 arm is needed. -1 gives 20 mW and -2 gives 2 mW.
                     Case -2 To -1
                        .NotationUnitPrefix = "m"

                        Select Case Math.Abs(gtstep) Mod 3
                           Case 1
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case 2
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                        End Select

                        .MinorTickIntervals = 5

                     ' Step 0 comes from a correction of -5 dB and yields the same 0.2 W scale as
                     ' the zero-correction branch above.
                     Case 0
                        .NotationUnitPrefix = ""
                        .MaxValue = 0.2
                        .MajorTickInterval = 0.025
                        .MinorTickIntervals = 5

                     Case 1 To 3
                        .NotationUnitPrefix = ""

                        ' Positive steps need no Abs. Step 1 gives 2 W, 2 gives 20 W and 3 gives
                        ' 200 W; step 4 continues at 2 kW in the next case.
                        Select Case gtstep Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 2
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                        End Select

                        .MinorTickIntervals = 5

                     Case 4 To 6
                        .NotationUnitPrefix = "k"

                        Select Case gtstep Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 2
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                        End Select

                        .MinorTickIntervals = 5

                     Case 7 To 9
                        .NotationUnitPrefix = "M"

                        Select Case gtstep Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 2
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                        End Select

                        .MinorTickIntervals = 5

                     Case 10 To 12
                        .NotationUnitPrefix = "G"

                        Select Case gtstep Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 2
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                        End Select

                        .MinorTickIntervals = 5

                     Case 13 To 15
                        .NotationUnitPrefix = "T"

                        Select Case gtstep Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 2
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                        End Select

                        .MinorTickIntervals = 5

                     Case 16 To 18
                        .NotationUnitPrefix = "P"

                        Select Case gtstep Mod 3
                           Case 0
                              .MaxValue = 200
                              .MajorTickInterval = 25
                           Case 1
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 2
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                        End Select

                        .MinorTickIntervals = 5

                     ' Catches every step not matched above: 19 and 20, plus any step above 20 or
                     ' below -20. Step 19 gives 2 with prefix E, 20 gives 20, and any other value
                     ' gives 200.
                     Case Else
                        .NotationUnitPrefix = "E"

                        Select Case gtstep
                           Case 19
                              .MaxValue = 2
                              .MajorTickInterval = 0.25
                           Case 20
                              .MaxValue = 20
                              .MajorTickInterval = 2.5
                           Case Else
                              .MaxValue = 200
                              .MajorTickInterval = 25
                        End Select

                        .MinorTickIntervals = 5
                  End Select
               End If
               .MinValue = 0
               .RefreshHoldOff = False
            End With

         Case DSP_UNITS.VOLTS
            mnuPwrUnitsVolts.Checked = True
            tsV.Checked = True
            tsmiVolts.Checked = True
            btnPwr.Text = "V"
            displayPwrUnits = DSP_UNITS.VOLTS
            btnSetRef.Image = imgIcons.Images.Item(28)
            btnSetRefLevel.Enabled = False
            mnuSetRef.Checked = btnSetRefLevel.Enabled

            Dim varGaugeLimit1 As Object = UnitsConversion.FromDBM(UnitsConversion.ToDBM(3, PWR_UNITS.V) + varGaugeLimit, PWR_UNITS.V)

            With lgAnalog
               .RefreshHoldOff = True

               .NotationUnits = "V"
               .MinValue = 0

               ' With no correction, the volts scale runs from 0 to 3.25 V with 0.25 V majors: 13
               ' major divisions, each split into 5.
               If varGaugeLimit = 0 Then
                  .MaxValue = 3.25
                  .MajorTickInterval = 0.25
                  .MinorTickIntervals = 5
               Else
                  Dim gtstep As Integer
                  Dim tmp As Integer

                  ' Same round-up as the watts case. The threshold here is 1 rather than 0.5, but
                  ' remainders are only 0 or 5, so the steps come out identical: 25 gives 3, and
                  ' -5 gives 0.
                  tmp = CInt(Int(varGaugeLimit / 10))

                  If System.Math.Abs(varGaugeLimit - (tmp * 10)) > 1 Then
                     tmp += 1
                  End If

                  gtstep = tmp

                  ' Each step is 10 dB of power, about 3.16 (the square root of 10) in voltage.
                  ' Full scale therefore cycles through 1, 3.25, 10, 32.5, 100 and 325 before the
                  ' prefix advances, so each prefix covers six steps (60 dB, a factor of 1000).
                  ' Example: gtstep 2 gives 32.5 V; gtstep -6 gives 3.25 mV, 60 dB below the 3.25
                  ' V of step 0.
                  Select Case gtstep
                     ' Scales with MaxValue 1, 10 or 100 use ten majors split into 10 minors;
                     ' scales with 3.25, 32.5 or 325 use thirteen majors split into 5. With no
                     ' Case Else, a step outside -20 to 20 leaves MaxValue and the ticks as they
                     ' were and the prefix empty from the earlier reset.
                     Case -20
                        .NotationUnitPrefix = "p"
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case -19
                        .NotationUnitPrefix = "n"
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case -18
                        .NotationUnitPrefix = "n"
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case -17
                        .NotationUnitPrefix = "n"
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case -16
                        .NotationUnitPrefix = "n"
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5

                     Case -15
                        .NotationUnitPrefix = "n"
                        .MaxValue = 100
                        .MajorTickInterval = 10
                        .MinorTickIntervals = 10

                     Case -14
                        .NotationUnitPrefix = "n"
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case -13
                        .NotationUnitPrefix = "u"
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case -12
                        .NotationUnitPrefix = "u"
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case -11
                        .NotationUnitPrefix = "u"
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case -10
                        .NotationUnitPrefix = "u"
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5

                     Case -9
                        .NotationUnitPrefix = "u"
                        .MaxValue = 100
                        .MajorTickInterval = 10
                        .MinorTickIntervals = 10

                     Case -8
                        .NotationUnitPrefix = "u"
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case -7
                        .NotationUnitPrefix = "m"
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case -6
                        .NotationUnitPrefix = "m"
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case -5
                        .NotationUnitPrefix = "m"
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case -4
                        .NotationUnitPrefix = "m"
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5

                     Case -3
                        .NotationUnitPrefix = "m"
                        .MaxValue = 100
                        .MajorTickInterval = 10
                        .MinorTickIntervals = 10

                     Case -2
                        .NotationUnitPrefix = "m"
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case -1
                        .NotationUnitPrefix = ""
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case 0
                        .NotationUnitPrefix = ""
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case 1
                        .NotationUnitPrefix = ""
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case 2
                        .NotationUnitPrefix = ""
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5

                     Case 3
                        .NotationUnitPrefix = ""
                        .MaxValue = 100
                        .MajorTickInterval = 10
                        .MinorTickIntervals = 10

                     Case 4
                        .NotationUnitPrefix = ""
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case 5
                        .NotationUnitPrefix = "k"
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case 6
                        .NotationUnitPrefix = "k"
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case 7
                        .NotationUnitPrefix = "k"
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case 8
                        .NotationUnitPrefix = "k"
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5

                     Case 9
                        .NotationUnitPrefix = "k"
                        .MaxValue = 100
                        .MajorTickInterval = 10
                        .MinorTickIntervals = 10

                     Case 10
                        .NotationUnitPrefix = "k"
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case 11
                        .NotationUnitPrefix = "M"
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case 12
                        .NotationUnitPrefix = "M"
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case 13
                        .NotationUnitPrefix = "M"
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case 14
                        .NotationUnitPrefix = "M"
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5

                     Case 15
                        .NotationUnitPrefix = "M"
                        .MaxValue = 100
                        .MajorTickInterval = 10
                        .MinorTickIntervals = 10

                     Case 16
                        .NotationUnitPrefix = "M"
                        .MaxValue = 325
                        .MajorTickInterval = 25
                        .MinorTickIntervals = 5

                     Case 17
                        .NotationUnitPrefix = "G"
                        .MaxValue = 1
                        .MajorTickInterval = 0.1
                        .MinorTickIntervals = 10

                     Case 18
                        .NotationUnitPrefix = "G"
                        .MaxValue = 3.25
                        .MajorTickInterval = 0.25
                        .MinorTickIntervals = 5

                     Case 19
                        .NotationUnitPrefix = "G"
                        .MaxValue = 10
                        .MajorTickInterval = 1
                        .MinorTickIntervals = 10

                     Case 20
                        .NotationUnitPrefix = "G"
                        .MaxValue = 32.5
                        .MajorTickInterval = 2.5
                        .MinorTickIntervals = 5
                  End Select
               End If

               .MinValue = 0
               .RefreshHoldOff = False
            End With

         Case DSP_UNITS.RELATIVE
            'When relative power is selected the limit monitor needs to be disabled.
            If (mnuLimitsEnabled.Checked Or m_LLStyle <> LIMIT_STYLE.LIMITS_OFF) Then
               ' Runs when either the limits menu is checked or m_LLStyle holds any style other
               ' than LIMITS_OFF. The limit buttons, both enable items and the measurement-limits
               ' item are cleared, the device is set to LIMITS_OFF, and m_LLStyle is updated last
               ' so the local state matches the device.
               SetupLimitBtnMnus(False)
               mnuLimitsEnabled.Checked = False
               drpMnuLimitsEnabled.Checked = mnuLimitsEnabled.Checked
               mnuMeasLimits.Checked = False

               ' Turn CHECK LIMITS off
               mChangeAttributeController.PauseMeasurements()
               lRet = LB_SetLimitEnabled(currDevNet.DeviceAddress, LIMIT_STYLE.LIMITS_OFF)
               mChangeAttributeController.ResumeMeasurements()

               m_LLStyle = LIMIT_STYLE.LIMITS_OFF
            End If


            mnuPwrUnitsdBRel.Checked = True
            tsdBRel.Checked = True
            tsmidbRelative.Checked = True
            btnPwr.Text = "dB Rel"
            displayPwrUnits = DSP_UNITS.RELATIVE
            ' Only relative units show image 29 and enable btnSetRefLevel, with mnuSetRef's check
            ' following that enabled state.
            btnSetRef.Image = imgIcons.Images.Item(29)
            btnSetRefLevel.Enabled = True
            mnuSetRef.Checked = btnSetRefLevel.Enabled
            With lgAnalog
               ' The relative scale is fixed at -70 to 70 dB; unlike the absolute dB scales, it
               ' ignores both varGaugeLimit and the model term.
               .SetGaugeLimits(-70, 70)
               .NotationUnits = "dB Rel"
               .MajorTickInterval = 10
               .MinorTickIntervals = 10
            End With

            ' Both device reads for the selected mode sit inside one Pause/Resume pair. The CW
            ' branch uses LB_GetCWReference and updates lastCWMeas; every other MeasMode takes the
            ' pulse branch.
            If MeasMode = FUNC_CW Then
               mChangeAttributeController.PauseMeasurements()
               lRet = LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)
               lRet = LB_GetCWReference(currDevNet.DeviceAddress, lastCWMeas, cwRefUnits)

               ' The reference is rebased in the dBm domain. lastCWMeas is converted to dBm in
               ' cwRefUnits, cwMeas is added, and the sum is converted back to cwRefUnits. cwMeas
               ' therefore acts as a dB shift on the stored value, not as a linear offset.
               offsetOld = UnitsConversion.ToDBM(lastCWMeas, cwRefUnits)
               offsetOld = offsetOld + cwMeas
               offsetOld = UnitsConversion.FromDBM(offsetOld, cwRefUnits)
               lastCWMeas = offsetOld
               mChangeAttributeController.ResumeMeasurements()

            Else    ' pulse modes

               mChangeAttributeController.PauseMeasurements()
               lRet = LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)
               lRet = LB_GetPulseReference(currDevNet.DeviceAddress, lastPlsPulse, lastPlsPk, lastPlsAvg, lastPlsDC, plsRefUnits)

               ' Pulse, peak and average references are each rebased the same way, through dBm in
               ' plsRefUnits, adding plsPulse, plsPk and plsAvg respectively.
               lastPlsPulse = UnitsConversion.FromDBM(UnitsConversion.ToDBM(lastPlsPulse, plsRefUnits) + plsPulse, plsRefUnits)
               lastPlsPk = UnitsConversion.FromDBM(UnitsConversion.ToDBM(lastPlsPk, plsRefUnits) + plsPk, plsRefUnits)
               lastPlsAvg = UnitsConversion.FromDBM(UnitsConversion.ToDBM(lastPlsAvg, plsRefUnits) + plsAvg, plsRefUnits)
               ' The duty-cycle reference is added linearly, with no dB conversion, unlike the
               ' three pulse values above it.
               lastPlsDC = lastPlsDC + plsDC
               mChangeAttributeController.ResumeMeasurements()

            End If
            unitsChangedCntr = 5
      End Select

      ' Every path, including a value that matches no case, leaves unitsChangedCntr at 5 before
      ' the status indicator is rebuilt.
      unitsChangedCntr = 5

      ' Set up status indicator.
      SetupStatusIndicator()
   End Sub


End Class
