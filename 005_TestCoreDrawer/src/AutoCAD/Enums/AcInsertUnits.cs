/*
 * Lists drawing insertion units with implicit values in declaration order, from
 * acInsertUnitsUnitless at 0 to acInsertUnitsParsecs at 20. Reordering or inserting a member
 * shifts the value of every member after it.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcInsertUnits
    {
        acInsertUnitsUnitless,
        acInsertUnitsInches,
        acInsertUnitsFeet,
        acInsertUnitsMiles,
        acInsertUnitsMillimeters,
        acInsertUnitsCentimeters,
        acInsertUnitsMeters,
        acInsertUnitsKilometers,
        acInsertUnitsMicroinches,
        acInsertUnitsMils,
        acInsertUnitsYards,
        acInsertUnitsAngstroms,
        acInsertUnitsNanometers,
        acInsertUnitsMicrons,
        acInsertUnitsDecimeters,
        acInsertUnitsDecameters,
        acInsertUnitsHectometers,
        acInsertUnitsGigameters,
        acInsertUnitsAstronomicalUnits,
        acInsertUnitsLightYears,
        acInsertUnitsParsecs
    }
}
