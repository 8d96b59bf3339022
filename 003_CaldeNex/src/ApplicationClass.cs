namespace CaldeNex
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport plus the Guid makes new ApplicationClass() create the COM object registered under
    /// that CLSID instead of a managed instance. FCanCreate marks it as creatable.
    /// ClassInterfaceType.None generates no extra class interface, so callers reach members through
    /// the two implemented interfaces or these stubs.
    /// </summary>
    [ComImport, Guid("0F57C141-A7F1-11CF-88FE-444553540000"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class ApplicationClass : INOLEApp, Application
    {
        /// <summary>
        /// Dispatch IDs run from 1 through 39 and each is used once, but they do not follow source
        /// order (this first member is 28). A new member needs an unused ID, and changing an
        /// existing ID would route calls to a different server member.
        /// </summary>
        [DispId(0x1c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object activateBreadboard([MarshalAs(UnmanagedType.BStr)] string breadboardName);
        /// <summary>
        /// Members marshalled as IDispatch return a late-bound COM object typed as object, so
        /// callers must cast it to a known interface or use late binding to reach its members.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        public virtual extern object activeBreadboard();
        /// <summary>
        /// The server returns the result as a BSTR, and the marshaller converts it to a managed
        /// string.
        /// </summary>
        [DispId(0x1d)][return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string appTempDirectory();
        /// <summary>
        /// A string argument is converted to a BSTR for the duration of the call, so a managed null
        /// reaches the server as a null BSTR.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)][DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern object breadboards([MarshalAs(UnmanagedType.BStr)] string title);
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void closeBreadboard();
        [DispId(0x19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void closeApplication();
        [return: MarshalAs(UnmanagedType.IDispatch)][DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern object newBreadboard();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)][DispId(4)]
        public virtual extern object open([MarshalAs(UnmanagedType.BStr)] string path);
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void maximize();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        public virtual extern void minimize();
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void restore();
        /// <summary>
        /// Both ints pass by value unchanged, and nothing on the managed side checks their range.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void sizeWindow(int cx, int cy);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        public virtual extern void moveWindow(int x, int y);
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int horizontalResolution();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        public virtual extern int verticalResolution();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)][DispId(13)]
        public virtual extern string pathFromActiveBreadboard([MarshalAs(UnmanagedType.BStr)] string relPath);
        [DispId(14)][return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string pathFromNS([MarshalAs(UnmanagedType.BStr)] string relPath);
        [return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(15)]
        public virtual extern string pathFromWizard([MarshalAs(UnmanagedType.BStr)] string wizName, [MarshalAs(UnmanagedType.BStr)] string relPath);
        /// <summary>
        /// These four members share one shape: a message string plus an int, returning bool. The
        /// int is passed through as-is and is never interpreted on the managed side.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x10)]
        public virtual extern bool wantsConsultants([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [DispId(0x11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool wantsDLLs([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x12)]
        public virtual extern bool wantsFlash([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [DispId(0x13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool wantsUsers([MarshalAs(UnmanagedType.BStr)] string aMessage, int now);
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void runWizard([MarshalAs(UnmanagedType.BStr)] string name, [MarshalAs(UnmanagedType.BStr)] string args);
        /// <summary>
        /// Separate from versionLevel at ID 39, so the two are distinct server calls with possibly
        /// different results.
        /// </summary>
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int versionNumber();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x16)]
        public virtual extern bool openApplicationDocument([MarshalAs(UnmanagedType.BStr)] string path, [MarshalAs(UnmanagedType.BStr)] string parameters);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x17)]
        public virtual extern void displayInspector(int display);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x18)]
        public virtual extern bool openDefaultEditorWithFile([MarshalAs(UnmanagedType.BStr)] string documentPath);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1a)]
        public virtual extern bool runExecutable([MarshalAs(UnmanagedType.BStr)] string exePath);
        /// <summary>
        /// Like setCswMode, setExcelTrainingActive and displayInspector, this takes an int rather
        /// than a bool. The value crosses as a 32-bit integer, and the caller picks the numeric
        /// encoding.
        /// </summary>
        [DispId(0x1b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void setEvalPanelEnabled(int aBool);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(30)]
        public virtual extern bool runExecutableWithParameter([MarshalAs(UnmanagedType.BStr)] string exePath, [MarshalAs(UnmanagedType.BStr)] string parameter);
        [DispId(0x1f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool evaluationMode();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x20)]
        public virtual extern void setCswMode(int aBool);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x21)]
        public virtual extern bool customSolutionEvaluationMode();
        [DispId(0x22), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool isModified();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x23)]
        public virtual extern void showNoActivate();
        [DispId(0x24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool customSolutionLearningMode();
        /// <summary>
        /// Unlike the other numeric getters, this returns a 16-bit short, so callers storing it in
        /// wider types get at most the short range.
        /// </summary>
        [DispId(0x25), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short customSolutionLevel();
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void setExcelTrainingActive(int aBool);
        /// <summary>
        /// Holds 0x27, the highest dispatch ID in use, so the next free ID is 40.
        /// </summary>
        [DispId(0x27), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int versionLevel();
    }
}
