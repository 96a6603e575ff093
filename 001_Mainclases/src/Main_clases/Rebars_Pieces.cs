/*
 * Shared pool of rebar pieces, split by kind into hooked, longitudinal, rectangular-tie and
 * circular-tie lists. Each Add method returns the count before appending, which is the new piece's
 * index and serves as its handle. Each Delete method overwrites the slot with the type's default
 * value instead of removing it. This keeps every previously returned index pointing at the same
 * slot, so callers such as Foundation_Rectangular can store plain indices.
 */
using System;
using System.Collections.Generic;

namespace Main_clases
{
    [System.Serializable]
    public class Rebars_Pieces
    {
        public List<Hook_Rebar_> hook_Rebar_s = new List<Hook_Rebar_>();
        public List<Long_Rebar_> long_Rebar_s = new List<Long_Rebar_>();
        public List<Tie_Rebar_rectangular> tie_Rebar_Rectangulars = new List<Tie_Rebar_rectangular>();
        public List<Tie_Rebar_circular> Tie_Rebar_circular = new List<Tie_Rebar_circular>();
        public int Add_Tie_Rectangular(Tie_Rebar_rectangular tie)
        {
            int ind = tie_Rebar_Rectangulars.Count;
            tie_Rebar_Rectangulars.Add(tie);
            return ind;
        }

        public void Delete_Tie_Rectangular(int ind)
        {
            // Overwriting instead of RemoveAt keeps later indices unchanged. The slot then holds
            // the default value, so readers of the list must expect it.
            tie_Rebar_Rectangulars[ind] = default(Tie_Rebar_rectangular);

        }

        public int Add_Tie_circular(Tie_Rebar_circular tie)
        {
            int ind = Tie_Rebar_circular.Count;
            Tie_Rebar_circular.Add(tie);
            return ind;
        }



        public void Delete_Tie_circular(int ind)
        {
            Tie_Rebar_circular[ind] = default(Tie_Rebar_circular);

        }

        public int Add_Hook_Rebar(Hook_Rebar_ hook)
        {
            int ind = hook_Rebar_s.Count;
            hook_Rebar_s.Add(hook);
            return ind;
        }

        public void Delete_Hook_Rebar(int ind)
        {
            hook_Rebar_s[ind] = default(Hook_Rebar_);

        }

        public int Add_Long_Rebar_(Long_Rebar_ long_Rebar)
        {
            int ind = long_Rebar_s.Count;
            long_Rebar_s.Add(long_Rebar);
            return ind;
        }

        public void Delete_Long_Rebar_(int ind)
        {
            long_Rebar_s[ind] = default(Long_Rebar_);

        }

    }
}
