/*
 * Opens the shared memory maps and loads the Data model on Awake, then polls the command slot
 * every frame and dispatches its byte.
 */
using UnityEngine;

using Main_clases;
using static Main_clases.Detailing;
using Newtonsoft.Json;

public class GetCommand : MonoBehaviour
{
    public Data data;
    void Awake()
    {
        Command.Start();
        Command.Read_Data();
        data = Data_Static;


    }

    void Update()
    {
        if (Command.Command_writer.CanRead)
        {

            Command.Do_Command(Command.Command_writer.ReadByte(0));
        }

    }


}
