/*
 * Exchanges data with another process through named memory-mapped files. There is a one-byte
 * command slot, plus two pairs of data region and Int32 length slot: one pair for the whole Data
 * model and one for Interaction_Command. Objects are XML-serialized, written at offset 0 of their
 * region, and then their byte length is stored. Readers take the length first, check it against
 * the region's capacity, and copy that many bytes. Start must run before any read, write or
 * Do_Command, since the accessors are null until then.
 */
using System;
using System.IO;
using System.IO.MemoryMappedFiles;
using System.Xml;
using System.Xml.Serialization;
using UnityEngine;

using Main_clases;
using static Main_clases.Detailing;

public static class Command
{

    #region Komunicacion
    public static Interaction_Command interactiond_Command = new Interaction_Command();
    #endregion

    public static MemoryMappedFile Command_MMF = MemoryMappedFile.CreateOrOpen("Command", 1);

    public static MemoryMappedViewAccessor Command_writer = null;



    /// <summary>
    /// Region for the serialized Data model, up to 1,000,000,000 bytes. Its length lives in the
    /// separate Int32-sized map.
    /// </summary>
    public static MemoryMappedFile file = MemoryMappedFile.CreateOrOpen("MemoryFile", 1000000000);
    public static MemoryMappedFile file_array = MemoryMappedFile.CreateOrOpen("Array num", sizeof(Int32));
    public static MemoryMappedViewAccessor acces_W_A_N = null;
    public static MemoryMappedViewAccessor acces_W = null;

    public static MemoryMappedFile file_I = MemoryMappedFile.CreateOrOpen("MemoryFileInteraction", 1000000000);
    public static MemoryMappedFile fileArray_I = MemoryMappedFile.CreateOrOpen("MemoryArrayInteraction", sizeof(Int32));
    public static MemoryMappedViewAccessor acces_W_I = null;
    public static MemoryMappedViewAccessor acces_W_A_N_I = null;


    public static void Start()
    {

        Command_writer = Command_MMF.CreateViewAccessor();

        acces_W = file.CreateViewAccessor();
        acces_W_A_N = file_array.CreateViewAccessor();

        acces_W_I = file_I.CreateViewAccessor();
        acces_W_A_N_I = fileArray_I.CreateViewAccessor();
    }
    public static void Get_Command()
    {
        // Opens its own view and loops for as long as that view is readable, dispatching every
        // nonzero byte it reads, so this call does not return by itself.
        MemoryMappedViewAccessor access = MemoryMappedFile.CreateOrOpen("Command", 1).CreateViewAccessor();

        while (access.CanRead)
        {
            byte read_do = access.ReadByte(0);
            if (read_do != 0x0)
            {
                Do_Command(read_do);
            }

        }
    }

    public static void Do_Command(byte command)
    {
        switch (command)
        {
            case 0x0:
                break;
            // 0xb reads the interaction message and logs which story and beam it names; the ?.
            // keeps the log working when beamIndexs is absent. It then zeroes the slot so the next
            // poll in GetCommand.Update does not handle the same command again.
            case 0xb:

                Read_Data_Interaction();
                Debug.Log(interactiond_Command.elementType + "Story : " + interactiond_Command.beamIndexs?.indexStory + " Beam :" + interactiond_Command.beamIndexs?.indexBeam);
                Command_writer.Write(0, (int)0x0);   //limpia el comando que se recibe

                break;

        }
    }

    /// <summary>
    /// "Update" writes code 1 and "Refresh" writes code 2 to the slot. Any other string writes
    /// nothing.
    /// </summary>
    public static void Send_Command(string command)
    {
        if (command == "Update")
        {
            Command_writer.Write(0, (int)0x1);
            return;
        }
        if (command == "Refresh")
        {
            Command_writer.Write(0, (int)0x2);
            return;
        }

    }

    /// <summary>
    /// Serializes through XmlSerializer into an in-memory stream and returns its bytes. A null
    /// value throws ArgumentNullException.
    /// </summary>
    public static byte[] XmlSerializeToByte<T>(T value) where T : class
    {
        if (value == null) { throw new ArgumentNullException(); }
        XmlSerializer xs = new XmlSerializer(typeof(T));
        using (var stream = new MemoryStream())
        using (XmlWriter writer = XmlWriter.Create(stream))
        {
            xs.Serialize(writer, value);
            return stream.ToArray();
        }
    }

    public static T XmlDeserializeFromBytes<T>(byte[] bytes) where T : class
    {
        // Empty or null input throws before any parsing. This is the case ReadSharedArray yields
        // when the length slot holds 0.
        if (bytes == null || bytes.Length == 0) { throw new InvalidOperationException(); }
        XmlSerializer xs = new XmlSerializer(typeof(T));
        using (var stream = new MemoryStream(bytes))
        using (var reader = XmlReader.Create(stream))
        {
            return (T)xs.Deserialize(reader);
        }
    }

    public static void Send_Data()
    {
        // The bytes are written before their length, so the length slot changes only after the
        // data is in place.
        byte[] array = XmlSerializeToByte(Data_Static);

        acces_W.WriteArray(0, array, 0, array.Length);

        Int32 size = array.Length;
        acces_W_A_N.Write(0, size);
    }


    public static void Read_Data()
    {
        byte[] array = ReadSharedArray(acces_W_A_N, acces_W);
        // If deserialization throws, the exception is swallowed and Data_Static stays null. A bad
        // length from ReadSharedArray is thrown before the try and reaches the caller.
        Data_Static = null;
        try
        {
            Data_Static = XmlDeserializeFromBytes<Main_clases.Data>(array);
        }
        catch (System.Exception e)
        {
        }
    }

    public static void Send_Data_Interaction(Interaction_Command data)
    {
        byte[] array = XmlSerializeToByte(data);

        acces_W_I.WriteArray(0, array, 0, array.Length);

        Int32 size = array.Length;
        acces_W_A_N_I.Write(0, size);
    }


    public static void Read_Data_Interaction()
    {
        byte[] array = ReadSharedArray(acces_W_A_N_I, acces_W_I);
        interactiond_Command = null;
        // Unlike Read_Data, a failure here propagates to the caller and leaves
        // interactiond_Command null.
        interactiond_Command = XmlDeserializeFromBytes<Interaction_Command>(array);

    }

    /// <summary>
    /// Reads the byte count from the size map and rejects negative counts, or counts beyond the
    /// data view's capacity, with InvalidDataException. It then copies that many bytes from offset
    /// 0. For example, a size of 1200 returns the first 1200 bytes of the region.
    /// </summary>
    private static byte[] ReadSharedArray(MemoryMappedViewAccessor sizeAccessor, MemoryMappedViewAccessor dataAccessor)
    {
        int size = sizeAccessor.ReadInt32(0);
        if (size < 0 || size > dataAccessor.Capacity)
        {
            throw new InvalidDataException("Shared memory size out of range: " + size);
        }
        byte[] array = new byte[size];
        dataAccessor.ReadArray(0, array, 0, array.Length);
        return array;
    }


}

/// <summary>
/// Message naming the selected element. After deserialization, beamIndexs or colunmIndexs may be
/// null.
/// </summary>
public class Interaction_Command
{
    public string elementType;
    public BeamIndexs beamIndexs;
    public ColunmIndexs colunmIndexs;
}
public class BeamIndexs
{
    public int indexStory;
    public int indexBeam;
}
public class ColunmIndexs
{
    public int indexStory;
    public int indexBeam;
}
