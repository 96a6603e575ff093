using System.Collections.Generic;
using System.Linq;
using System;

namespace Main_clases
{
    /// <summary>
    /// Una estructura que contiene un refuerzo circular completo, incluyendo la posición y el número de las barras, la posición de los estribos y los ganchos, así como su angulación 
    /// </summary>
    [Serializable]
    public class Circ_Rebar : IEquatable<Circ_Rebar>, ICloneable
    {
        /// <summary>
        /// Índice de la barra en data_static Rebars
        /// </summary>
        public int Bar_ind;
        /// <summary>
        /// Número de barras
        /// </summary>
        public int Barnumber;
        /// <summary>
        /// Posición de cada una de las barras
        /// </summary>
        public List<Points> Barpos = new List<Points>();

        /// <summary>
        /// Almacena los índices de cada uno de los estribos en data_static Rebars
        /// </summary>
        public List<int> Tie_ind = new List<int>();
        /// <summary>
        /// Almacena la posición necesaria para graficar cada uno de los estribos
        /// </summary>
        public List<Points> Tie_pos = new List<Points>();
        /// <summary>
        /// Almacena el área de todos los estribos en la dirección x
        /// </summary>
        public double Tie_area_Dir3;
        /// <summary>
        /// Almacena el área de todos los estribos en la dirección y que delimita las barras longitudinales
        /// </summary>
        public double Tie_area_Dir2;
        /// <summary>
        /// Almacena el área de las barras longitudinales
        /// </summary>
        public double Reinforce_area;
        /// <summary>
        /// Almacena el volúmen total de todos los estribos, se puede utilizar para crear un estimativo del costo total del amarre por este concepto
        /// </summary>
        public double Tie_volum;

        /// <summary>
        /// Almacena los índices de todos los ganchos en data_static Rebars
        /// </summary>
        public List<int> Hook_ind = new List<int>();
        /// <summary>
        /// Almacena la posicion de Hook_Start con respecto al eje, al usar coordenadas polares, por lo tanto angle es del punto con respecto a 0,0 , en lugar de dirección x hacia y +, es r
        /// </summary>
        public List<Points> Hook_Pos = new List<Points>();
        /// <summary>
        /// Almace el ángulo de cada gancho al maximizar la fuerza de confinamiento, se usa  para graficar el gancho
        /// </summary>
        public List<double> Hook_Angle = new List<double>();
        /// <summary>
        /// Cada gancho requiere de dos barras adicionales, equivalentes a colocar 3 ganchos iguales en la dirección opuesta, Confimenet_Bars_Dir3 indica cuantas de estas barras adicionales se requieren en la dirección x, se puede usar para calcular refuerzos de torsión posteriormente
        /// </summary>
        public int Confinements_Bars_Dir3 = 2;
        /// <summary>
        /// Cada gancho requiere de dos barras adicionales, equivalentes a colocar 3 ganchos iguales en la dirección opuesta, Confimenet_Bars_Dir2 indica cuantas de estas barras adicionales se requieren en la dirección y
        /// </summary>
        public int Confinements_Bars_Dir2 = 2;
        /// <summary>
        /// Almacena un numero por cada estribo repetido, se usa para poder optimizar el cálculo de estimativos de elementos
        /// </summary>
        public List<int> Ties_Unique_repeated = new List<int>();
        /// <summary>
        /// Almacena todas las variedades de estribos no repetidos, índices en data_static Rebars
        /// </summary>
        public List<Tie_Rebar_circular> Ties_Unique = new List<Tie_Rebar_circular>();
        /// <summary>
        /// Almacena un numero por cada gancho repetido, se usa para poder optimizar el cálculo de estimativos de elementos
        /// </summary>
        public List<int> Hook_Unique_repeated = new List<int>();
        /// <summary>
        /// Almacena todas las variedades de ganchos no repetidos, índices en data_static Rebars
        /// </summary>
        public List<Hook_Rebar_> Hook_Unique = new List<Hook_Rebar_>();
        /// <summary>
        /// Almacena el por cada gancho que excede del diseño seleccionado, tambíen debería ser requerido para graficar en la sección
        /// </summary>
        public List<int> Hook_flip = new List<int>();
        /// <summary>
        /// Almacena el volúmen todos los ganchos, se puede utilizar para crear un estimativo del costo total por este concepto en el amarre
        /// </summary>
        public double Hook_volum;

