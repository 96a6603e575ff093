/*
 * Sits on each column frame collider. A click copies that frame's tie spacings and zone lengths
 * into the column panel and shows that panel in place of the footing panel. It also records the
 * collider index that ManagerColunm.Change later uses. Clicks are ignored while the mouse is
 * inside a 330 × 120 pixel area at the top-left of the screen.
 */
using UnityEngine;

public class SelectCollisionIndex : MonoBehaviour
{
    public static SelectCollisionIndex instacia;
    public int index;
    bool tas;
    void Start()
    {
        instacia = this;
    }

    private void Update()
    {
        Vector3 o = Input.mousePosition;
        // Mouse y counts up from the bottom, so y above Screen.height − 120 lies in the top 120
        // pixels.
        if (o.x > 0 && o.x < 330 && o.y < Screen.height && o.y > Screen.height - 120)
        {
            tas = true;
        }
        else
        {
            tas = false;
        }
    }

    public void OnMouseOver()
    {
        if (!tas && Input.GetKeyDown(KeyCode.Mouse0))
        {
            Change();
        }
    }

    public void Change()
    {
        // index is this collider's position in Uniques, which identifies the frame whose
        // Tie_distribution is copied.
        int ind = Main_clases.Detailing.Data_Static.Frames.FindIndex(f => f.Unique == ManagerColunm.instacia.structural_Column.Uniques[index]);

        ColunmUI.instancia.s1 = Main_clases.Detailing.Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.S1;
        ColunmUI.instancia.s2 = Main_clases.Detailing.Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.S2;
        ColunmUI.instancia.s3 = Main_clases.Detailing.Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.S3;

        ColunmUI.instancia.l1 = Main_clases.Detailing.Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Long_I;
        ColunmUI.instancia.l2 = Main_clases.Detailing.Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Long_C;
        ColunmUI.instancia.l3 = Main_clases.Detailing.Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Long_J;

        // The fields are refreshed after all six values are set, so none of them shows a stale
        // value.
        ColunmUI.instancia.Actualizar();
        if (ZapataUI.instancia.container.activeSelf)
        {
            ColunmUI.instancia.container.SetActive(true);
            ZapataUI.instancia.container.SetActive(false);
        }
        else
        {
            ColunmUI.instancia.container.SetActive(true);
        }


        ManagerColunm.instacia.ind = index;
    }
}
