/*
 * Applies typed length edits to the selected longitudinal rebar. Btn reads the length field. If it
 * differs from the stored length, Btn resizes the bar; otherwise it extends the ends by the left
 * and right fields. Btn then reloads the beam, reselects the bar and writes back the measured
 * length. ActualizaLength refreshes the field when a bar is clicked.
 */
using UnityEngine;
using UnityEngine.UI;

public class EditBeamRebar : MonoBehaviour
{
    /// <summary>
    /// Set in Awake; ADC_Rebar reaches the editor through it.
    /// </summary>
    public static EditBeamRebar instacia;
    public InputField logitud;
    public InputField l;
    public InputField r;

    public ADC_Rebar aDC_Rebar;
    /// <summary>
    /// Last measured length of the target bar in internal units, rounded to three decimals.
    /// </summary>
    public float length;

    private void Awake()
    {
        instacia = this;
    }
    void Update()
    {
        
    }
    public void Btn()
    {
        if(aDC_Rebar != null)
        {
            // double.Parse throws on text that is not a number.
            float length_ = (float)Main_clases.Units.ConvertInternalUnits(0, double.Parse(logitud.text));

            if (length != length_)
            {
                // sirve para evualuar si las varillas estan al centro o hacia a algun lado
                int i = 0;

                // At most two passes; each pass resizes the bar, rebuilds the model and measures
                // again.
                while (length != length_ && i < 2)
                {
                   
                    i++;
                    // Holds the difference for one-sided growth: 2.0 measured and 2.5 typed gives
                    // 0.5.
                    length = length_ - length;


                    // When both side entries are -1, or neither is, the bar is resized
                    // symmetrically around Long_Rebar_Pos. When exactly one is -1, only one end
                    // moves, by the difference.
                    if ((StruturalBeam.instacia.beam.Long_rebar_L_side[aDC_Rebar.index] == -1 && StruturalBeam.instacia.beam.Long_rebar_R_side[aDC_Rebar.index] == -1) ||
                        (StruturalBeam.instacia.beam.Long_rebar_L_side[aDC_Rebar.index] != -1 && StruturalBeam.instacia.beam.Long_rebar_R_side[aDC_Rebar.index] != -1))
                    {
                        length = length_;
                        StruturalBeam.instacia.beam.Move((StruturalBeam.instacia.beam.Long_Rebar_Pos[aDC_Rebar.index] - new Vector2(length / 2, 0)),
                        (StruturalBeam.instacia.beam.Long_Rebar_Pos[aDC_Rebar.index] + new Vector2(length / 2, 0)), aDC_Rebar.index);
                    }
                    else
                    {
                        if (StruturalBeam.instacia.beam.Long_rebar_L_side[aDC_Rebar.index] == -1)
                        {
                            StruturalBeam.instacia.beam.Move((aDC_Rebar.p1 - new Vector2(length, 0)),(aDC_Rebar.p2), aDC_Rebar.index);
                        }
                        else
                        {
                            StruturalBeam.instacia.beam.Move((aDC_Rebar.p1), (aDC_Rebar.p2 + new Vector2(length, 0)), aDC_Rebar.index);
                        }
                    }

                   
                    StruturalBeam.instacia.beam.Update();

                    length = ((float)System.Math.Round(StruturalBeam.instacia.beam.GetRebarLength(aDC_Rebar.index), 3));
                    if (length != length_)
                    {
                        float aux = ((float)System.Math.Round(StruturalBeam.instacia.beam.GetRebarLenght1(aDC_Rebar.index), 3));
                        // If the measured length still misses, the end points are reset around
                        // Long_Rebar_Pos from GetRebarLenght1 before the next pass.
                        aDC_Rebar.p1 = StruturalBeam.instacia.beam.Long_Rebar_Pos[aDC_Rebar.index] - new Vector2(aux / 2, 0);
                        aDC_Rebar.p2 = StruturalBeam.instacia.beam.Long_Rebar_Pos[aDC_Rebar.index] + new Vector2(aux / 2, 0);
                    }

                   

                }
            }
            else
            {
                //Puntos izquierdo
                float l_ = (float)Main_clases.Units.ConvertInternalUnits(0, double.Parse(l.text));
                //Puntos derecho
                float r_ = (float)Main_clases.Units.ConvertInternalUnits(0, double.Parse(r.text));
                //Actualiza posiciones
                StruturalBeam.instacia.beam.Move((aDC_Rebar.p1 - new Vector2(l_, 0)), (aDC_Rebar.p2 + new Vector2(r_, 0)), aDC_Rebar.index);
            }
            
            StruturalBeam.instacia.Reload();
            StruturalBeam.instacia.SelectChange(aDC_Rebar.index);
            StruturalBeam.instacia.btnSlect.SetActive(true);
            length = ((float)System.Math.Round(StruturalBeam.instacia.beam.GetRebarLength(aDC_Rebar.index), 3));
            logitud.text = Main_clases.Units.ConvertShowUnits(0, length,3).ToString();
            // The offsets reset to zero so that the next call with an unchanged length does not
            // extend the ends again.
            l.text = "0";
            r.text = "0";
        }
      
    }
    public void ActualizaLength(ADC_Rebar aDC_Rebar_)
    {
        if (aDC_Rebar != null)
        {
            aDC_Rebar = aDC_Rebar_;
            length = (float)System.Math.Round(StruturalBeam.instacia.beam.GetRebarLength(aDC_Rebar.index),3);
            logitud.text = Main_clases.Units .ConvertShowUnits(0, length,3).ToString();
        }
    }
}
