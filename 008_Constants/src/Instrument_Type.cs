namespace Constants
{
    /// <summary>
    /// Instrument kinds a symbol list can be limited to.
    /// </summary>
    public class Instrument_Type
    {
        public const string OPT = "OPT";
    }
}
