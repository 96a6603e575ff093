/*
 * Handles selection of torsion rebar objects in the beam view, keeping the current one in
 * StruturalBeam.torsionRebar. A left click clears the other selections and registers this rebar.
 * While it is selected, Update also selects every torsion rebar that shares its index. Escape or
 * DesselectAll resets all of them and clears the reference.
 */
using static Main_clases.Detailing;
using UnityEngine;
using UnityEngine.Events;


public class TorsionRebar : MonoBehaviour
{
    public static TorsionRebar instacia;
    public int index;
    public bool selectBool;

    /// <summary>
    /// Material applied to the renderer every frame; swapped between the SelectBeam and
    /// SelectTorsionRebar resources.
    /// </summary>
    public Material select;
    
    public Vector2 p1;
    public Vector2 p2;
    
    public GameObject points1;
    public GameObject points2;

    public GameObject pointCenter;
    
    public bool mover;

    // Start is called before the first frame update
    void Start()
    {
        select = Resources.Load<Material>("SelectBeam");
        
    }

    // Update is called once per frame
    void Update()
    {
        // Runs each frame while selected, so rebars sharing the index stay highlighted; once
        // flagged, those rebars run the same loop themselves.
        if(selectBool)
        {
            foreach(GameObject t in StruturalBeam.instacia.torsionRebars)
            {
                if(t.GetComponent<TorsionRebar>().index == index)
                {
                    t.GetComponent<TorsionRebar>().selectBool = true;
                    t.GetComponent<TorsionRebar>().select = Resources.Load<Material>("SelectTorsionRebar");
                }
                
            }
        }
        GetComponent<MeshRenderer>().material = select;
        if(Input.GetKeyDown(KeyCode.Escape))
        {
            DesselectAll();
        }
    }

    public void DesselectAll()
    {
        selectBool = false;
        foreach(GameObject t in StruturalBeam.instacia.torsionRebars)
        {
            t.GetComponent<TorsionRebar>().selectBool = false;
            t.GetComponent<TorsionRebar>().select = Resources.Load<Material>("SelectBeam");
        }
        StruturalBeam.instacia.torsionRebar = null;
    }
    private void OnMouseOver()
    {
        if(Input.GetKeyDown(KeyCode.Mouse0))
        {
            // Clears any hook selection reference so only one kind of selection is active; hooks
            // get the Select_Edge material and are unflagged below.
            if(StruturalBeam.instacia.rebarElemetns != null)//Si es que la seleccion conatiene otra opcion se desecleccionara
            {
                StruturalBeam.instacia.rebarElemetns = null;
            }
            
            foreach(GameObject t in StruturalBeam.instacia.torsionRebars)
            {
                t.GetComponent<TorsionRebar>().select = Resources.Load<Material>("SelectBeam");
                t.gameObject.GetComponent<TorsionRebar>().selectBool = false;
            }
            foreach(GameObject obj in StruturalBeam.instacia.rebarsHook)
            {
                obj.gameObject.GetComponent<MeshRenderer>().material = Resources.Load<Material>("Select_Edge");
                obj.gameObject.GetComponent<ADC_Rebar>().selectBool = false;
            }
            StruturalBeam.instacia.torsionRebar = this;
            // Flags the beam to refresh torsion data for the rebar at indexTorsionRebar.
            StruturalBeam.instacia.torsion_data_update = true;
            StruturalBeam.instacia.indexTorsionRebar = index;
            selectBool = true;
        }
    }
}
