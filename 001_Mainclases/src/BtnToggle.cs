/*
 * Every frame, shows one of two label objects, hides the other, and shows a third object only when
 * the flag that btnToggle flips is false.
 */
using UnityEngine;

public class BtnToggle : MonoBehaviour
{
    public GameObject textAdd , textRemover , obj;
    public bool toggle = true;

    void Update()
    {
        if(toggle)
        {
            textAdd.SetActive(true);
            textRemover.SetActive(false);
        }
        else
        {
            textAdd.SetActive(false);
            textRemover.SetActive(true);
        }
        obj.SetActive(!toggle);
    }

    public void btnToggle()
    {
        toggle = !toggle;
    }
}
