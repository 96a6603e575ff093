namespace TestCoreDrawer.AutoCAD.Enums
{
    /// <summary>
    /// Implicit values follow declaration order, with acByBlock at 0; acByLayer is explicitly 256.
    /// </summary>
    public enum AcColor
    {
        acByBlock,
        acRed,
        acYellow,
        acGreen,
        acCyan,
        acBlue,
        acMagenta,
        acWhite,
        acByLayer = 256
    }
}
