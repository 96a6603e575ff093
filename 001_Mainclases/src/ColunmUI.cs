/*
 * Holds tie spacings s1–s3 and zone lengths l1–l3 for the column panel, shows them through the
 * unit conversion helper, and parses them back from the input fields. Each Change handler converts
 * the typed text to internal units. While both end lengths are zero, a spacing typed into one
 * field is copied to the other two. Any exception while reading a field resets it to a default.
 * Other scripts set the public values and then call Actualizar to refresh every field.
 */
using System.Collections.Generic;
using UnityEngine;
using UnityEngine.UI;
using Main_clases;
using System;

public class ColunmUI : MonoBehaviour
{
    /// <summary>
    /// Set in Awake, so it is null until a ColunmUI has awakened. When several exist, the last one
    /// to awaken is the one other scripts reach.
    /// </summary>
    public static ColunmUI instancia;
    public InputField s1Input, s2Input, s3Input, l1Input, l3Input;
    public Text textL2;
    public double s1, s2, s3, l1, l2, l3;
    public GameObject container;
    void Awake()
    {
        instancia = this;
    }
    private void Update()
    {
        if (Input.GetKeyDown(KeyCode.Escape))
        {
            container.SetActive(false);
        }

        // l2 has no input field, so its label is redrawn every frame from whatever value other
        // scripts last stored.
        textL2.text = Main_clases.Units.ConvertShowUnits(0, l2, 3).ToString();
    }

    public void Actualizar()
    {
        s1Input.text = Main_clases.Units.ConvertShowUnits(0, s1, 3).ToString();
        s2Input.text = Main_clases.Units.ConvertShowUnits(0, s2, 3).ToString();
        s3Input.text = Main_clases.Units.ConvertShowUnits(0, s3, 3).ToString();
        l1Input.text = Main_clases.Units.ConvertShowUnits(0, l1, 3).ToString();
        textL2.text = Main_clases.Units.ConvertShowUnits(0, l2, 3).ToString();
        l3Input.text = Main_clases.Units.ConvertShowUnits(0, l3, 3).ToString();
    }

    public void ChangeS1()
    {
        try
        {
            s1 = Main_clases.Units.ConvertInternalUnits(0, double.Parse(s1Input.text));

            // Zero end lengths mean one uniform spacing, so the other two spacings follow this
            // one. For example, with l1 = l3 = 0, typing 0.2 here leaves s1, s2 and s3 all holding
            // the same converted value.
            if (l1 == 0 && l3 == 0)
            {
                s2 = s1;
                s3 = s1;

                s2Input.text = Main_clases.Units.ConvertShowUnits(0, s2, 3).ToString();
                s3Input.text = Main_clases.Units.ConvertShowUnits(0, s3, 3).ToString();
            }
        }
        catch (Exception e)
        {
            // If double.Parse or the conversion throws, the spacing falls back to 0.1 in internal
            // units and the field is rewritten with it.
            s1 = 0.1;
            s1Input.text = Main_clases.Units.ConvertShowUnits(0, s1, 3).ToString();
        }
    }
    public void ChangeS2()
    {
        try
        {
            s2 = Main_clases.Units.ConvertInternalUnits(0, double.Parse(s2Input.text));

            if (l1 == 0 && l3 == 0)
            {
                s1 = s2;
                s3 = s2;

                s1Input.text = Main_clases.Units.ConvertShowUnits(0, s1, 3).ToString();
                s3Input.text = Main_clases.Units.ConvertShowUnits(0, s3, 3).ToString();
            }
        }
        catch (Exception e)
        {
            s2 = 0.1;
            s2Input.text = Main_clases.Units.ConvertShowUnits(0, s2, 3).ToString();
        }
    }
    public void ChangeS3()
    {
        try
        {
            s3 = Main_clases.Units.ConvertInternalUnits(0, double.Parse(s3Input.text));


            if (l1 == 0 && l3 == 0)
            {
                s1 = s3;
                s2 = s3;

                s1Input.text = Main_clases.Units.ConvertShowUnits(0, s1, 3).ToString();
                s2Input.text = Main_clases.Units.ConvertShowUnits(0, s2, 3).ToString();

            }



        }
        catch (Exception e)
        {
            s3 = 0.1;
            s3Input.text = Main_clases.Units.ConvertShowUnits(0, s3, 3).ToString();
        }
    }
    public void ChangeL1()
    {
        try
        {
            l1 = Main_clases.Units.ConvertInternalUnits(0, double.Parse(l1Input.text));

        }
        catch (Exception e)
        {
            // Lengths fall back to 0.50 instead. Changing a length never touches the spacings.
            l1 = 0.50;
            l1Input.text = Main_clases.Units.ConvertShowUnits(0, l1, 3).ToString();
        }
    }

    public void ChangeL3()
    {
        try
        {
            l3 = Main_clases.Units.ConvertInternalUnits(0, double.Parse(l3Input.text));
        }
        catch (Exception e)
        {
            l3 = 0.50;
            l3Input.text = Main_clases.Units.ConvertShowUnits(0, l3, 3).ToString();
        }
    }
}
/// <summary>
/// Parallel per-entry lists. Nothing here keeps their lengths equal, so code that fills this class
/// must add to every list together.
/// </summary>
[Serializable]
public class Column_Elevation_Draw
{
    public Vector2 Posicion;
    public string grid_1;
    public string grid_2;
    public List<string> name = new List<string> { };
    public List<double> alturatotal = new List<double> { };
    public List<double> altura = new List<double> { };
    public List<double> width = new List<double> { };
    public List<double> height = new List<double> { };
    public List<double> angle = new List<double> { };
    public List<double> height_beam = new List<double> { };
    public List<string> section_names = new List<string> { };
    public List<double> l1 = new List<double> { };
    public List<double> l2 = new List<double> { };
    public List<double> l3 = new List<double> { };
    public List<double> s1 = new List<double> { };
    public List<double> s2 = new List<double> { };
    public List<double> s3 = new List<double> { };
}
