/*
 * Serializable group of three Button references, editable in the Unity inspector.
 */
using UnityEngine;
using System;
using UnityEngine.UI;

[System.Serializable]
public class ToggleBeam
{
    public Button toggleC;
    public Button toggleR;
    public Button toggleL;
}
