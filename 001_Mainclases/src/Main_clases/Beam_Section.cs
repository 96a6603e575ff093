/*
 * Serializable placeholder type with only a parameterless constructor and no fields.
 */
using System;

namespace Main_clases
{
    [Serializable]
    public class Beam_Section
    {

        public Beam_Section() { }
    }
}
