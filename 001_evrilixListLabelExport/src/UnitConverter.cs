namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// Converts the engine's millimetres into Word's twentieths of a point (dxa).
    /// </summary>
    public static class UnitConverter
    {
        public static double MillimeterToDxa(double millimeter)
        {
            return millimeter / 25.4 * 1440;
        }
    }
}
