/*
 * A sprite button for the beam menu that tints on hover. When the right mouse button is released
 * over it, it runs the action picked by beamBtn. C, R and L call the matching StruturalBeam method
 * with the index from the SelectIndexBeam on MenuStrutureBeam.col. bot shows imputCTop above that
 * object.
 */
using UnityEngine;

public class Btn_Toggle_Beam : MonoBehaviour
{
    public MenuStrutureBeam MenuStrutureBeam;
    public StruturalBeam beam;
    public typeBeamBtn beamBtn;

    public Color colorOver;
    public Color colorNormal;
    public GameObject imputCTop;

    void Start()
    {
        // Needs a scene object named StruturalBeam. Otherwise Find returns null and GetComponent
        // then throws.
        beam = GameObject.Find("StruturalBeam").GetComponent<StruturalBeam>();
        GetComponent<SpriteRenderer>().color = colorNormal;
    }

    public void BtnC()
    {
        beam.BtnC(MenuStrutureBeam.col.GetComponent<SelectIndexBeam>().index);
    }
    public void BtnR()
    {
        beam.BtnR(MenuStrutureBeam.col.GetComponent<SelectIndexBeam>().index);
    }
    public void BtnL()
    {
        beam.BtnL(MenuStrutureBeam.col.GetComponent<SelectIndexBeam>().index);
    }
    private void OnMouseExit()
    {
        GetComponent<SpriteRenderer>().color = colorNormal;
    }
    private void OnMouseEnter()
    {
        GetComponent<SpriteRenderer>().color = colorOver;
    }
    private void OnMouseOver()
    {
        if (Input.GetKeyUp(KeyCode.Mouse1))
        {
            if (beamBtn == typeBeamBtn.C)
            {
                BtnC();
            }
            if (beamBtn == typeBeamBtn.R)
            {
                BtnR();
            }
            if (beamBtn == typeBeamBtn.L)
            {
                BtnL();
            }
            if (beamBtn == typeBeamBtn.bot)
            {
                // Half a unit above the selected element.
                imputCTop.gameObject.transform.position = MenuStrutureBeam.col.transform.position + new Vector3(0, .5f, 0);
                imputCTop.SetActive(true);
            }
            GetComponent<SpriteRenderer>().color = colorNormal;
        }
    }
}
