// Stand-in of the host's event-manager control, the COM class CadEvMgr60 (not the control
// itself). There is no COM here: AxCadEvMgr60 makes this class by its ProgId through
// CreateObject, which finds it in the program's folder. While Initialize is on, it raises the
// host's command events into the sinks advised on its connection point, on the thread that
// switched it on (the form's). The events are read from the plain text file that CADHOST_EVENTS
// names, one a line, `CommandStart <bTransparent> <commandId>` or `CommandEnd ...`; lines added
// while the program runs are raised at the next tick, other lines are passed over.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using CadevmgrLib60;

namespace CadEvMgrStandIn
{
    [ProgId("CadevmgrLib60.CadEvMgr60")]
    [Guid("559F1770-EBDD-11D1-965C-0000F875A70E")]
    public class CadEvMgr60 : IConnectionPointContainer, IConnectionPoint
    {
        private readonly Dictionary<int, _DCadEvMgrEvents60> sinks = new Dictionary<int, _DCadEvMgrEvents60>();
        private int lastCookie;
        private int raised;        // lines of the event file raised so far
        private Timer timer;

        public bool Initialize
        {
            get { return timer != null && timer.Enabled; }
            set
            {
                if (timer == null)
                {
                    timer = new Timer { Interval = 100 };
                    timer.Tick += delegate { RaiseNewEvents(); };
                }
                timer.Enabled = value;
            }
        }

        private void RaiseNewEvents()
        {
            string path = Environment.GetEnvironmentVariable("CADHOST_EVENTS");
            if (path == null || !File.Exists(path)) return;
            string[] lines = File.ReadAllLines(path);
            for (; raised < lines.Length && Initialize; raised++)
            {
                string[] words = lines[raised].Split((char[]) null, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length != 3) continue;
                short transparent = short.Parse(words[1]);
                int commandId = int.Parse(words[2]);
                foreach (_DCadEvMgrEvents60 sink in new List<_DCadEvMgrEvents60>(sinks.Values))
                {
                    if (words[0] == "CommandStart") sink.CommandStart(ref transparent, ref commandId);
                    else if (words[0] == "CommandEnd") sink.CommandEnd(ref transparent, ref commandId);
                }
            }
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_DCadEvMgrEvents60).GUID)
                throw new COMException("No connection point for this interface", unchecked((int) 0x80040200));
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, (_DCadEvMgrEvents60) pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            sinks.Remove(dwCookie);
        }

        // Not called by the programs.
        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotImplementedException(); }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotImplementedException(); }
        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotImplementedException(); }
    }
}
