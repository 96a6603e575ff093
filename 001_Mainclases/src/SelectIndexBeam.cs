/*
 * Holds the index that Btn_Toggle_Beam passes to StruturalBeam's C, R and L actions.
 */
using UnityEngine;

public class SelectIndexBeam : MonoBehaviour
{
    public int index;
}
