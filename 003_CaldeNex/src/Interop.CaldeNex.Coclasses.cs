namespace CaldeNex
{
    using System.Runtime.InteropServices;

    [ComImport, Guid("0F57C140-A7F1-11CF-88FE-444553540000"), CoClass(typeof(ApplicationClass))]
    public interface Application : INOLEApp
    {
    }

    [ComImport, Guid("440236A1-8721-11CF-88FE-444553540000"), CoClass(typeof(DocumentClass))]
    public interface Document : INS, IEventNotifySink_Event
    {
    }

    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface IEventNotifySink_Event
    {
        event IEventNotifySink_RunCompleteEventHandler RunComplete;
        event IEventNotifySink_SimulationStatusEventHandler SimulationStatus;
    }
}
