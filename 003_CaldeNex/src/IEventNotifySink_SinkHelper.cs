/*
 * Receives event callbacks from a COM source and forwards each one to a matching public delegate
 * field, doing nothing when that field is null.
 */
namespace CaldeNex
{
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IEventNotifySink_SinkHelper : IEventNotifySink
    {
        /// <summary>
        /// Starts at 0 and is public so the code that connects this sink can store it and read it
        /// back.
        /// </summary>
        public int m_dwCookie;
        public void RunComplete(bool stoppedByUser)
        {
            // The null check lets a callback that arrives with no handler assigned be ignored
            // instead of throwing.
            if (this.m_RunCompleteDelegate != null)
            {
                this.m_RunCompleteDelegate(stoppedByUser);
            }
        }

        public void SimulationStatus(int generationCounter, int evaluationCounter, int epochCounter, int exemplarCounter)
        {
            if (this.m_SimulationStatusDelegate != null)
            {
                this.m_SimulationStatusDelegate(generationCounter, evaluationCounter, epochCounter, exemplarCounter);
            }
        }

        /// <summary>
        /// Internal, so only this assembly creates sinks, and every field starts cleared.
        /// </summary>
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
