namespace Logger
{
    /// <summary>
    /// Timer held by the form (Logger.intTmr). The form only constructs it and calls no member;
    /// CMeas times the points itself.
    /// </summary>
    public class IntervalTimer
    {
    }
}
