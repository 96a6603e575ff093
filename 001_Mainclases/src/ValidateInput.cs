/*
 * Keeps an InputField and a value in internal units in step, using entry Unitind of
 * Detailing.configuration.Units. Value parses the text, stores it internally and rewrites the
 * field in display units rounded to three decimals.
 */
using Main_clases;
using UnityEngine;
using UnityEngine.UI;

public class ValidateInput : MonoBehaviour
{
    public InputField Input;
    public double value;
    public int Unitind;
    // Start is called before the first frame update
    void Start()
    {
        Input = GetComponent<InputField>();
        try
        {
            value = Units.ConvertInternalUnits(Unitind, double.Parse(Input.text));
        }
        catch
        {
            value = 0;
        }
        
    }

    // Update is called once per frame
    void Update()
    {
        
    }

    public void Value()
    {
        if (Input != null)
        {
            try
            {
                value = Units.ConvertInternalUnits(Unitind, double.Parse(Input.text));
                Input.text = Units.ConvertShowUnits(Unitind, value).ToString();
            }
            catch
            {
                // Unparsable text is replaced by the last good value.
                Input.text = Units.ConvertShowUnits(Unitind, value).ToString();
            }            
        }
        
    }
}