        /// <summary>
        /// Inicialización vacía, para cuando requiero clonarla en otra, mediante json
        /// </summary>
        public Circ_Rebar()
        {
        }   

        /// <summary>
        /// Inicilaizador principal, comienza colocando la barra longitudinal y un estribo sin consideraicon de gancho
        /// </summary>
        /// <param name="bar_ind"></param>
        /// <param name="barnumber"></param>
        /// <param name="diameter"></param>
        /// <param name="tie_bar_ind"></param>
        public Circ_Rebar(int bar_ind, int barnumber, double diameter, int tie_bar_ind)
        {
            // Barnumber and Bar_ind are stored before any lookup, so they are set even if a later
            // rebars index lookup throws for an invalid or -1 index.
            Barnumber = barnumber;
            Bar_ind = bar_ind;
            Tie_Rebar_circular _tie = new Tie_Rebar_circular(diameter, tie_bar_ind);
            // Ties_Unique starts empty here, so IndexOf always returns -1 in this constructor and
            // the tie is always added with a count of 1.
            int repeated = Ties_Unique.IndexOf(_tie);
            if (repeated == -1)
            {
                Ties_Unique.Add(_tie);
                Ties_Unique_repeated.Add(1);
            }
            else
            {
                Ties_Unique_repeated[repeated] += 1;
            }
            // Bar positions come from the tie geometry, so the first tie must exist before
            // Create_Hook can index Barpos.
            Barpos = _tie.Bar_pos(Detailing.configuration.rebars[bar_ind].Diam,barnumber);
            Reinforce_area = Detailing.configuration.rebars[bar_ind].Area * barnumber;
            // The base area counts Confinements_Bars_Dir3 (initially 2) legs of the tie bar;
            // Create_Hook and Delete_Hook then add or remove one leg per hook.
            Tie_area_Dir3 =  Confinements_Bars_Dir3* Detailing.configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 = Confinements_Bars_Dir2 * Detailing.configuration.rebars[tie_bar_ind].Area;
            // Tie_volum is set only from this first tie; Change_Tie_rebar later adjusts it by
            // subtracting the old volume and adding the new one.
            Tie_volum = _tie.Vol;
            // Tie_ind keeps the index returned by the shared piece store, not an index into
            // Ties_Unique; Delete_Tie and Change_Tie_rebar look the piece up again through that
            // store.
            Tie_ind.Add(Detailing.Data_Static.rebars_Pieces.Add_Tie_circular(_tie));
            // A circular tie is centred on the section, so its drawing position is the origin.
            Tie_pos.Add(new Points(0, 0, true));
        }

        /// <summary>
        /// Crea un gancho que unirá la barra index0 con la barra index1, solo puede ser adyacentes a menos que se edite directamente la variable Barpos
        /// </summary>
        /// <param name="index0"></param>
        /// <param name="index1"></param>
        /// <param name="tie_bar_ind"></param>
        public void Create_Hook(int index0, int index1, int tie_bar_ind)
        {
            // index0 and index1 must be valid indices into Barpos, or this throws; adjacency is
            // not checked here.
            Points _start = Barpos[index0];
            Points _end = Barpos[index1];
            Hook_Rebar_ _hook_ = new Hook_Rebar_(_start, _end, tie_bar_ind, Detailing.configuration.rebars[Bar_ind].Diam);
            // Hook_Unique groups equal hooks by IEquatable, so repeated hooks only raise a counter
            // and keep one representative object.
            int repeated = Hook_Unique.IndexOf(_hook_);
            if (repeated == -1)
            {
                Hook_Unique.Add(_hook_);
                Hook_Unique_repeated.Add(1);
            }
            else
            {
                Hook_Unique_repeated[repeated] += 1;
            }
            // The five per-hook lists (Hook_ind, Hook_flip, Hook_Pos, Hook_Angle) must stay
            // aligned by index; every add here has a matching RemoveAt in Delete_Hook.
            Hook_ind.Add(Detailing.Data_Static.rebars_Pieces.Add_Hook_Rebar(_hook_));
            Hook_volum += _hook_.Vol;
            // Hook_flip cycles 0,1,2,3 then back to 0, based only on the last hook added, so
            // deleting hooks can leave gaps in the sequence.
            if (Hook_flip.Count == 0 || Hook_flip.Last() == 3)
            {
                Hook_flip.Add(0);
            }
            else
            {
                Hook_flip.Add(Hook_flip.Last() + 1);
            }
            // The hook is recorded at the midpoint of the two bars it joins.
            Points newpos = (_start + _end) / 2;
            double angle = Geometrycs.Get_Angle(_end - _start);
            // Angles whose absolute value mod π is under π/4 or over 3π/4 are closer to horizontal
            // and count in direction 3; e.g. 0.1π or 0.9π go to Dir3, 0.5π goes to Dir2.
            // Delete_Hook must use the same test so the counts undo exactly.
            if (Math.Abs(angle) % Math.PI < 0.25f * Math.PI || Math.Abs(angle) % Math.PI > 0.75f * Math.PI)//acomoda el refuerzo en dirección de dirección 1
            {
                Confinements_Bars_Dir3 += 1;
                Tie_area_Dir3 += Detailing.configuration.rebars[tie_bar_ind].Area;
            }
            else//otherwise reinforcement is addjusted to direction 2
            {
                Confinements_Bars_Dir2 += 1;
                Tie_area_Dir2 += Detailing.configuration.rebars[tie_bar_ind].Area;
            }
            Hook_Pos.Add(newpos);
            Hook_Angle.Add(angle);
        }

