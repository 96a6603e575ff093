/*
 * Holds a numeric value in internal units behind a legacy Unity InputField. It converts between
 * internal and shown units through Main_clases.Units using the unit index Unitind. Start and Value
 * parse the field text into value, while Btn_Sumar and Btn_Resta step value by add and set act.
 * Actualizar and OnEnable write value back to the field in shown units.
 */
using UnityEngine;
using UnityEngine.UI;
using TMPro;
using UnityEngine.Events;


public class ImputFieldNum : MonoBehaviour
{
    public InputField Input;
    public float add = 5;
    public double value;
    public bool act;
    public int Unitind;
    // Start is called before the first frame update
    void Start()
    {
        Input = GetComponent<InputField>();
        // Unlike Value, there is no catch here, so text that double.Parse rejects throws in Start.
        value = Main_clases.Units.ConvertInternalUnits(Unitind, (double)double.Parse(Input.text));
    }
    
    public void Actualizar(){
        if(Input != null)
            Input.text = Main_clases.Units.ConvertShowUnits(Unitind, value,3).ToString();
    }

    private void OnEnable()
    {
        if(Input != null)
            Input.text = Main_clases.Units.ConvertShowUnits(Unitind, value, 3).ToString();
    }


    public void Value(){
        if(Input != null){
            try{
                value = Main_clases.Units.ConvertInternalUnits(Unitind, (double)double.Parse(Input.text));
            }catch{
                value = 0;
                Input.text = Main_clases.Units.ConvertShowUnits(Unitind, value, 3).ToString();
            }
        }
    }

    public void Btn_Resta(){
        
        // With add 5, a value of 3 is left unchanged rather than going to -2.
        if(value >= add){
            value -= add;
            act = true;
            Input.text = Main_clases.Units.ConvertShowUnits(Unitind, value, 3).ToString();
        }
           
        

    }
    public void Btn_Sumar(){
        
        
        value += add;
        act = true;
        Input.text = Main_clases.Units.ConvertShowUnits(Unitind, value, 3).ToString();
        
    }

    

}
