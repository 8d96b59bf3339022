namespace CaldeNex
{
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IEventNotifySink_SinkHelper : IEventNotifySink
    {
        public int m_dwCookie;
        public void RunComplete(bool a)
        {
            if (this.m_RunCompleteDelegate != null)
            {
                this.m_RunCompleteDelegate(a);
            }
        }

        public void SimulationStatus(int a, int b, int c, int d)
        {
            if (this.m_SimulationStatusDelegate != null)
            {
                this.m_SimulationStatusDelegate(a, b, c, d);
            }
        }

        internal IEventNotifySink_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_RunCompleteDelegate = null;
            this.m_SimulationStatusDelegate = null;
        }

        public IEventNotifySink_RunCompleteEventHandler m_RunCompleteDelegate;
        public IEventNotifySink_SimulationStatusEventHandler m_SimulationStatusDelegate;
    }
}