        /// <summary>
        /// Elimina todos los ganchos, también puede considerarse eliminar todos los estribos y ganchos aquí dejando las barras, para de esta foma poder hacer por ejemplo una variedad de diferentes estribos y ganchos con la misma configuración de esquinas
        /// </summary>
        public void Delete_all_Hook()
        {
            // Always removes index 0 until empty, because each Delete_Hook shifts the remaining
            // entries down.
            while (Hook_ind.Count > 0)
            {
                Delete_Hook(0);
            }
        }

        /// <summary>
        /// Elimina un estribo
        /// </summary>
        /// <param name="ind"></param>
        public void Delete_Tie(int ind)
        {
            // The tie is found by value in Ties_Unique; if it is not there, index is -1 and the
            // next line throws.
            int index = Ties_Unique.IndexOf(Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[Tie_ind[ind]]);
            // When the last copy is removed the unique entry and its counter are dropped together,
            // keeping both lists aligned.
            if (Ties_Unique_repeated[index] == 1)
            {
                Ties_Unique.RemoveAt(index);
                Ties_Unique_repeated.RemoveAt(index);
            }
            else
            {
                Ties_Unique_repeated[index] -= 1;
            }
            // Tie_volum and the tie areas are not reduced here.
            Tie_ind.RemoveAt(ind);
            Tie_pos.RemoveAt(ind);
        }

