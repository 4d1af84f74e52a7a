namespace Logger
{
    // MeasDef.cs, this part's Logger.cs and 005's Logger.cs name the same values three ways, so each
    // enum below lists its values once and joins the other names to them.

    /// <summary>
    /// CW (or average) power, or peak, pulse, average power, duty cycle and crest factor
    /// </summary>
    public enum TYPE_MEAS { CW, PULSE }

    /// <summary>
    /// Units of measurement, in the order of cboUnits' items (the form casts the item index)
    /// </summary>
    public enum UOM { dBm, V, W }

    /// <summary>
    /// What starts the measurement
    /// </summary>
    public enum START_OF_MEAS
    {
        START_ON_BUTTON_CLICK, START_ON_POWER_EXCEEDED_THRESHOLD, START_ON_TTL_TRIGGER, START_ON_TIME_OF_DAY,
        startClicked = START_ON_BUTTON_CLICK,
        ON_CLICK = START_ON_BUTTON_CLICK, ON_THRESHOLD, ON_TRIGGER, ON_TOD
    }

    /// <summary>
    /// What ends the measurement
    /// </summary>
    public enum END_OF_MEAS
    {
        STOP_ON_BUTTON_CLICK, STOP_ON_TIME, STOP_ON_POINTS, STOP_ON_TIME_OF_DAY,
        stopClicked = STOP_ON_BUTTON_CLICK,
        END_ON_CLICK = STOP_ON_BUTTON_CLICK, END_ON_TIME, END_ON_POINTS, END_ON_TOD
    }

    /// <summary>
    /// Time between points
    /// </summary>
    public enum MEAS_SPACING
    {
        NO_DELAY_BETWEEN_POINTS, DELAY_BETWEEN_POINTS,
        asFastasPossible = NO_DELAY_BETWEEN_POINTS,
        BACK_TO_BACK_AS_POSSIBLE = NO_DELAY_BETWEEN_POINTS, PT_2_PT_DELAY
    }
}
