/*
 * Exposes an unmanaged, creatable COM document object to managed code as a wrapper class. Every
 * member is an extern InternalCall stub with no managed body, so the runtime forwards each call to
 * the object named by the class Guid. Strings cross the boundary as BSTRs, object arguments and
 * results as VARIANTs, and the two events are wired through the IEventNotifySink source interface.
 * Because the members implement the Document, INS and event interfaces the class lists, any
 * signature change here must match those interfaces exactly.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CaldeNex
{
    /// <summary>
    /// ComImport with this Guid makes new DocumentClass() activate the unmanaged object through COM
    /// rather than allocating a plain managed object, and FCanCreate marks the class as creatable.
    /// ClassInterfaceType.None stops a separate class interface from being generated, so members
    /// are reached only through the listed interfaces. The ComSourceInterfaces string is a list of
    /// source interface names, each ending in a null with an extra null closing the list; here it
    /// names only IEventNotifySink.
    /// </summary>
    [ComImport, Guid("6905D800-8193-11CF-88FE-444553540000"), ComSourceInterfaces("CaldeNex.IEventNotifySink\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class DocumentClass : INS, Document, IEventNotifySink_Event
    {
        /// <summary>
        /// Dispatch IDs in this class run from 1 to 120 with no gaps or repeats, written partly in
        /// decimal and partly in hexadecimal: 0x10 is 16 and 0x1a is 26, between the decimal 15 and
        /// 20 entries. Each ID must equal the one the server publishes for that member, because
        /// late-bound callers find members by number. A renumbered or duplicated ID would send
        /// calls to the wrong member. Path strings go out as BSTRs, so a null managed string
        /// arrives as a null BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        public virtual extern void open([MarshalAs(UnmanagedType.BStr)] string lpszPathName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        public virtual extern void saveAs([MarshalAs(UnmanagedType.BStr)] string lpszPathName);
        /// <summary>
        /// The stamp point, animate point and animate delta setters each take a pair of signed
        /// 32-bit integers. The wrapper checks no range, so negative or very large values reach the
        /// server as given, and any limits are the server's to apply.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        public virtual extern void setStampPoint(int x, int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        public virtual extern void setAnimatePoint(int x, int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        public virtual extern void setAnimateDelta(int x, int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern void select([MarshalAs(UnmanagedType.BStr)] string name, int keep);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        public virtual extern void moveWindow(int x, int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        public virtual extern bool onBreadboard([MarshalAs(UnmanagedType.BStr)] string name);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(9)]
        public virtual extern void freeAllOfKind([MarshalAs(UnmanagedType.BStr)] string className);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        public virtual extern void save();
        /// <summary>
        /// An object result marshaled as Struct travels as a VARIANT. Its managed type follows the
        /// VARIANT type the server fills in: VT_I4 becomes an int, VT_BSTR a string and VT_EMPTY
        /// null. Callers must therefore test the runtime type before casting the value send
        /// returns.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        public virtual extern object send([MarshalAs(UnmanagedType.BStr)] string method);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        public virtual extern void deleteObject([MarshalAs(UnmanagedType.BStr)] string name);
        /// <summary>
        /// moveSelectionBy and moveAnimatePointBy take signed offsets as cx and cy. A value such as
        /// -5 passes through as -5, so shifting in the negative direction needs no separate call.
        /// </summary>
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void moveSelectionBy(int cx, int cy);
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void moveAnimatePointBy(int cx, int cy);
        /// <summary>
        /// The alignment, distribution, centering and ordering commands take no arguments. Whatever
        /// they act on is state held inside the server, so their effect depends on earlier calls
        /// that set that state.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void alignTop();
        [DispId(0x10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void alignBottom();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x11)]
        public virtual extern void alignLeft();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x12)]
        public virtual extern void alignRight();
        [DispId(0x13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void distributeHorizontal();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(20)]
        public virtual extern void distributeVertical();
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void centerHorizontal();
        [DispId(0x16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void centerVertical();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x17)]
        public virtual extern void centerObjects();
        [DispId(0x18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void moveToBack();
        [DispId(0x19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void moveToFront();
        /// <summary>
        /// copyToFile and pasteFromFile report their outcome only through the returned bool. A
        /// false value is an ordinary return, not an exception, so callers that ignore the result
        /// will not learn that the operation did not succeed.
        /// </summary>
        [DispId(0x1a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool copyToFile([MarshalAs(UnmanagedType.BStr)] string path);
        [DispId(0x1b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool pasteFromFile([MarshalAs(UnmanagedType.BStr)] string path);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1c)]
        public virtual extern void replaceWith([MarshalAs(UnmanagedType.BStr)] string aName, [MarshalAs(UnmanagedType.BStr)] string aClass);
        /// <summary>
        /// Each animate point and animate delta coordinate is read one axis per call. Reading a
        /// full point therefore takes two cross-boundary calls, animatePointX then animatePointY,
        /// which mirror the x and y arguments of the matching setters.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1d)]
        public virtual extern int animatePointX();
        [DispId(30), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int animatePointY();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f)]
        public virtual extern int animateDeltaX();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x20)]
        public virtual extern int animateDeltaY();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x21)]
        public virtual extern void maximize();
        [DispId(0x22), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void minimize();
        [DispId(0x23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void restore();
        [DispId(0x24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void copySelection();
        [DispId(0x25), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void cutSelection();
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void pasteToSelection();
        [DispId(0x27), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void setAnimatePointBottomLeft(int x, int y);
        /// <summary>
        /// For a string return marshaled as BStr, the marshaler copies the returned BSTR into a
        /// managed string and frees the native copy. A null BSTR comes back as null rather than an
        /// empty string, so callers of stampOnAndMove and the other stamp methods should check for
        /// both.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(40), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string stampOnAndMove([MarshalAs(UnmanagedType.BStr)] string className, [MarshalAs(UnmanagedType.BStr)] string onName);
        /// <summary>
        /// showOpenProbes takes its flag as an int, not a bool. Any nonzero or zero integer is
        /// handed to the server as is, and the meaning of each value is defined there.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x29)]
        public virtual extern void showOpenProbes(int show);
        [DispId(0x2a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void sizeWindow(int cx, int cy);
        [DispId(0x2b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void selectMembers([MarshalAs(UnmanagedType.BStr)] string name, int keep);
        /// <summary>
        /// selectRespondingTo takes two integer flags around a BSTR, in the order forYes, action,
        /// keep. Since both flags share the int type, swapping them still compiles and would go
        /// unnoticed by the compiler.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2c)]
        public virtual extern void selectRespondingTo(int forYes, [MarshalAs(UnmanagedType.BStr)] string action, int keep);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2d)]
        public virtual extern void deleteSelection();
        /// <summary>
        /// title, pathName and fileName return BSTRs that the marshaler copies into new managed
        /// strings on every call. A caller that needs the value repeatedly can hold its own copy
        /// instead of crossing the boundary each time.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2e)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string title();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2f)]
        public virtual extern void setTitle([MarshalAs(UnmanagedType.BStr)] string name);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x30)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string pathName();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x31)]
        public virtual extern void setPathName([MarshalAs(UnmanagedType.BStr)] string name);
        /// <summary>
        /// isModified reports a flag through a VARIANT_BOOL return, while setIsModified further
        /// down accepts an int. Code that copies one into the other must convert, for example
        /// passing 1 or 0 rather than the bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(50)]
        public virtual extern bool isModified();
        /// <summary>
        /// lockWindowUpdate returns a bool, but unlockWindowUpdate returns nothing. Only the lock
        /// call tells the caller whether the server accepted it.
        /// </summary>
        [DispId(0x33), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool lockWindowUpdate();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x34)]
        public virtual extern void unlockWindowUpdate();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x35)]
        public virtual extern void runMacro([MarshalAs(UnmanagedType.BStr)] string path);
        [DispId(0x36), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void unselect([MarshalAs(UnmanagedType.BStr)] string name);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x37)]
        public virtual extern void setEditModeEnabledForTextAndButtons(int aBool);
        /// <summary>
        /// setPromptToSaveModifications takes an int while promptToSaveModifications returns a
        /// bool. Setting 1 and reading back is expected to give true only if the server maps
        /// nonzero to true.
        /// </summary>
        [DispId(0x38), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void setPromptToSaveModifications(int aBool);
        [DispId(0x39), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool promptToSaveModifications();
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x3a)]
        public virtual extern string stampAndMove([MarshalAs(UnmanagedType.BStr)] string className, [MarshalAs(UnmanagedType.BStr)] string name);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x3b)]
        public virtual extern bool evaluationMode();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(60)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string stampOnAndMoveAtAccessPoint([MarshalAs(UnmanagedType.BStr)] string aClassString, [MarshalAs(UnmanagedType.BStr)] string onName, [MarshalAs(UnmanagedType.BStr)] string anAccess);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x3d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string fileName();
        /// <summary>
        /// ref object marshaled as Struct passes a VARIANT by reference. The boxed managed value is
        /// converted on the way in, for example an int to VT_I4 or a string to VT_BSTR. If the
        /// server changes the VARIANT, the caller's variable holds the converted new value after
        /// the call returns.
        /// </summary>
        [DispId(0x3e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void sendDataToEngine([MarshalAs(UnmanagedType.Struct)] ref object varData, [MarshalAs(UnmanagedType.BStr)] string engineName);
        [DispId(0x3f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool excelEvaluationMode();
        /// <summary>
        /// getSelection hands back its result as a VARIANT, so the caller receives a plain object
        /// whose concrete type depends on what the server places in it, or null for an empty
        /// VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x40)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object getSelection();
        /// <summary>
        /// Many members from here on take a component name, and often a prefix, as BSTRs and return
        /// a BSTR. The wrapper only carries text across the boundary, so the format and content of
        /// each returned string are set by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x41)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashInitialization([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x42)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashInterconnections([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        /// <summary>
        /// selectKind and deselectKind return bools while select returns nothing. Only these
        /// kind-based variants report an outcome to the caller.
        /// </summary>
        [DispId(0x43), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool selectKind([MarshalAs(UnmanagedType.BStr)] string name, int keep);
        [DispId(0x44), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashPostInterconnection([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x45), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string getFlashPreInterconnection([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        /// <summary>
        /// The evaluation-mode, learning-mode and expiry queries each return a VARIANT_BOOL
        /// converted to a managed bool. Every query is a separate call to the server, so its answer
        /// reflects the server state at the time of that call only.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(70)]
        public virtual extern bool customSolutionEvaluationMode();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x47)]
        public virtual extern void prepareForWizardCodeGen([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x48), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFireStrings([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        [DispId(0x49), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFunctionPrototypes([MarshalAs(UnmanagedType.BStr)] string Component);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x4a)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashFunctions([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x4b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool customSolutionLearningMode();
        [DispId(0x4c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashRunReportSpatialAccess();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x4d)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashRunSetData();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x4e)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashSetTestingTrue();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x4f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string getFlashSetTestingFalse();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(80)]
        public virtual extern bool deselectKind([MarshalAs(UnmanagedType.BStr)] string name);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x51)]
        public virtual extern string getFlashConstruction([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        /// <summary>
        /// classNameForComponent maps one BSTR to another. A null return arrives as null, so code
        /// that feeds the result into replaceWith or the stamp methods should check it first.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x52)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string classNameForComponent([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x53), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void removeComponentFromStack([MarshalAs(UnmanagedType.BStr)] string name);
        [DispId(0x54), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashTrainNetwork();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x55)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string stampOnMoveAndName([MarshalAs(UnmanagedType.BStr)] string className, [MarshalAs(UnmanagedType.BStr)] string onName, [MarshalAs(UnmanagedType.BStr)] string newName);
        /// <summary>
        /// getFlashSetUnsupervisedLearning, getFlashPrepareToFire and getFlashPreFireGetReady take
        /// their flag as an int, like the other setters in this class. The value passes to the
        /// server without any bool conversion.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x56)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashSetUnsupervisedLearning(int aBool);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x57)]
        public virtual extern bool flashGetReady();
        [DispId(0x58), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLInitialization([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x59), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLFunctionPrototypes([MarshalAs(UnmanagedType.BStr)] string Component);
        /// <summary>
        /// getFlashDLLFunctions is the one member of its group taking a second BSTR, className. The
        /// two strings are easy to transpose because both are typed string, and the compiler cannot
        /// catch that mistake.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(90)]
        public virtual extern string getFlashDLLFunctions([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string className);
        [DispId(0x5b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLGlobalVariables();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x5c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string getFlashResetNetwork([MarshalAs(UnmanagedType.BStr)] string Component);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x5d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string getFlashDLLEpochEnded([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x5e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLExemplarEnded([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x5f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLFireGetReady([MarshalAs(UnmanagedType.BStr)] string Component);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x60)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLFireIsReady([MarshalAs(UnmanagedType.BStr)] string Component);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x61)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLPrepareToUpdate([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(0x62), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLUpdateWeights([MarshalAs(UnmanagedType.BStr)] string Component);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x63)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLCSWPrototypes([MarshalAs(UnmanagedType.BStr)] string Component);
        [DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLFireConclude([MarshalAs(UnmanagedType.BStr)] string Component);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x65)]
        public virtual extern void flashConclude();
        [DispId(0x66), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool deselect([MarshalAs(UnmanagedType.BStr)] string name);
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x67)]
        public virtual extern string getFlashRunGetReady();
        [DispId(0x68), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashEpochEnded();
        [DispId(0x69), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void forceEvaluationMode();
        /// <summary>
        /// componentRespondsTo sends three BSTRs, component, method and parameter, and reduces the
        /// server's answer to a single VARIANT_BOOL. A false result gives no detail about which of
        /// the three did not match.
        /// </summary>
        [DispId(0x6a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool componentRespondsTo([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string method, [MarshalAs(UnmanagedType.BStr)] string parameter);
        [DispId(0x6b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void setIsModified(int isModified);
        [DispId(0x6c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void disableEvaluationMessages();
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x6d)]
        public virtual extern string breadboardName();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(110), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string dataDirectory();
        /// <summary>
        /// setWizardBuilding takes two independent int flags in the order isBuilding then
        /// excelMode. Each is passed as a raw 32-bit value.
        /// </summary>
        [DispId(0x6f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void setWizardBuilding(int isBuilding, int excelMode);
        [DispId(0x70), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashDLLIncludes();
        /// <summary>
        /// customSolutionLevel returns a short, a signed 16-bit value in the range -32768 to 32767.
        /// Assigning it to an int widens it without loss, for example 3 stays 3.
        /// </summary>
        [DispId(0x71), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short customSolutionLevel();
        [DispId(0x72), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashFireConclude([MarshalAs(UnmanagedType.BStr)] string Component);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x73), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string getFlashPreRunGetReady([MarshalAs(UnmanagedType.BStr)] string Component);
        /// <summary>
        /// getFlashPrepareToFire and getFlashPreFireGetReady both take isLearning as an int, but
        /// getFlashPostFireGetReady takes nothing. Callers cannot pass the same flag to all three.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x74)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashPrepareToFire(int isLearning);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x75), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern string getFlashPreFireGetReady(int isLearning);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x76)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getFlashPostFireGetReady();
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x77)]
        public virtual extern string getFlashRun([MarshalAs(UnmanagedType.BStr)] string Component);
        /// <summary>
        /// programExpired returns its answer as a VARIANT_BOOL converted to a managed bool, in the
        /// same way as the other boolean queries in this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(120)]
        public virtual extern bool programExpired();
        /// <summary>
        /// These events are extern, so the runtime supplies their add and remove accessors through
        /// IEventNotifySink_Event. The handler delegate types fix the signatures that subscribers
        /// must match, and removing a handler uses the same runtime path as adding one.
        /// </summary>
        public virtual extern event IEventNotifySink_RunCompleteEventHandler RunComplete;
        public virtual extern event IEventNotifySink_SimulationStatusEventHandler SimulationStatus;
    }
}
