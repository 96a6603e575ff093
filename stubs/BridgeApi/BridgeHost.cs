// Stand-in for the analysis program's bridge API objects: the entry point that holds the four
// root objects over one model, and the IPC channel that serves them for channel mode.
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Ipc;
using BelvoTec;

namespace BridgeApi
{
    public class BridgeHost
    {
        public BridgeModel Model { get; } = new BridgeModel();
        public cBridgeDesignRequest DesignRequest { get; }
        public cBridgeModeler Modeler { get; }
        public cBridgeAdvancedSuper AdvancedSuper { get; }
        public cBridgeGroup Group { get; }

        public BridgeHost()
        {
            DesignRequest = new BridgeDesignRequest(Model);
            Modeler = new BridgeModeler(Model);
            AdvancedSuper = new BridgeAdvancedSuper(Model);
            Group = new BridgeGroup(Model);
        }

        // Publishes every object of the tree under its interface's name at ipc://channelName/.
        public IDisposable Serve(string channelName)
        {
            var channel = new IpcChannel(new Hashtable { ["portName"] = channelName, ["name"] = "BridgeApi-" + Guid.NewGuid() }, null, null);
            ChannelServices.RegisterChannel(channel, false);
            var served = new Served { Channel = channel };
            Publish(DesignRequest, typeof(cBridgeDesignRequest), served.Objects);
            Publish(Modeler, typeof(cBridgeModeler), served.Objects);
            Publish(AdvancedSuper, typeof(cBridgeAdvancedSuper), served.Objects);
            Publish(Group, typeof(cBridgeGroup), served.Objects);
            return served;
        }

        static void Publish(object obj, Type iface, List<MarshalByRefObject> objects)
        {
            RemotingServices.Marshal((MarshalByRefObject)obj, iface.Name);
            objects.Add((MarshalByRefObject)obj);
            foreach (var p in iface.GetProperties())
                if (p.PropertyType.IsInterface) Publish(p.GetValue(obj), p.PropertyType, objects);
        }

        class Served : IDisposable
        {
            public IpcChannel Channel;
            public List<MarshalByRefObject> Objects = new List<MarshalByRefObject>();
            public void Dispose()
            {
                foreach (var o in Objects) RemotingServices.Disconnect(o);
                ChannelServices.UnregisterChannel(Channel);
            }
        }
    }

    // Base of every host object: reachable through a channel, with a lease that never expires.
    // The roots get the model; each child is built once, on first read, over its parent's model.
    public class HostObject : MarshalByRefObject
    {
        protected BridgeModel M { get; private set; }
        readonly ConcurrentDictionary<Type, HostObject> children = new ConcurrentDictionary<Type, HostObject>();
        protected HostObject() { }
        protected HostObject(BridgeModel model) { M = model; }
        public override object InitializeLifetimeService() => null;

        protected T Child<T>() where T : HostObject, new() => (T)children.GetOrAdd(typeof(T), _ => new T { M = M });

        // Status 1 leaves the ByRef value as it came.
        protected static int Read<TKey, TValue>(Dictionary<TKey, TValue> values, TKey key, ref TValue value)
        {
            if (!values.TryGetValue(key, out var v)) return 1;
            value = v;
            return 0;
        }
        protected static int NameList(IEnumerable<string> names, ref int count, ref string[] list)
        {
            list = names.ToArray();
            count = list.Length;
            return 0;
        }
    }
}
