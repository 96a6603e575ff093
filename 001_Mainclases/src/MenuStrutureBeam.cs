/*
 * Drives a right-click context menu over a beam view, using raycasts to find the clicked trigger
 * collider and the StruturalBeam singleton for data. Update stores the hit object in col and
 * reacts to its tag. The centre tie trigger opens the tie fields loaded from tie_Distributions,
 * the top trigger shows the first child while the button is held, and the bottom trigger places
 * imputCBot below the collider. Act_ties writes the fields back or restores defaults, calls
 * Reload, then refills the fields from the stored data. Lengths are converted through
 * Main_clases.Units with unit index 0.
 */
using UnityEngine;
using UnityEngine.UI;
using TMPro;
using UnityEngine.Events;
using System;

public class MenuStrutureBeam : MonoBehaviour
{
    public bool activate;
    public Vector3 pos; 
    public bool act;
    public GameObject col;
    public GameObject imputCTop;
    public GameObject imputCBot;
    public GameObject[] imputTie;
    public Text Tie_V;
    public Text Tie_W;
    public Text Long_V;
    public Text Long_W;
    public Text Rebar_V;
    public Text Rebar_W;
    public Text Conc_V;
    public Text Conc_W;

    /// <summary>
    /// Tie spacing, length and label fields plus tie dropdowns, filled from and read into the tie
    /// distribution at index.
    /// </summary>
    public InputField S1,S2,S3,l1,l2,l3,Text1,Text2,Text3;
    public Dropdown DR1,DR2,DR3;
    /// <summary>
    /// Tie distribution index, taken from the SelectIndexBeam on the last centre-tie collider;
    /// Act_ties uses it.
    /// </summary>
    public int index;
    void Update()
    {
        if(Input.GetKey(KeyCode.Escape))
        {
            // Escape closes the tie fields and hides the beam's select button.
            hideTieController();
            StruturalBeam.instacia.btnSlect.SetActive(false);
        }
        //-----BOTON DERECHO-------------
        if(Input.GetMouseButtonDown(1) && !imputCTop.activeSelf)
        {
            // Right-click only refreshes col when the ray hits. A miss clears act but keeps the
            // previous col, so the col branches below still run with act false.
            if(Physics.Raycast(Camera.main.ScreenPointToRay(Input.mousePosition), out RaycastHit hit))
            {
                if(hit.collider != null)
                {
                    act = true;
                    col = hit.collider.gameObject;
                }
            }
            else
            {
                act = false;
            }
        }
        // Mouse position projected 10 units in front of the main camera; the menu moves here on
        // the right-click press.
        pos = Camera.main.ScreenToWorldPoint(new Vector3(Input.mousePosition.x,Input.mousePosition.y ,10));

        // activate tracks the held right button, so the top-trigger menu closes on release.
        if(Input.GetKey(KeyCode.Mouse1) && !imputCTop.activeSelf)
        {
            activate = true;
        }
        else
        {
            activate = false;
        }
        //-------BASE PARA EL ESPACIAMIENTO-------
        if(col != null)
        {
            // While the right button is held over a centre tie trigger, the fields are refilled
            // every frame from the stored distribution. Any hook or torsion selection is cleared
            // so only the tie is being edited.
            if(Input.GetKey(KeyCode.Mouse1) && col.gameObject.tag == "Beam Trigger Center tie")
            {
                foreach(GameObject obj in imputTie)
                {
                    obj.SetActive(true);
                    if(col.gameObject.tag == "Beam Trigger Center tie")
                    {
                        index = col.gameObject.GetComponent<SelectIndexBeam>().index;
                        S1.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].S1, 3).ToString();
                        S2.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].S2, 3).ToString();
                        S3.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].S3, 3).ToString();

                        l1.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].Long_I, 3).ToString();
                        l2.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].Long_C, 3).ToString();
                        l3.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].Long_J, 3).ToString();
                        
                        Text1.text = StruturalBeam.instacia.beam.tie_Distributions[index].Text1.ToString();
                        Text2.text = StruturalBeam.instacia.beam.tie_Distributions[index].Text2.ToString();
                        Text3.text = StruturalBeam.instacia.beam.tie_Distributions[index].Text3.ToString();

                        DR1.value = StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie1;
                        DR2.value = StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie2;
                        DR3.value = StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie3;
                        
                    }
                }
                StruturalBeam.instacia.btnSlect.SetActive(false);
                //Desseleccionar ganchos
                if(StruturalBeam.instacia.rebarElemetns != null)
                {
                    StruturalBeam.instacia.rebarElemetns.DesselectAll();
                }
                //Desselccionar detalles torsion
                if(StruturalBeam.instacia.torsionRebar != null)
                {
                    StruturalBeam.instacia.torsionRebar.DesselectAll();
                }

            }

            if(!imputCBot.activeSelf && act && col.gameObject.tag == "Beam Trigger Top")
            {
                // Shown only while the right button is held over the top trigger and the bottom
                // field is closed.
                transform.GetChild(0).gameObject.SetActive(activate);
            }

            // Bottom trigger: imputCBot opens 0.5 units below the collider and stays open; it
            // hides only when col is null.
            if(act && col.gameObject.tag == "Beam Trigger Bot")
            {
                imputCBot.SetActive(true); 
                imputCBot.transform.position = col.transform.position + new Vector3(0,-0.5f,0);    
            }
        }
        else
        {
            imputCBot.SetActive(false);
        }

        //INPUTFIELD
        if(Input.GetKeyDown(KeyCode.Mouse1) && !imputCTop.activeSelf)
        {
            // Only the press frame moves the menu, so holding the button keeps it where it opened.
            transform.position = pos;
        }
    }

    public void hideTieController()
    {
        foreach(GameObject obj in imputTie)
        {
            obj.SetActive(false);
        }
    }

    /// <summary>
    /// UI entry point: saves the edited tie fields.
    /// </summary>
    public void ChangeTie()
    {
        Act_ties(false);
    }

    /// <summary>
    /// UI entry point: resets the tie distribution to its defaults.
    /// </summary>
    public void Default_Tie()
    {
        Act_ties(true);
    }

    public void Act_ties(bool defaul)
    {
        if(defaul)
        {
            StruturalBeam.instacia.beam.tie_Distributions[index].Tie_dist_default();
        }
        else
        {
            // Each field is parsed and stored in turn. Text that Double.Parse rejects throws here,
            // leaving earlier fields already written and skipping Reload and the refresh.
            StruturalBeam.instacia.beam.tie_Distributions[index].S1 = Main_clases.Units.ConvertInternalUnits(0, (Double)Double.Parse(S1.text));
            StruturalBeam.instacia.beam.tie_Distributions[index].S2 = Main_clases.Units.ConvertInternalUnits(0, (Double)Double.Parse(S2.text));
            StruturalBeam.instacia.beam.tie_Distributions[index].S3 = Main_clases.Units.ConvertInternalUnits(0, (Double)Double.Parse(S3.text));

            StruturalBeam.instacia.beam.tie_Distributions[index].Long_I = Main_clases.Units.ConvertInternalUnits(0, (Double)Double.Parse(l1.text));
            // l2 shows Long_C but is not read back, so only the end lengths are stored.
            StruturalBeam.instacia.beam.tie_Distributions[index].Long_J = Main_clases.Units.ConvertInternalUnits(0, (Double)Double.Parse(l3.text));
            
            // Cambio de Indices
            StruturalBeam.instacia.beam.tie_Distributions[index].Text1 = Text1.text;
            StruturalBeam.instacia.beam.tie_Distributions[index].Text2 = Text2.text;
            StruturalBeam.instacia.beam.tie_Distributions[index].Text3 = Text3.text;

            StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie1 = DR1.value;
            StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie2 = DR2.value;
            StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie3 = DR3.value;

        }
        // Reload runs before the refresh so the fields show the stored values, including any set
        // by Tie_dist_default.
        StruturalBeam.instacia.Reload();
        //Actualizar Data
        S1.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].S1, 3).ToString();
        S2.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].S2, 3).ToString();
        S3.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].S3, 3).ToString();

        l1.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].Long_I, 3).ToString();
        l2.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].Long_C, 3).ToString();
        l3.text = Main_clases.Units.ConvertShowUnits(0, StruturalBeam.instacia.beam.tie_Distributions[index].Long_J, 3).ToString();
        
        Text1.text = StruturalBeam.instacia.beam.tie_Distributions[index].Text1.ToString();
        Text2.text = StruturalBeam.instacia.beam.tie_Distributions[index].Text2.ToString();
        Text3.text = StruturalBeam.instacia.beam.tie_Distributions[index].Text3.ToString();

        DR1.value = StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie1;
        DR2.value = StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie2;
        DR3.value = StruturalBeam.instacia.beam.tie_Distributions[index].ind_tie3;
    }
}
