/*
 * Shows and edits one longitudinal rebar drawn as a mesh. A click makes it the only selected bar
 * among StruturalBeam.rebarsHook, deselects the torsion bars and hands the bar to EditBeamRebar.
 * While it is selected, Update shows end and center markers, registers the bar on StruturalBeam
 * and EditBeamRebar each frame, and handles Delete and Escape. Dragging the center marker moves
 * the whole bar.
 */
using UnityEngine;

//Control de los bordes de selección de las varillas 
public class ADC_Rebar : MonoBehaviour
{
    public static ADC_Rebar instacia;
    public int index;
    public bool selectBool;
    public Material select;
    /// <summary>
    /// End points of the bar. Start reads them to place the markers, so they must be set before
    /// Start runs, and EditBeamRebar.Btn rewrites them.
    /// </summary>
    public Vector2 p1, p2;
    public GameObject points1, points2, pointCenter;
    public bool mover;


    void Start()
    {

        select = Resources.Load<Material>("SelectBeam");
        points1 = Instantiate(Resources.Load<GameObject>("Points"), p1, Quaternion.identity, transform);
        points2 = Instantiate(Resources.Load<GameObject>("Points"), p2, Quaternion.identity, transform);
        // Midpoint marker: p1 (0,0) and p2 (4,0) give (2,0). All three markers are children of the
        // bar, so they move with it.
        pointCenter = Instantiate(Resources.Load<GameObject>("Points Center"), (p1 + p2) / 2, Quaternion.identity, transform);
        points1.SetActive(false);
        points2.SetActive(false);

    }

 
    void Update()
    {
        // While the center marker is being dragged (PointsMove.select), the end markers stay
        // hidden and the bar follows the center marker.
        if (!pointCenter.GetComponent<PointsMove>().select)
        {
            points1.SetActive(selectBool);
            points2.SetActive(selectBool);
        }
        pointCenter.SetActive(selectBool);

        if (selectBool)
        {
            if (pointCenter.GetComponent<PointsMove>().select)
            {
                transform.position = pointCenter.transform.position;
                points1.SetActive(false);
                points2.SetActive(false);
            }
            else
            {
                points1.SetActive(true);
                points2.SetActive(true);
            }
            StruturalBeam.instacia.btnDown.SetActive(true);
            StruturalBeam.instacia.btnUp.SetActive(true);
            StruturalBeam.instacia.rebarElemetns = this;
            EditBeamRebar.instacia.aDC_Rebar = this;
            GetComponent<MeshRenderer>().material = select;

            // Deletes the rebar at this index in the beam model, then Reload rebuilds the drawn
            // bars.
            if (Input.GetKeyDown(KeyCode.Delete))
            {
                StruturalBeam.instacia.beam.Delete_Long_Rebar(index);
                // The bar is drawn twice (in place and in the schedule) and both copies may be
                // selected; the other copy must not delete again this frame.
                foreach (GameObject g in StruturalBeam.instacia.rebarsHook) g.GetComponent<ADC_Rebar>().selectBool = false;
                StruturalBeam.instacia.rebarElemetns = null;
                StruturalBeam.instacia.Reload();
            }

        }
        else
        {

            GetComponent<MeshRenderer>().material = Resources.Load<Material>("Select_Edge");
        }
        if (Input.GetKeyDown(KeyCode.Escape))
        {
            // Every bar runs this on Escape, so all bars clear their selection in the same frame.
            DesselectAll();
        }
        // With the collider off, OnMouseOver stops firing on a selected bar until it is
        // deselected.
        GetComponent<MeshCollider>().enabled = !selectBool;

    }
    /// <summary>
    /// Clears only this bar's flag, plus the shared torsion-edit state and the editor target.
    /// </summary>
    public void DesselectAll()
    {

        selectBool = false;

        foreach (Transform t in StruturalBeam.instacia.pointsTorsion)
        {
            t.gameObject.SetActive(false);
        }

        StruturalBeam.instacia.torsionCanvas.SetActive(false);

        StruturalBeam.instacia.addTorsionRebar = false;
        StruturalBeam.instacia.rebarElemetns = null;

        EditBeamRebar.instacia.aDC_Rebar = null;
    }
    private void OnMouseOver()
    {
        if (!StruturalBeam.instacia.addTorsionRebar && !StruturalBeam.instacia.pointsADC_Rebar)
        {
            if (Input.GetKeyDown(KeyCode.Mouse0))
            {
               
                // Set before ActualizaLength, which updates the length field only when a target is
                // already held.
                EditBeamRebar.instacia.aDC_Rebar = this;
                //Verifica si tenia una de torcion seleccionada 
                if (StruturalBeam.instacia.torsionRebar != null)
                {
                    StruturalBeam.instacia.torsionRebar = null;
                }

               

                StruturalBeam.instacia.btnSlect.SetActive(true);
                EditBeamRebar.instacia.ActualizaLength(this);
                StruturalBeam.instacia.rebar_data_update = true;
                //Verifica que el objeto que se selecciono se la varilla de flexion
                //verifica que la varilla de fexion fuera seleccionada para desmarcar                
                foreach (GameObject g in StruturalBeam.instacia.rebarsHook)
                {
                    g.gameObject.GetComponent<MeshRenderer>().material = Resources.Load<Material>("Select_Edge");
                    // selectBool still holds this bar's old flag. Clicking an unselected bar
                    // clears every flag, its own included, before the flag is set true below.
                    // Clicking an already selected bar clears none.
                    if (!selectBool)
                    {
                        g.gameObject.GetComponent<ADC_Rebar>().selectBool = false;
                    }
                }
                selectBool = true;
                StruturalBeam.instacia.btnSlect.SetActive(selectBool);
                //Verificar si la varilla de torcion estan selecionada las desmarcar
                foreach (GameObject g in StruturalBeam.instacia.torsionRebars)
                {
                    g.GetComponent<TorsionRebar>().select = Resources.Load<Material>("SelectBeam");
                    g.gameObject.GetComponent<TorsionRebar>().selectBool = false;
                }
                StruturalBeam.instacia.rebarSelect = index;
                StruturalBeam.instacia.rebarElemetns = this;

                // Btn runs with the length field just refreshed for this bar.
                EditBeamRebar.instacia.Btn();
            }


        }

    }
}
