' Lets the user edit the form's frequency through a modal dialog. The dialog gets a new
' change-attribute controller tied to the shared measurement mutex and this form, limits in GHz,
' and the current frequency scaled from hertz into the display units. On OK the entry is scaled
' back to hertz, copied to the slider in GHz, and applied.
#Region " Imports "

Imports System.Threading

#End Region ' Imports 

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource, ICWMeasurementSource, IPulseMeasurementSource, IBurstMeasurementSource, IMeasSource

#Region " File Scope Data and UDT's "
#End Region ' File Scope Data and UDT's


#Region " Freq Controls "


    Private Sub SetFreqDialog()

        Dim cac As New CChangeAttributeController

        cac.lclSystemMtx = gblSysMeasMtx
        cac.myFrmMain = Me

        dlgSetFrequency.CAC = cac

        With dlgSetFrequency
            ' Both limits are divided by 1e9, so they are always given in GHz whatever the display
            ' units.
            .MaxFreqGHz = LB2_Declarations.MAX_FREQ / 1000000000.0
            .MinFreqGHz = LB2_Declarations.MIN_FREQ / 1000000000.0

            .Units = displayFrqUnits

            'dblFrequency to display freq units.

            Select Case displayFrqUnits

                ' dblFrequency is in hertz: 2.4e9 shows as 2400 in MHz or 2.4 in GHz.
                Case GblThreadDecls.FRQ_UNITS.MHZ
                    .Freq = dblFrequency / 1000000.0

                Case GblThreadDecls.FRQ_UNITS.GHZ
                    .Freq = dblFrequency / 1000000000.0

            End Select

        End With

        dlgSetFrequency.ShowDialog()

        If dlgSetFrequency.DialogResult = DialogResult.OK Then

            ' This is still in display units until scaled below, e.g. 2400 MHz becomes 2.4e9 Hz
            ' and the slider gets 2.4.
            dblFrequency = dlgSetFrequency.Freq
            With dlgSetFrequency

                Select Case displayFrqUnits

                    Case GblThreadDecls.FRQ_UNITS.MHZ
                        dblFrequency *= 1000000.0
                        slFreq.Value = dblFrequency / 1000000000.0

                    Case GblThreadDecls.FRQ_UNITS.GHZ
                        dblFrequency *= 1000000000.0
                        slFreq.Value = dblFrequency / 1000000000.0

                End Select

            End With

            ' Runs only after dblFrequency and the slider hold the new value.
            UpdateFrequency()

        End If

    End Sub

#End Region ' Freq Controls

End Class