        /// <summary>
        /// Elimina un gancho
        /// </summary>
        /// <param name="ind"></param>
        public void Delete_Hook(int ind)
        {
            // The piece is looked up in the shared store through Hook_ind before anything is
            // removed, since the later area step reads the same entry.
            int index = Hook_Unique.IndexOf(Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]]);
            if (Hook_Unique_repeated[index] == 1)
            {
                Hook_Unique.RemoveAt(index);
                Hook_Unique_repeated.RemoveAt(index);
            }
            else
            {
                Hook_Unique_repeated[index] -= 1;
            }
            // Uses the stored angle, so the same direction bucket chosen in Create_Hook is
            // decremented.
            double angle = Hook_Angle[ind];
            if (Math.Abs(angle) % Math.PI < 0.25f * Math.PI || Math.Abs(angle) % Math.PI > 0.75f * Math.PI)//acomoda el refuerzo en dirección de dirección 1
            {
                Confinements_Bars_Dir3 -= 1;
                // The area removed is that of the bar now recorded on the hook, so
                // Change_Hook_rebar affects what is subtracted here.
                Tie_area_Dir3 -= Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]].Rebar_ind].Area;
            }
            else//otherwise reinforcement is addjusted to direction 2
            {
                Confinements_Bars_Dir2 -= 1;
                Tie_area_Dir2 -= Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]].Rebar_ind].Area;
            }
            // Hook_volum is reduced by the volume of the removed hook.
            Hook_volum -= Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]].Vol;
            Hook_ind.RemoveAt(ind);
            Hook_flip.RemoveAt(ind);
            Hook_Pos.RemoveAt(ind);
            Hook_Angle.RemoveAt(ind);
        }

        /// <summary>
        /// Cambia la barra usada en un gancho
        /// </summary>
        /// <param name="indexHook"></param>
        /// <param name="rebarIndex"></param>
        public void Change_Hook_rebar(int indexHook,int rebarIndex)
        {
            // caturepivot indexes the shared piece store; the piece is modified through it at the
            // end of the method.
            int caturepivot = Hook_ind[indexHook];
            Hook_Rebar_ _newbarClone_ = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[caturepivot];
            int referncePivotNewList = Hook_Unique.IndexOf(_newbarClone_);
            // The old volume is removed first, and the new volume is added once the group and the
            // hook are updated.
            Hook_volum -= Hook_Unique[referncePivotNewList].Vol;
            double areaChange = Detailing.configuration.rebars[rebarIndex].Area - Detailing.configuration.rebars[_newbarClone_.Rebar_ind].Area;
            double hookAngle = Hook_Angle[indexHook];
            if (Math.Abs(hookAngle) % Math.PI < 0.25f * Math.PI || Math.Abs(hookAngle) % Math.PI > 0.75f * Math.PI)
            {
                Tie_area_Dir3 += areaChange;
            }
            else
            {
                Tie_area_Dir2 += areaChange;
            }
            // With a single copy the unique entry can be edited in place; otherwise the hook
            // leaves its group and is regrouped under its new bar.
            if (Hook_Unique_repeated[referncePivotNewList] == 1)
            {
                Hook_Unique[referncePivotNewList].Change_Rebar_ind( rebarIndex);
                Hook_volum += Hook_Unique[referncePivotNewList].Vol;
            }
            else
            {
                Hook_Unique_repeated[referncePivotNewList]--;
                // The group keeps its own copy when this hook is the one standing for it.
                if (ReferenceEquals(Hook_Unique[referncePivotNewList], _newbarClone_)) Hook_Unique[referncePivotNewList] = (Hook_Rebar_)_newbarClone_.Clone();
                // The hook is changed before the second IndexOf so it matches a group with the new
                // bar instead of the old one.
                _newbarClone_.Change_Rebar_ind( rebarIndex);//Indispensable en caso de que Tie_Rebar_s ha sido cambiado
                referncePivotNewList = Hook_Unique.IndexOf(_newbarClone_);
                if (referncePivotNewList == -1)
                {
                    Hook_Unique.Add(_newbarClone_);
                    Hook_Unique_repeated.Add(1);
                }
                else
                {
                    Hook_Unique_repeated[referncePivotNewList]++;
                }
                Hook_volum += _newbarClone_.Vol;
            }
            // The stored piece is updated last so later lookups by Hook_ind find the hook with its
            // new bar.
            Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[caturepivot].Change_Rebar_ind(rebarIndex);
        }

        /// <summary>
        /// Cambia la barra usada en un estribo, no es el comportamiento general, pero debido a su simetria, es conveniente mantener la misma barra dado que solo cambian las longitudes
        /// </summary>
        /// <param name="indexTie"></param>
        /// <param name="rebarIndex"></param>
        public void Change_Tie_rebar(int indexTie,int rebarIndex)
        {
            // Same regrouping steps as Change_Hook_rebar, applied to ties and Tie_volum.
            int caturepivot = Tie_ind[indexTie];
            Tie_Rebar_circular _newbarClone_ = Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[caturepivot];
            int referncePivotNewList = Ties_Unique.IndexOf(_newbarClone_);
            Tie_volum -= Ties_Unique[referncePivotNewList].Vol;
            // The tie gives two legs in each direction, as counted in the constructor.
            double areaChange = Detailing.configuration.rebars[rebarIndex].Area - Detailing.configuration.rebars[_newbarClone_.Rebar_ind].Area;
            Tie_area_Dir3 += 2 * areaChange;
            Tie_area_Dir2 += 2 * areaChange;
            if (Ties_Unique_repeated[referncePivotNewList] == 1)
            {
                Ties_Unique[referncePivotNewList].Change_Rebar_ind(rebarIndex);
                Tie_volum += Ties_Unique[referncePivotNewList].Vol;
            }
            else
            {
                Ties_Unique_repeated[referncePivotNewList]--;
                if (ReferenceEquals(Ties_Unique[referncePivotNewList], _newbarClone_)) Ties_Unique[referncePivotNewList] = (Tie_Rebar_circular)_newbarClone_.Clone();
                // The tie is changed before the second IndexOf so it is grouped by the new bar.
                _newbarClone_.Change_Rebar_ind(rebarIndex);//Indispensable en caso de que Tie_Rebar_s ha sido cambiado
                referncePivotNewList = Ties_Unique.IndexOf(_newbarClone_);
                if (referncePivotNewList == -1)
                {
                    Ties_Unique.Add(_newbarClone_);
                    Ties_Unique_repeated.Add(1);
                }
                else
                {
                    Ties_Unique_repeated[referncePivotNewList]++;
                }
                Tie_volum += _newbarClone_.Vol;
            }
            Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[caturepivot].Change_Rebar_ind(rebarIndex);
        }

        /// <summary>
        /// No utilizada para estribos, dado que es una función circular, en otras palabras solo existe un angulo posible, en caso de requerir configuraciones especiales, se puede forzar la barra mediante el uso de .Barpos
        /// </summary>
        /// <param name="indexTie"></param>
        /// <param name="angle_A"></param>
        /// <param name="angle_B"></param>
        public void Change_Tie_angle( int indexTie, double angle_A, double angle_B)
        {
        }

        /// <summary>
        /// Cambia el angulo de un gancho mediante angle_A = angulo a y angle_B = angulo b, en otras palabras el angulo en cada extremo
        /// </summary>
        /// <param name="indexHook"></param>
        /// <param name="angle_A"></param>
        /// <param name="angle_B"></param>
        public void Change_Hook_angle(int indexHook, double angle_A, double angle_B)
        {
            // Same regrouping steps as Change_Hook_rebar, but changing both end angles instead of
            // the bar.
            int caturepivot = Hook_ind[indexHook];
            Hook_Rebar_ _newbarClone_ = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[caturepivot];
            int referncePivotNewList = Hook_Unique.IndexOf(_newbarClone_);
            Hook_volum -= Hook_Unique[referncePivotNewList].Vol;
            if (Hook_Unique_repeated[referncePivotNewList] == 1)
            {
                Hook_Unique[referncePivotNewList].Change_Angles( angle_A, angle_B);
                Hook_volum += Hook_Unique[referncePivotNewList].Vol;
            }
            else
            {
                Hook_Unique_repeated[referncePivotNewList]--;
                if (ReferenceEquals(Hook_Unique[referncePivotNewList], _newbarClone_)) Hook_Unique[referncePivotNewList] = (Hook_Rebar_)_newbarClone_.Clone();
                // The hook is changed before the second IndexOf so it is grouped by its new
                // angles.
                _newbarClone_.Change_Angles( angle_A, angle_B);//Indispensable en caso de que Tie_Rebar_s ha sido cambiado
                referncePivotNewList = Hook_Unique.IndexOf(_newbarClone_);
                if (referncePivotNewList == -1)
                {
                    Hook_Unique.Add(_newbarClone_);
                    Hook_Unique_repeated.Add(1);
                }
                else
                {
                    Hook_Unique_repeated[referncePivotNewList]++;
                }
                Hook_volum += _newbarClone_.Vol;
            }
            Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[caturepivot].Change_Angles(angle_A, angle_B);
        }

        /// <summary>
        /// Indispensable para comparaciones entre listas
        /// </summary>
        public bool Equals(Circ_Rebar circ)
        {
            // The list fields are compared by their contents, element by element.
            return this.Barnumber == circ.Barnumber && this.Bar_ind == circ.Bar_ind && this.Barpos.SequenceEqual(circ.Barpos) && this.Hook_ind.SequenceEqual(circ.Hook_ind) && this.Hook_Pos.SequenceEqual(circ.Hook_Pos) && this.Hook_flip.SequenceEqual(circ.Hook_flip) && this.Hook_Angle.SequenceEqual(circ.Hook_Angle);
        }

        public object Clone()
        {
            // MemberwiseClone is shallow: the clone shares every list with this object. The empty
            // constructor supports deep copies through JSON.
            return this.MemberwiseClone();
        }
    }


}
