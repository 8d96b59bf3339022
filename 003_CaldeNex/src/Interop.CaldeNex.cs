/*
 * Declares late-bound COM bindings for an external application. One binding is an event sink,
 * IEventNotifySink, that reports run completion and simulation counters; the other, INOLEApp, is
 * an automation interface that opens, activates and closes breadboards, resolves paths, controls
 * the main window and queries modes and versions. Both interfaces are IDispatch-only, so every
 * call is routed by its DispId rather than by declaration order. The two delegates have the same
 * parameter lists as the sink's methods, which lets managed handlers be typed to match those
 * callbacks.
 */
namespace CaldeNex
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComVisible(false) keeps this delegate type out of COM exposure. Its single bool parameter
    /// has the same shape as IEventNotifySink.RunComplete.
    /// </summary>
    [ComVisible(false)]
    public delegate void IEventNotifySink_RunCompleteEventHandler(bool stoppedByUser);

    /// <summary>
    /// The four int counters appear in the same order as in IEventNotifySink.SimulationStatus:
    /// generation, evaluation, epoch, exemplar. Reordering them here would pair a handler's
    /// arguments with the wrong counters.
    /// </summary>
    [ComVisible(false)]
    public delegate void IEventNotifySink_SimulationStatusEventHandler(int generationCounter, int evaluationCounter, int epochCounter, int exemplarCounter);

    /// <summary>
    /// ComImport with InterfaceIsIDispatch makes the runtime invoke these members through IDispatch
    /// by dispatch ID. The GUID and DispIds must therefore match the server's type library exactly,
    /// while the order of members in this declaration has no effect.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("EECFF9A1-498D-11D3-8DCC-0060978D6BC9"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IEventNotifySink
    {
        /// <summary>
        /// PreserveSig together with InternalCall means the runtime's COM call path supplies the
        /// method body, so no managed implementation is written for these members.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void RunComplete(bool stoppedByUser);
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SimulationStatus(int generationCounter, int evaluationCounter, int epochCounter, int exemplarCounter);
    }

    /// <summary>
    /// The dispatch IDs below are neither contiguous nor sorted. For example, 0x24 (36) sits next
    /// to 33, and 13 follows it. Each member is matched only by its own DispId, so renaming a
    /// method is harmless, but changing a DispId calls a different server member.
    /// </summary>
    [ComImport, Guid("0F57C140-A7F1-11CF-88FE-444553540000"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface INOLEApp
    {
        /// <summary>
        /// Because the return is marshaled as IDispatch, callers receive a late-bound COM object as
        /// object. They must use reflection or dynamic to call its members.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)][return: MarshalAs(UnmanagedType.IDispatch)]
        object activeBreadboard();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)][return: MarshalAs(UnmanagedType.IDispatch)]
        object newBreadboard();
        /// <summary>
        /// The name is marshaled as a BSTR, the convention every string parameter and string return
        /// in this interface follows.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)][DispId(28), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        object activateBreadboard([MarshalAs(UnmanagedType.BStr)] string breadboardName);
        [return: MarshalAs(UnmanagedType.BStr)][DispId(29), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        string appTempDirectory();
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
        object breadboards([MarshalAs(UnmanagedType.BStr)] string title);
        /// <summary>
        /// The flag travels as an int rather than a bool, so callers pass an integer value. The
        /// same applies to setExcelTrainingActive, displayInspector and setEvalPanelEnabled.
        /// </summary>
        [DispId(32), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setCswMode(int aBool);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
        object open([MarshalAs(UnmanagedType.BStr)] string path);
        /// <summary>
        /// Unlike runExecutable (0x1a), this member takes a second BSTR for the parameter string.
        /// Both members report their result as a bool.
        /// </summary>
        [DispId(30), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool runExecutableWithParameter([MarshalAs(UnmanagedType.BStr)] string exePath, [MarshalAs(UnmanagedType.BStr)] string parameter);
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void closeBreadboard();
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void maximize();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        void minimize();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        void restore();
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void sizeWindow(int cx, int cy);
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void moveWindow(int x, int y);
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int horizontalResolution();
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int verticalResolution();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(33)]
        bool customSolutionEvaluationMode();
        /// <summary>
        /// DispId 0x24 is 36, so this member sits numerically between customSolutionEvaluationMode
        /// (33) and customSolutionLevel (0x25, 37).
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x24)]
        bool customSolutionLearningMode();
        [return: MarshalAs(UnmanagedType.BStr)][DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        string pathFromActiveBreadboard([MarshalAs(UnmanagedType.BStr)] string relPath);
        /// <summary>
        /// This member returns a short, not an int, so callers must widen the value themselves
        /// where an int is needed.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x25)]
        short customSolutionLevel();
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)]
        string pathFromNS([MarshalAs(UnmanagedType.BStr)] string relPath);
        [return: MarshalAs(UnmanagedType.BStr)][DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        string pathFromWizard([MarshalAs(UnmanagedType.BStr)] string wizName, [MarshalAs(UnmanagedType.BStr)] string relPath);
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setExcelTrainingActive(int aBool);
        [DispId(0x27), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int versionLevel();
        /// <summary>
        /// Each wants* member takes a message string plus an int named now and returns a bool. They
        /// use consecutive DispIds 0x10 through 19 (16 to 19).
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x10)]
        bool wantsConsultants([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [DispId(0x11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool wantsDLLs([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [DispId(0x12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool wantsFlash([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [System.Runtime.InteropServices.DispId(19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool wantsUsers([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        /// <summary>
        /// runWizard returns nothing. Of the members that take a wizard name, only pathFromWizard
        /// yields a value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void runWizard([MarshalAs(UnmanagedType.BStr)] string name, [MarshalAs(UnmanagedType.BStr)] string args);
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int versionNumber();
        [DispId(0x16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool openApplicationDocument([MarshalAs(UnmanagedType.BStr)] string path, [MarshalAs(UnmanagedType.BStr)] string parameters);
        [System.Runtime.InteropServices.DispId(0x17), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void displayInspector(int display);
        [System.Runtime.InteropServices.DispId(0x18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool openDefaultEditorWithFile([MarshalAs(UnmanagedType.BStr)] string documentPath);
        [DispId(0x19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void closeApplication();
        [DispId(0x1a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool runExecutable([MarshalAs(UnmanagedType.BStr)] string exePath);
        [System.Runtime.InteropServices.DispId(0x1b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setEvalPanelEnabled(int aBool);
        [System.Runtime.InteropServices.DispId(0x22), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool isModified();
        [System.Runtime.InteropServices.DispId(0x23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void showNoActivate();
        /// <summary>
        /// DispId 0x1f is 31. It is declared last, yet numerically it falls between
        /// runExecutableWithParameter (30) and setCswMode (32).
        /// </summary>
        [DispId(0x1f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool evaluationMode();
    }
}
