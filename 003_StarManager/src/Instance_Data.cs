namespace StarManager
{
    /// <summary>
    /// The name written as the creating software of a FITS file.
    /// </summary>
    public static class Instance_Data
    {
        public static string MyName = "StarManager";
    }
}
