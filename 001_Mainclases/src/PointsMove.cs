/*
 * Lets the user drag a rebar end handle horizontally with the mouse and shows how far the rebar's
 * two end points have moved. Pressing the mouse over the sprite records the starting x of the
 * parent ADC_Rebar's points1 and points2 and marks the handle as selected. Each frame while the
 * button is held, the end offsets are snapped and written into EditBeamRebar's l and r text
 * fields. On release, EditBeamRebar.Btn is called after a short delay. The sprite colour reflects
 * hover and press state.
 */
using Main_clases;
using System;
using System.Collections;
using System.Collections.Generic;
using UnityEngine;

public class PointsMove : MonoBehaviour
{
    public Vector3 pos;
    public bool select = false;
    public ADC_Rebar aDC_Rebar;
    public float lPointInicia;
    public float RPointInicia;
    public Color colorOver;
    public Color colorSelect;
    public Color colorDeselect;
    /// <summary>
    /// Finds the ADC_Rebar on the parent, if there is one. The colours are then set in code, so any
    /// values assigned in the Inspector are replaced.
    /// </summary>
    void Start()
    {
        if (transform.parent != null)
        {


            aDC_Rebar = transform.parent.GetComponent<ADC_Rebar>();
        }
        colorOver = Color.red;
        colorSelect = Color.green;
        colorDeselect = Color.white;

    }
    /// <summary>
    /// Number of decimals used when rounding offsets for inactive points. An offset under 0.0005
    /// rounds to 0 and counts as no movement.
    /// </summary>
    int round = 3;
    void Update()
    {
        // The handle follows only the mouse's x. It keeps its parent's y and is placed at z = 0.
        pos = Camera.main.ScreenToWorldPoint(Input.mousePosition);
        if (select&&transform.parent != null)
        {
            transform.position = new Vector3(pos.x,transform.parent.position.y, 0);
        }

        if (Input.GetKey(KeyCode.Mouse0))
            if (select)
                if(EditBeamRebar.instacia!=null)
            {
                // Positive valL means points1 has moved left of where it started. Positive valR
                // means points2 has moved right. For example, a start of 2.0 and a current
                // position of 1.5 gives valL = 0.5.
                double valL = Math.Round(lPointInicia - aDC_Rebar.points1.transform.position.x, round);
                double valR = Math.Round(aDC_Rebar.points2.transform.position.x - RPointInicia, round);

                if (valL != 0)
                {

                    if (aDC_Rebar.points1.activeSelf)
                    {
                        // Snaps the left point by passing its displacement from the start through
                        // Geometrycs.redondear with the beam's minLogitud, then placing it at
                        // start plus that result. valL is recomputed from the snapped
                        // displacement.
                        aDC_Rebar.points1.transform.position = new Vector3((float)(lPointInicia + Geometrycs.redondear(aDC_Rebar.points1.transform.position.x - lPointInicia, StruturalBeam.instacia.minLogitud)), aDC_Rebar.points1.transform.position.y, aDC_Rebar.points1.transform.position.z);
                        valL = Geometrycs.redondear(lPointInicia - aDC_Rebar.points1.transform.position.x, StruturalBeam.instacia.minLogitud);
                    }
                    else
                        valL = Math.Round(lPointInicia - aDC_Rebar.points1.transform.position.x, round);


                }

                if (valR != 0)
                {
                    // Mirrors the left-point logic. Only an active point is moved; an inactive one
                    // just reports its rounded offset.
                    if (aDC_Rebar.points2.activeSelf)
                    {
                        aDC_Rebar.points2.transform.position = new Vector3((float)(RPointInicia + Geometrycs.redondear(aDC_Rebar.points2.transform.position.x - RPointInicia, StruturalBeam.instacia.minLogitud)), aDC_Rebar.points2.transform.position.y, aDC_Rebar.points2.transform.position.z);
                        valR = Geometrycs.redondear(aDC_Rebar.points2.transform.position.x - RPointInicia, StruturalBeam.instacia.minLogitud);
                    }
                    else
                    {

                        valR = Math.Round(aDC_Rebar.points2.transform.position.x - RPointInicia, round);
                    }
                }

                // Both fields are refreshed every frame the button is held. This holds even when
                // an offset is zero.
                EditBeamRebar.instacia.l.text = Units.ConvertShowUnits(0,valL, 3).ToString();
                   
                EditBeamRebar.instacia.r.text = Units.ConvertShowUnits(0,valR, 3).ToString();
            }

        if (Input.GetKeyUp(KeyCode.Mouse0))
            if (select)
                if (EditBeamRebar.instacia != null)
                {
                    // Runs through a coroutine so that Btn is called after the 0.01 s wait rather
                    // than in the release frame.
                    StartCoroutine(Editbeam_btn());

                }

    }
    private IEnumerator Editbeam_btn()
    {
        yield return new WaitForSeconds(0.01f);
        
        EditBeamRebar.instacia.Btn();
    }
    private void OnMouseOver()
    {
        // Every press over the sprite resets the start positions to 0 first. They stay 0 if there
        // is no parent ADC_Rebar, and in that case select is not set.
        if (Input.GetKeyDown(KeyCode.Mouse0))
        {
            lPointInicia = 0.0f;
            RPointInicia = 0.0f;
            if (aDC_Rebar != null)
            {
                lPointInicia = aDC_Rebar.points1.transform.position.x;
                RPointInicia = aDC_Rebar.points2.transform.position.x;
                if (Input.GetKey(KeyCode.Mouse0))
                {

                    select = true;
                }
            }
        }

        // Red while hovering with the button up, green while it is held.
        if (!Input.GetKey(KeyCode.Mouse0))

            GetComponent<SpriteRenderer>().color = colorOver;

        else
            GetComponent<SpriteRenderer>().color = colorSelect;





    }
    private void OnMouseExit()
    {
        // Restores white once the pointer leaves the sprite's collider.
        GetComponent<SpriteRenderer>().color = colorDeselect;
    }

}
