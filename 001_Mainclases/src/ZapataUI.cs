/*
 * Edits the footing dimensions of ManagerColunm.instacia.structural_Column through five input
 * fields shown in the display units of entry 0 of Detailing.configuration.Units. Actualizar copies
 * the five values in and writes them to the fields. Each Change method parses one field back into
 * internal units. The instance that last ran Start is published in the static instancia.
 */
using Main_clases;
using UnityEngine;
using UnityEngine.UI;

public class ZapataUI : MonoBehaviour
{
    public double Df = 1;
    public double B = 1;
    public double L = 1;
    public double Esp = 0.3;
    public double width = 0.6;
    public static ZapataUI instancia;
    public InputField DFInput, BInput, LInput, EspInput, WInput;
    public GameObject container;

    // Start is called before the first frame update
    void Start()
    {
        instancia = this;
        Actualizar();
    }

    // Update is called once per frame
    void Update()
    {
        // Checked every frame; Escape deactivates the panel rather than destroying it.
        if (Input.GetKeyDown(KeyCode.Escape))
        {
            container.SetActive(false);
        }
    }

    public void Actualizar()
    {
        // ManagerColunm.instacia and its structural_Column must exist when Start runs, or this
        // throws. Each value passes through float before being stored as double.
        Df = (float)ManagerColunm.instacia.structural_Column.Df;
        B = (float)ManagerColunm.instacia.structural_Column.B;
        L = (float)ManagerColunm.instacia.structural_Column.L;
        Esp = (float)ManagerColunm.instacia.structural_Column.Esp;
        width = (float)ManagerColunm.instacia.structural_Column.Width;

        DFInput.text = Units.ConvertShowUnits(0, Df).ToString();
        BInput.text = Units.ConvertShowUnits(0, B).ToString();
        LInput.text = Units.ConvertShowUnits(0, L).ToString();
        EspInput.text = Units.ConvertShowUnits(0, Esp).ToString();
        WInput.text = Units.ConvertShowUnits(0, width).ToString();
    }

    public void ChangeDf()
    {
        try
        {
            Df = Units.ConvertInternalUnits(0, double.Parse(DFInput.text));
        }
        catch (System.Exception)
        {
            // Unparsable text resets the dimension to 0.1 in internal units and rewrites the field
            // with it. Text that parses is kept as typed, not reformatted.
            Df = 0.1;
            DFInput.text = Units.ConvertShowUnits(0, Df).ToString();
        }
    }

    public void ChangeB()
    {
        try
        {
            B = Units.ConvertInternalUnits(0, double.Parse(BInput.text));
        }
        catch (System.Exception)
        {
            B = 0.1;
            BInput.text = Units.ConvertShowUnits(0, B).ToString();
        }
    }

    public void ChangeL()
    {
        try
        {
            L = Units.ConvertInternalUnits(0, double.Parse(LInput.text));
        }
        catch (System.Exception)
        {
            L = 0.1;
            LInput.text = Units.ConvertShowUnits(0, L).ToString();
        }
    }

    public void ChangeEsp()
    {
        try
        {
            Esp = Units.ConvertInternalUnits(0, double.Parse(EspInput.text));
        }
        catch (System.Exception)
        {
            Esp = 0.1;
            EspInput.text = Units.ConvertShowUnits(0, Esp).ToString();
        }
    }

    public void ChangeWidth()
    {
        try
        {
            width = Units.ConvertInternalUnits(0, double.Parse(WInput.text));
        }
        catch (System.Exception)
        {
            width = 0.1;
            WInput.text = Units.ConvertShowUnits(0, width).ToString();
        }
    }
}
