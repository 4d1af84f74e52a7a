''' <summary>
''' Lists measurement kinds; the single-sensor members are 5 to 9, and two aliases equal 5.
''' </summary>
Public Enum MEASUREMENT_TYPE
    NOT_SET = -1
    RHO = 0
    VSWR = 1
    RETURN_LOSS = 2
    GAIN = 3
    LOSS = 4
    RHO_SINGLE_SENSOR
    VSWR_SINGLE_SENSOR
    RETURN_LOSS_SINGLE_SENSOR
    GAIN_SINGLE_SENSOR
    LOSS_SINGLE_SENSOR
    MEAS_DB = RHO_SINGLE_SENSOR
    MEAS_VSWR_RHO = RHO_SINGLE_SENSOR
End Enum
