/*
 * Declares an empty class named SaveFrameSections with no members.
 */
using Newtonsoft.Json;

using static Main_clases.Detailing;

public class SaveFrameSections
{
}
