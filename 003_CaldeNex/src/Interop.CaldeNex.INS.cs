/*
 * Declares INS, a dispatch-only COM interface through which .NET code drives a CaldeNex document
 * object. Code casts a COM object to INS, and each call then goes through IDispatch::Invoke with
 * the member's DispId. Strings travel as BSTRs, and values typed object travel as VARIANTs. By
 * name, the members cover opening and saving, placing and selecting components, arranging and
 * sizing the window, querying modes, and a long run of getFlash and getFlashDLL calls that return
 * strings. The interface holds no state; every value read or written lives in the COM object
 * behind it.
 */
namespace CaldeNex
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with this Guid makes a cast from a COM object to INS call QueryInterface for
    /// exactly this interface ID, so changing the Guid makes that cast fail. InterfaceIsIDispatch
    /// routes every call through IDispatch::Invoke by DispId, not through vtable slots. The order
    /// of members here therefore has no effect, but each DispId must equal the one the server
    /// expects.
    /// </summary>
    [ComImport()]
    [Guid("440236A1-8721-11CF-88FE-444553540000")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface INS
    {
        
        /// <summary>
        /// A C# method may be renamed freely because dispatch uses only the DispId. Two members
        /// sharing one DispId, or a DispId the server lacks, only shows up when that member is
        /// invoked, not when the cast succeeds. The path is sent as a BSTR, and a null managed
        /// string is passed as a null BSTR.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void open([MarshalAs(UnmanagedType.BStr)] string lpszPathName);
        
        /// <summary>
        /// saveAs takes a path, while save (DispId 10) takes none.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void saveAs([MarshalAs(UnmanagedType.BStr)] string lpszPathName);
        
        /// <summary>
        /// The coordinates are plain 32-bit integers, passed unchanged as VT_I4 arguments; no range
        /// or unit is checked on this side.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setStampPoint(int x, int y);
        
        /// <summary>
        /// The animate point set here can be read back one axis at a time through animatePointX and
        /// animatePointY (DispIds 29 and 30). setAnimatePointBottomLeft (DispId 39) is a separate
        /// entry taking the same two ints.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setAnimatePoint(int x, int y);
        
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setAnimateDelta(int x, int y);
        
        /// <summary>
        /// keep is declared int rather than bool, so callers pass a number such as 0 or 1, and it
        /// reaches the server as-is. The same holds for every int flag in this interface, for
        /// example selectMembers, selectRespondingTo, showOpenProbes and setIsModified.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void select([MarshalAs(UnmanagedType.BStr)] string name, int keep);
        
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void moveWindow(int x, int y);
        
        /// <summary>
        /// A bool return comes back from Invoke as a VARIANT_BOOL and is converted by the runtime.
        /// A server value of -1 (VARIANT_TRUE) arrives as true, and 0 arrives as false.
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool onBreadboard([MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// Takes a class name rather than an object name, unlike select, deleteObject and unselect,
        /// which take the name of a single object.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void freeAllOfKind([MarshalAs(UnmanagedType.BStr)] string className);
        
        /// <summary>
        /// Declared with no arguments, whereas saveAs and copyToFile carry an explicit path.
        /// </summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void save();

        /// <summary>
        /// The result is marshaled from a VARIANT into a managed object. A VT_EMPTY result arrives
        /// as null, VT_BSTR as string, VT_I4 as a boxed int, and VT_BOOL as a boxed bool. Callers
        /// must therefore test the runtime type before casting; for example, a VT_I4 holding 5
        /// arrives as a boxed int 5, and casting it to string throws InvalidCastException.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object send([MarshalAs(UnmanagedType.BStr)] string method);
        
        /// <summary>
        /// deleteObject removes an object named by its string. deleteSelection (DispId 45) takes no
        /// name.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void deleteObject([MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// Both moveSelectionBy and moveAnimatePointBy take cx and cy, the same parameter names as
        /// sizeWindow, while the positioning calls take x and y.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void moveSelectionBy(int cx, int cy);
        
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void moveAnimatePointBy(int cx, int cy);
        
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void alignTop();
        
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void alignBottom();
        
        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void alignLeft();
        
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void alignRight();
        
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void distributeHorizontal();
        
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void distributeVertical();
        
        [DispId(21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void centerHorizontal();
        
        [DispId(22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void centerVertical();
        
        [DispId(23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void centerObjects();
        
        [DispId(24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void moveToBack();
        
        [DispId(25)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void moveToFront();
        
        /// <summary>
        /// copyToFile and pasteFromFile return a bool, whereas copySelection, cutSelection and
        /// pasteToSelection return nothing. These two are therefore the only copy and paste calls
        /// whose outcome the caller can test.
        /// </summary>
        [DispId(26)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool copyToFile([MarshalAs(UnmanagedType.BStr)] string path);
        
        [DispId(27)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool pasteFromFile([MarshalAs(UnmanagedType.BStr)] string path);
        
        /// <summary>
        /// Both arguments are separate BSTRs, so passing them in the wrong order compiles and
        /// dispatches without complaint.
        /// </summary>
        [DispId(28)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void replaceWith([MarshalAs(UnmanagedType.BStr)] string aName, [MarshalAs(UnmanagedType.BStr)] string aClass);
        
        /// <summary>
        /// Each axis of the animate point and the animate delta is fetched by its own Invoke call.
        /// Reading a full point costs two round trips, and the two values are not read atomically.
        /// </summary>
        [DispId(29)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int animatePointX();
        
        [DispId(30)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int animatePointY();
        
        [DispId(31)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int animateDeltaX();
        
        [DispId(32)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int animateDeltaY();
        
        [DispId(33)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void maximize();
        
        [DispId(34)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void minimize();
        
        [DispId(35)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void restore();
        
        [DispId(36)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void copySelection();
        
        [DispId(37)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void cutSelection();
        
        [DispId(38)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void pasteToSelection();
        
        [DispId(39)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setAnimatePointBottomLeft(int x, int y);
        
        /// <summary>
        /// Returns a BSTR converted to a managed string; a null BSTR from the server arrives as
        /// null, so callers should not assume a non-null result. stampAndMove, stampOnMoveAndName
        /// and stampOnAndMoveAtAccessPoint return their result the same way.
        /// </summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string stampOnAndMove([MarshalAs(UnmanagedType.BStr)] string className, [MarshalAs(UnmanagedType.BStr)] string onName);
        
        /// <summary>
        /// show is an int, not a bool, so passing a C# bool requires an explicit conversion.
        /// </summary>
        [DispId(41)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void showOpenProbes(int show);
        
        [DispId(42)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void sizeWindow(int cx, int cy);
        
        [DispId(43)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void selectMembers([MarshalAs(UnmanagedType.BStr)] string name, int keep);
        
        /// <summary>
        /// Takes two int flags around one BSTR, so their positions must match the server's
        /// parameter order. A swapped forYes and keep compiles silently because both are int.
        /// </summary>
        [DispId(44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void selectRespondingTo(int forYes, [MarshalAs(UnmanagedType.BStr)] string action, int keep);
        
        [DispId(45)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void deleteSelection();
        
        /// <summary>
        /// title and setTitle are separate methods with their own DispIds, not a COM property pair,
        /// so the value is read and written through two distinct Invoke calls. pathName and
        /// setPathName, and isModified and setIsModified, are split the same way.
        /// </summary>
        [DispId(46)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string title();
        
        /// <summary>
        /// The name is passed as a BSTR; this interface offers no check that the value was applied
        /// other than calling title afterwards.
        /// </summary>
        [DispId(47)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setTitle([MarshalAs(UnmanagedType.BStr)] string name);
        
        [DispId(48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string pathName();
        
        [DispId(49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setPathName([MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// Reads a flag whose setter, setIsModified (DispId 107), takes an int rather than a bool.
        /// </summary>
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool isModified();

        /// <summary>
        /// lockWindowUpdate returns a bool, while unlockWindowUpdate returns nothing, so only the
        /// locking step reports an outcome to the caller.
        /// </summary>
        [DispId(51)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool lockWindowUpdate();
        
        [DispId(52)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void unlockWindowUpdate();
        
        /// <summary>
        /// The argument is a single path passed as a BSTR.
        /// </summary>
        [DispId(53)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void runMacro([MarshalAs(UnmanagedType.BStr)] string path);
        
        [DispId(54)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void unselect([MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// The flag is an int named aBool, so it is passed as a VT_I4 and not as a VARIANT_BOOL.
        /// </summary>
        [DispId(55)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setEditModeEnabledForTextAndButtons(int aBool);
        
        [DispId(56)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setPromptToSaveModifications(int aBool);

        [DispId(57)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool promptToSaveModifications();

        /// <summary>
        /// Takes a class name and a name, two BSTRs in that order. The stampOn variants add an
        /// onName argument between them and the result.
        /// </summary>
        [DispId(58)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string stampAndMove([MarshalAs(UnmanagedType.BStr)] string className, [MarshalAs(UnmanagedType.BStr)] string name);

        [DispId(59)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool evaluationMode();
        
        /// <summary>
        /// Three BSTRs in the order class, onName, access; all three share one managed type, so the
        /// compiler cannot catch a misordering.
        /// </summary>
        [DispId(60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string stampOnAndMoveAtAccessPoint([MarshalAs(UnmanagedType.BStr)] string aClassString, [MarshalAs(UnmanagedType.BStr)] string onName, [MarshalAs(UnmanagedType.BStr)] string anAccess);
        
        [DispId(61)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string fileName();
        
        /// <summary>
        /// varData is converted to a VARIANT and passed by reference. A string goes as VT_BSTR, an
        /// int as VT_I4, a double as VT_R8 and null as VT_EMPTY. Because it is ref, whatever the
        /// server writes back into that VARIANT replaces the caller's variable after the call
        /// returns.
        /// </summary>
        [DispId(62)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void sendDataToEngine([MarshalAs(UnmanagedType.Struct)] ref object varData, [MarshalAs(UnmanagedType.BStr)] string engineName);
        
        [DispId(63)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool excelEvaluationMode();
        
        /// <summary>
        /// Like send, the selection comes back as a VARIANT mapped to object. A SAFEARRAY result
        /// arrives as a managed array and an empty VARIANT as null, so the caller must inspect the
        /// type before use.
        /// </summary>
        [DispId(64)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object getSelection();
        
        /// <summary>
        /// Takes a Component and a Prefix, both BSTRs, and returns one BSTR. Most getFlash members
        /// that take a component follow this one- or two-string pattern.
        /// </summary>
        [DispId(65)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashInitialization([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        
        [DispId(66)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashInterconnections([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        
        /// <summary>
        /// selectKind returns a bool, whereas select and selectMembers, which also take a name and
        /// a keep flag, return nothing.
        /// </summary>
        [DispId(67)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool selectKind([MarshalAs(UnmanagedType.BStr)] string name, int keep);
        
        [DispId(68)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashPostInterconnection([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        
        [DispId(69)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashPreInterconnection([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        
        /// <summary>
        /// customSolutionEvaluationMode, customSolutionLearningMode (DispId 75) and
        /// customSolutionLevel (DispId 113) are three separate queries, each made with its own
        /// Invoke call.
        /// </summary>
        [DispId(70)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool customSolutionEvaluationMode();
        
        [DispId(71)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void prepareForWizardCodeGen([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(72)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFireStrings([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        
        [DispId(73)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFunctionPrototypes([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(74)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashFunctions([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(75)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool customSolutionLearningMode();
        
        [DispId(76)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashRunReportSpatialAccess();
        
        [DispId(77)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashRunSetData();
        
        [DispId(78)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashSetTestingTrue();
        
        [DispId(79)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashSetTestingFalse();
        
        /// <summary>
        /// Returns a bool, while freeAllOfKind, which also takes a kind name, returns nothing.
        /// </summary>
        [DispId(80)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool deselectKind([MarshalAs(UnmanagedType.BStr)] string name);
        
        [DispId(81)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashConstruction([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string Prefix);
        
        [DispId(82)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string classNameForComponent([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(83)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void removeComponentFromStack([MarshalAs(UnmanagedType.BStr)] string name);
        
        [DispId(84)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashTrainNetwork();
        
        /// <summary>
        /// Three BSTRs in the order className, onName, newName; the result comes back as a BSTR and
        /// may be null.
        /// </summary>
        [DispId(85)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string stampOnMoveAndName([MarshalAs(UnmanagedType.BStr)] string className, [MarshalAs(UnmanagedType.BStr)] string onName, [MarshalAs(UnmanagedType.BStr)] string newName);
        
        /// <summary>
        /// aBool is an int, passed through unchanged as a VT_I4 argument.
        /// </summary>
        [DispId(86)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashSetUnsupervisedLearning(int aBool);
        
        [DispId(87)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool flashGetReady();
        
        [DispId(88)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLInitialization([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(89)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLFunctionPrototypes([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(90)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLFunctions([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string className);
        
        [DispId(91)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLGlobalVariables();
        
        [DispId(92)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashResetNetwork([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(93)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLEpochEnded([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(94)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLExemplarEnded([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(95)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLFireGetReady([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(96)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLFireIsReady([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(97)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLPrepareToUpdate([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(98)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLUpdateWeights([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(99)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLCSWPrototypes([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(100)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLFireConclude([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(101)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void flashConclude();
        
        /// <summary>
        /// deselect returns a bool, while unselect (DispId 54), which also takes a single name,
        /// returns nothing.
        /// </summary>
        [DispId(102)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool deselect([MarshalAs(UnmanagedType.BStr)] string name);
        
        [DispId(103)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashRunGetReady();
        
        [DispId(104)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashEpochEnded();
        
        [DispId(105)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void forceEvaluationMode();
        
        /// <summary>
        /// All three arguments are strings, so the query can be made for any method and parameter
        /// name without a compile-time check; the answer comes back as a bool.
        /// </summary>
        [DispId(106)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool componentRespondsTo([MarshalAs(UnmanagedType.BStr)] string Component, [MarshalAs(UnmanagedType.BStr)] string method, [MarshalAs(UnmanagedType.BStr)] string parameter);
        
        /// <summary>
        /// isModified is declared as an int parameter even though the matching getter returns bool,
        /// so callers convert explicitly, for example passing 0 for false.
        /// </summary>
        [DispId(107)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setIsModified(int isModified);
        
        [DispId(108)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void disableEvaluationMessages();
        
        [DispId(109)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string breadboardName();
        
        [DispId(110)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string dataDirectory();
        
        /// <summary>
        /// Two int flags in a fixed order, isBuilding and then excelMode; swapping them still
        /// compiles.
        /// </summary>
        [DispId(111)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void setWizardBuilding(int isBuilding, int excelMode);
        
        [DispId(112)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashDLLIncludes();
        
        /// <summary>
        /// The only member returning short: the VARIANT is read as a 16-bit integer, so the value
        /// range is -32768 to 32767.
        /// </summary>
        [DispId(113)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short customSolutionLevel();
        
        [DispId(114)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashFireConclude([MarshalAs(UnmanagedType.BStr)] string Component);
        
        [DispId(115)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashPreRunGetReady([MarshalAs(UnmanagedType.BStr)] string Component);
        
        /// <summary>
        /// isLearning is an int, as in getFlashPreFireGetReady, and the result is returned as a
        /// BSTR.
        /// </summary>
        [DispId(116)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashPrepareToFire(int isLearning);
        
        [DispId(117)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashPreFireGetReady(int isLearning);
        
        [DispId(118)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashPostFireGetReady();
        
        [DispId(119)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getFlashRun([MarshalAs(UnmanagedType.BStr)] string Component);
        
        /// <summary>
        /// The last member, at DispId 120. Any member added here needs a DispId the server actually
        /// exposes, because dispatch goes by that number.
        /// </summary>
        [DispId(120)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool programExpired();
    }
}
