' Generates the C++ source for a DLL in one pass through mainCode. The DLL exposes a network
' object through a flat set of exported extern "C" functions, and each function takes the object
' as an opaque void* handle. A few class-wide settings shape the output: the g_ mode flags pick
' the headers and the body of createNetwork, g_OverallNetworkType decides whether a learning
' network may be built, and the password fields are pasted into the generated password check.
' Every other wrapper is written the same way in every configuration: it casts the handle to
' NSRecallNetwork* and forwards its arguments. The generated exports are meant to be used in
' order: createNetwork hands out the handle, the other exports work on it, and destroyNetwork
' frees it.
#Region "Imports"

Imports System
Imports System.IO

#End Region

Partial Public Class CustomSolutionWizard
    Inherits Form

    ''' <summary>
    ''' mainCode takes no parameters and reads shared fields of the class instead:
    ''' g_ProjectLocationPath, BBName, the g_ mode flags, g_OverallNetworkType and the passwords.
    ''' These fields must already hold their final values when it is called, because each one is
    ''' read only once, at the moment its text is written. None of them is validated here, and the
    ''' output follows exactly the order of the WriteLine calls.
    ''' </summary>
    Sub mainCode()
        ' The name is built by plain concatenation, so no separator is added between BBName and
        ' "cpp". For example, a location of out with BBName "net." gives out\net.cpp, while BBName
        ' "net" would give out\netcpp.
        Dim fileFullPath As String = g_ProjectLocationPath & "\" & BBName & "cpp"
        ' Passing False for append makes an existing file at that path be truncated and rewritten,
        ' so each run replaces the whole generated source. The writer uses the StreamWriter
        ' default encoding, which is UTF-8 without a byte order mark.
        Dim streamWriter As StreamWriter = New StreamWriter(fileFullPath, False)

        ' In a Visual Basic string a doubled quote stands for one quote character, so this call
        ' writes #include "msvc.h". Every quoted C++ token below uses the same escaping, including
        ' each extern "C".
        streamWriter.WriteLine("#include ""msvc.h""")            'first include statement must be this one
        ' The three mode flags take priority over the network type. If any of them is set,
        ' network.h is included even when g_OverallNetworkType is ntRecall. Only when all three
        ' are False does the type choose between recall.h and learn.h. For example, g_TSMode True
        ' with ntLearning writes network.h, not learn.h.
        If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
            streamWriter.WriteLine("#include ""network.h""")
        ElseIf g_OverallNetworkType = NetworkTypeEnum.ntRecall Then
            streamWriter.WriteLine("#include ""recall.h""")
        Else
            ' Every NetworkTypeEnum value other than ntRecall lands in this branch and gets
            ' learn.h.
            streamWriter.WriteLine("#include ""learn.h""")
        End If

        ' This header pair is written only when g_NDMode and g_DeveloperPro are both True. The
        ' same test later emits the NDCopyProtection code inside createNetwork, so the two
        ' conditions must stay in step, or the generated code will use a type whose header was
        ' never included.
        If (g_NDMode And g_DeveloperPro) Then
            ' The ordering rule travels into the output as a C++ comment on the emitted line
            ' itself. The NDCP.h WriteLine must stay directly after this one to keep that order.
            streamWriter.WriteLine("#include <afx.h>     //Must be included if NDCP.h is included and must be before the NDCP.h include. Otherwise there will be a compile error in Spromeps.h.")
            streamWriter.WriteLine("#include ""NDCP.h""")
        End If

        streamWriter.WriteLine("")

        'output test mode macro stuff
        If (g_TestMode) Then
            ' The block is wrapped in #ifdef _DEBUG, so release builds of the generated DLL are
            ' unaffected even when g_TestMode was on at generation time. In debug builds, the
            ' #define rewrites every later new in the file to DEBUG_NEW, including the three
            ' allocations in createNetwork.
            streamWriter.WriteLine("#ifdef _DEBUG")
            streamWriter.WriteLine("#include <afx.h>")
            streamWriter.WriteLine("#define new DEBUG_NEW")
            streamWriter.WriteLine("#endif")
            streamWriter.WriteLine("")
        End If

        'output dll method getVersionNumber
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getVersionNumber(int &val)")
        ' getVersionNumber reports the fixed literal from the next line through its reference
        ' parameter and always returns 0. The value is baked in at generation time, so changing it
        ' means editing this string and regenerating.
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	val = 700;")
        streamWriter.WriteLine("	return 0;")
        streamWriter.WriteLine("}")

        'output dll method createNetwork
        'this returns an error code 0 = OK, 1 = invalid network type, 2 = Invalid network mode, 3 = invalid mode, 4 = invalid password, 5 = invalid serial number
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int createNetwork(void *&aNN, int networkType, char *password)")
        ' The switch in the generated createNetwork ends in one of two ways: an early error
        ' return, or a new object stored through the aNN reference. Only the second path reaches
        ' the createNetwork call on the object after the switch. Every error path leaves aNN as
        ' the caller passed it, so callers must check the returned code before treating aNN as a
        ' handle.
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("")
        ' networkType is compared against the NS_ constants from whichever header was included
        ' above. The integer a caller passes must therefore match those header values, not
        ' anything defined in this class.
        streamWriter.WriteLine("	switch (networkType)")
        streamWriter.WriteLine("	{")
        streamWriter.WriteLine("		case NS_RECALL_NETWORK:")
        ' The recall case is emitted with no condition, so every generated DLL can build an
        ' NSRecallNetwork whatever the mode flags are.
        streamWriter.WriteLine("			aNN = (void *) new NSRecallNetwork;")
        streamWriter.WriteLine("			break;")
        streamWriter.WriteLine("		case NS_LEARNING_NETWORK:")
        ' Only a learning configuration can hand out an NSLearningNetwork. In any other
        ' configuration the case label is still written but returns 2 at once. For example,
        ' ntRecall emits "return 2;" under NS_LEARNING_NETWORK, so the request fails at run time
        ' with a code instead of being absent from the switch.
        If (g_OverallNetworkType = NetworkTypeEnum.ntLearning) Then
            streamWriter.WriteLine("			aNN = (void *) new NSLearningNetwork;")
            streamWriter.WriteLine("			break;")
        Else
            streamWriter.WriteLine("			return 2;")
        End If
        streamWriter.WriteLine("		case NS_NETWORK:")
        ' The NS_NETWORK body always gets its own braces. In the copy-protection configuration it
        ' declares initialised locals, and C++ does not allow a jump to the later default label
        ' past such declarations unless they are inside an inner scope.
        streamWriter.WriteLine("		{")
        ' The copy-protection locals are declared before the password test, so in this
        ' configuration they are built on every NS_NETWORK request, including one that then fails
        ' the password with code 4. getLevel uses the serial number and activation code obtained
        ' on the two lines before it, so these statements must keep this order. Their fixed
        ' arguments are written literally and do not come from any field here.
        If (g_NDMode And g_DeveloperPro) Then
            streamWriter.WriteLine("			NDCopyProtection CopyProtectionObject;")
            streamWriter.WriteLine("			CString SerialNumber = CopyProtectionObject.getSerialNumber();")
            streamWriter.WriteLine("			CString CSWCode = CopyProtectionObject.getActivationCode(13, 4);")
            streamWriter.WriteLine("			int CSWLevel = CopyProtectionObject.getLevel(13, 4, SerialNumber, CSWCode);")
            streamWriter.WriteLine("")
        End If
        ' When none of the three modes is set, the NS_NETWORK case shrinks to "return 3;". Only
        ' builds generated with a mode flag can create an NSNetwork at all.
        If (g_NDMode Or g_TSMode Or g_NSForMatlabMode) Then
            ' The NULL test comes before strcmp, and C++ && stops at the first false operand. A
            ' caller may therefore pass a null password and receive code 4 instead of strcmp
            ' reading through a null pointer.
            streamWriter.WriteLine("			if ((password != NULL) &&")
            ' The password follows the same precedence as these tests: g_TSMode wins over
            ' g_NSForMatlabMode, and g_Password is used only when neither is set, which in this
            ' branch means g_NDMode alone. For example, with g_TSMode and g_NSForMatlabMode both
            ' True, the generated code compares only against g_TSPassword.
            If (g_TSMode) Then
                ' The field value is placed between literal quote characters with no escaping. It
                ' must therefore be text that is valid inside a C string literal, because a quote
                ' or backslash in it would change the generated C++ rather than the compared
                ' password. The same holds for the other two password fields.
                streamWriter.WriteLine("				(strcmp(password, """ & g_TSPassword & """) == 0))")
            ElseIf (g_NSForMatlabMode) Then
                streamWriter.WriteLine("				(strcmp(password, """ & g_NSForMatlabPassword & """) == 0))")
            Else
                streamWriter.WriteLine("				(strcmp(password, """ & g_Password & """) == 0))")
            End If
            streamWriter.WriteLine("			{")
            ' In the copy-protection configuration the right password is not enough on its own.
            ' The object is created only when CSWLevel equals 8; otherwise code 5 is returned even
            ' after the strcmp has matched.
            If (g_NDMode And g_DeveloperPro) Then
                streamWriter.WriteLine("				if (CSWLevel == 8)")
                streamWriter.WriteLine("				{")
            End If
            streamWriter.WriteLine("					aNN = (void *) new NSNetwork;")
            ' The break leaves the whole switch, so the success path continues to the
            ' createNetwork call written after it. The tab depth in these strings assumes the
            ' nested CSWLevel block, which affects only the layout of the generated source.
            streamWriter.WriteLine("					break;")
            ' This If and the one that opens the CSWLevel block test the same expression. They
            ' must be changed together, or the braces in the generated C++ will not balance.
            If (g_NDMode And g_DeveloperPro) Then
                streamWriter.WriteLine("				}")
                streamWriter.WriteLine("				else")
                streamWriter.WriteLine("				{")
                streamWriter.WriteLine("					return 5;")
                streamWriter.WriteLine("				}")
            End If
            streamWriter.WriteLine("			}")
            ' This else belongs to the password if. A failed or missing password returns before
            ' anything is allocated, so aNN keeps its previous value.
            streamWriter.WriteLine("			else")
            streamWriter.WriteLine("				return 4;")
        Else
            streamWriter.WriteLine("			return 3;")
        End If
        streamWriter.WriteLine("		}")
        ' Any networkType not matched by the three cases, including a negative value, reaches
        ' default and returns 1 without touching aNN.
        streamWriter.WriteLine("		default:")
        streamWriter.WriteLine("			return 1;")
        streamWriter.WriteLine("		}")
        streamWriter.WriteLine("")
        ' After a successful case the object is reached through an NSRecallNetwork* cast,
        ' whichever of the three classes was allocated. Its own createNetwork result becomes the
        ' export's return value, so a caller can receive the object's code as well as the fixed
        ' codes 1 through 5.
        streamWriter.WriteLine("		return ((NSRecallNetwork *)aNN)->createNetwork();")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")


        'output dll method getBestWeightsString
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getBestWeightsString(void *aNN, char *aString, int bufferLength, int &pathNameLength)")
        ' Every wrapper from here on follows one pattern: cast the opaque handle to
        ' NSRecallNetwork*, call the member with the same name, and return its int unchanged. No
        ' wrapper checks aNN. It must be a handle from a successful createNetwork that has not yet
        ' been passed to destroyNetwork.
        streamWriter.WriteLine("{")
        ' bufferLength and pathNameLength go straight to the member. Any size check on aString,
        ' and the value put into pathNameLength, are decided there; the wrapper only passes along
        ' the caller's buffer.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getBestWeightsString(aString, bufferLength, pathNameLength);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCurrentWeightsString
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCurrentWeightsString(void *aNN, char *aString, int bufferLength, int &pathNameLength)")
        streamWriter.WriteLine("{")
        ' Same buffer contract as getBestWeightsString. The two exports differ only in which
        ' member they forward to.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCurrentWeightsString(aString, bufferLength, pathNameLength);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getInputOutputInfo
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getInputOutputInfo(void *aNN, int &inputs, int &outputs)")
        streamWriter.WriteLine("{")
        ' getInputOutputInfo is the one wrapper that makes two member calls. It does not use any
        ' result from getInputs or getOutputs and always returns 0, so its return value carries no
        ' status from the object. The counts reach the caller only through the two references.
        streamWriter.WriteLine("     ((NSRecallNetwork*) aNN)->getInputs(inputs);")
        streamWriter.WriteLine("     ((NSRecallNetwork*) aNN)->getOutputs(outputs);")
        streamWriter.WriteLine("     return 0;")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method loadWeights
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int loadWeights(void *aNN, char *weightsPathName)")
        streamWriter.WriteLine("{")
        ' The path pointer is forwarded as-is, with no copy and no null check here.
        streamWriter.WriteLine("     return ((NSRecallNetwork *) aNN)->loadWeights(weightsPathName);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method saveWeights
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int saveWeights(void *aNN, char *weightsPathName)")
        streamWriter.WriteLine("{")
        ' The NULL and false arguments are fixed in the generated code, so callers of saveWeights
        ' cannot set them. Only weightsPathName comes from the caller.
        streamWriter.WriteLine("     return ((NSRecallNetwork *) aNN)->saveWeights(weightsPathName, NULL, false);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")


        'output dll method randomizeWeights
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int randomizeWeights(void *aNN)")
        streamWriter.WriteLine("{")
        ' Only the handle is passed. seedRandom, further down, is the separate export that hands a
        ' seed to the same object.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->randomizeWeights();")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method resetNetwork
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int resetNetwork(void *aNN)")
        streamWriter.WriteLine("{")
        ' Takes nothing but the handle and returns the member's code unchanged. It does not free
        ' the object; only destroyNetwork does that.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->resetNetwork();")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getResponse
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getResponse(void *aNN, int exemplars, double *inputData, double *outputData)")
        streamWriter.WriteLine("{")
        ' exemplars and the two arrays are passed as raw pointers with no lengths. The caller must
        ' size inputData and outputData for the given number of exemplars as the member expects,
        ' because the wrapper does no bounds checking.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getResponse(exemplars, inputData, outputData);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getSensitivity
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getSensitivity(void *aNN, int exemplars, double *inputData, double *&sensitivityData, double dither)")
        streamWriter.WriteLine("{")
        ' sensitivityData is a reference to a pointer, so the member receives the caller's own
        ' pointer variable and may replace the address stored in it. This is the difference from
        ' getSensitivityByVal, which forwards to the same member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getSensitivity(exemplars, inputData, sensitivityData, dither);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getSensitivityByVal
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getSensitivityByVal(void *aNN, int exemplars, double *inputData, double *sensitivityData, double dither)")
        streamWriter.WriteLine("{")
        ' Here sensitivityData is a plain pointer held in the wrapper's own parameter. If the
        ' member reassigns it, the caller never sees the new address, so results reach the caller
        ' only when written into the buffer the caller supplied.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getSensitivity(exemplars, inputData, sensitivityData, dither);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method destroyNetwork
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int destroyNetwork(void *aNN)")
        streamWriter.WriteLine("{")
        ' The member's result is saved before the delete because the object cannot be touched
        ' afterwards. The delete goes through NSRecallNetwork* for every handle, whichever class
        ' createNetwork allocated. Once this returns, aNN dangles and must not be passed to any
        ' export again.
        streamWriter.WriteLine("     int returnValue = ((NSRecallNetwork*) aNN)->destroyNetwork();")
        streamWriter.WriteLine("     delete (NSRecallNetwork*) aNN;")
        streamWriter.WriteLine("     return returnValue;")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method train
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int train(void *aNN, int epochs, int exemplars, double *inputData, double *desiredData, int CVExemplars, double *CVInputData, double *CVDesiredData)")
        streamWriter.WriteLine("{")
        ' Both the training set and the cross-validation set pass through unchanged: two counts
        ' and four array pointers. Sizing rules for each array, and the handling of a zero
        ' CVExemplars, are left to the member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->train(epochs, exemplars, inputData, desiredData, CVExemplars, CVInputData, CVDesiredData);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setBestCost
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setBestCost(void *aNN, double bestCost)")
        streamWriter.WriteLine("{")
        ' Pairs with getBestCost, which reads the value back through a double reference. The
        ' wrapper keeps no copy of its own.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setBestCost(bestCost);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getBestCost
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getBestCost(void *aNN, double &bestCost)")
        streamWriter.WriteLine("{")
        ' The getters in this file return their value through a reference parameter. This keeps
        ' the int return free for the member's status code.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getBestCost(bestCost);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setUseStringForWeights
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setUseStringForWeights(void *aNN, bool aBool)")
        streamWriter.WriteLine("{")
        ' Only the flag is passed to the object. The wrapper enforces no order between this call
        ' and the string-based weight exports below.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setUseStringForWeights(aBool);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method saveWeightsToString
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int saveWeightsToString(void *aNN)")
        streamWriter.WriteLine("{")
        ' Both arguments are fixed at false in the generated code, so callers cannot choose other
        ' options for saveWeightsToString.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->saveWeightsToString(false,false);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method loadWeightsFromString
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int loadWeightsFromString(void *aNN, char *aString)")
        streamWriter.WriteLine("{")
        ' The caller's string pointer is forwarded as-is. No length travels with it, so the member
        ' decides how far to read.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->loadWeightsFromString(aString);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setBestWeightsPathName
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setBestWeightsPathName(void *aNN, char *bestWeightsPathName)")
        streamWriter.WriteLine("{")
        ' Stores nothing in the wrapper; the path pointer goes straight to the member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setBestWeightsPathName(bestWeightsPathName);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getBestWeightsPathName
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getBestWeightsPathName(void *aNN, char *bestWeightsPathName, int bufferLength, int &pathNameLength)")
        streamWriter.WriteLine("{")
        ' Uses the same buffer and length contract as getBestWeightsString, with
        ' bestWeightsPathName as the destination buffer.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getBestWeightsPathName(bestWeightsPathName, bufferLength, pathNameLength);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSaveBestWeightsEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSaveBestWeightsEnabled(void *aNN, bool saveBestWeightsEnabled)")
        streamWriter.WriteLine("{")
        ' Each set/get pair from here on passes a bool by value into the setter and a bool
        ' reference into the getter.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setSaveBestWeightsEnabled(saveBestWeightsEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getSaveBestWeightsEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getSaveBestWeightsEnabled(void *aNN, bool &saveBestWeightsEnabled)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getSaveBestWeightsEnabled(saveBestWeightsEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSaveBestWeightsForTraining
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSaveBestWeightsForTraining(void *aNN, bool saveBestWeightsForTraining)")
        streamWriter.WriteLine("{")
        ' Separate from setSaveBestWeightsEnabled; the two flags are forwarded to two different
        ' members.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setSaveBestWeightsForTraining(saveBestWeightsForTraining);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getSaveBestWeightsForTraining
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getSaveBestWeightsForTraining(void *aNN, bool &saveBestWeightsForTraining)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getSaveBestWeightsForTraining(saveBestWeightsForTraining);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setLogisticRegressionMode
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setLogisticRegressionMode(void *aNN, bool LogisticRegressionMode)")
        streamWriter.WriteLine("{")
        ' The flag goes straight to the member; nothing here changes the other settings.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setLogisticRegressionMode(LogisticRegressionMode);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getLogisticRegressionMode
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getLogisticRegressionMode(void *aNN, bool &LogisticRegressionMode)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getLogisticRegressionMode(LogisticRegressionMode);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setGPUEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setGPUEnabled(void *aNN, bool GPUEnabled)")
        streamWriter.WriteLine("{")
        ' Enabling the GPU here does not check any device; getGPUDeviceCount and getGPUMemInfo are
        ' separate exports.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setGPUEnabled(GPUEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGPUEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGPUEnabled(void *aNN, bool &GPUEnabled)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGPUEnabled(GPUEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGPUMemoryAvailable
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGPUMemoryAvailable(void *aNN, int matrixSize, int outputCount, int precision, bool &GPUMemoryAvailable)")
        streamWriter.WriteLine("{")
        ' matrixSize, outputCount and precision pass through in this order, and the answer comes
        ' back in the bool reference.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGPUMemoryAvailable(matrixSize, outputCount, precision, GPUMemoryAvailable);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setCrossValidationEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setCrossValidationEnabled(void *aNN, bool crossValidationEnabled)")
        streamWriter.WriteLine("{")
        ' Pairs with getCrossValidationEnabled below. Cross-validation data itself is supplied
        ' through train, not here.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setCrossValidationEnabled(crossValidationEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCrossValidationEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCrossValidationEnabled(void *aNN, bool &crossValidationEnabled)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCrossValidationEnabled(crossValidationEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setGPUDeviceMap
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setGPUDeviceMap(void *aNN, int nDevices, int device1, int device2, int device3, int device4)")
        streamWriter.WriteLine("{")
        ' The signature takes a count plus exactly four device slots. Even with nDevices below
        ' four, the caller still has to pass values for the unused slots, since C functions have
        ' no optional arguments.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setGPUDeviceMap(nDevices, device1, device2, device3, device4);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setUseMultiCPU
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setUseMultiCPU(void *aNN, bool UseMultiCPU)")
        streamWriter.WriteLine("{")
        ' Pairs with getUseMultiCPU, and getMultiCPURunAllowed further down is a separate query.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setUseMultiCPU(UseMultiCPU);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getUseMultiCPU
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getUseMultiCPU(void *aNN, bool &UseMultiCPU)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getUseMultiCPU(UseMultiCPU);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setGPUDoublePrecision
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setGPUDoublePrecision(void *aNN, bool GPUDoublePrecision)")
        streamWriter.WriteLine("{")
        ' The precision flag is forwarded as a bool; getGPUMemoryAvailable takes its own int
        ' precision argument.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setGPUDoublePrecision(GPUDoublePrecision);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGPUDoublePrecision
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGPUDoublePrecision(void *aNN, bool &GPUDoublePrecision)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGPUDoublePrecision(GPUDoublePrecision);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGPUPlatformName
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGPUPlatformName(void *aNN, int anIndex, char *platformName, int bufferLength, int &platformNameLength)")
        streamWriter.WriteLine("{")
        ' anIndex selects the platform. The name is returned under the same buffer and length
        ' contract as the weights strings, with platformNameLength as the out length.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGPUPlatformName(anIndex, platformName, bufferLength, platformNameLength);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGPUDeviceCount
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGPUDeviceCount(void *aNN, int &deviceCount)")
        streamWriter.WriteLine("{")
        ' deviceCount is written only by the member; the wrapper does not initialise it.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGPUDeviceCount(deviceCount);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGPUMemInfo
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGPUMemInfo(void *aNN, size_t &freeMemory, size_t &totalMemory)")
        streamWriter.WriteLine("{")
        ' freeMemory and totalMemory are size_t, whose width follows the DLL's build target: 4
        ' bytes in a 32-bit build and 8 in a 64-bit one. Callers must declare matching types.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGPUMemInfo(freeMemory, totalMemory);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getMultiCPURunAllowed
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getMultiCPURunAllowed(void *aNN, bool &multiCPURunAllowed)")
        streamWriter.WriteLine("{")
        ' Answers through the bool reference, like the other getters.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getMultiCPURunAllowed(multiCPURunAllowed);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getInput
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getInput(void *aNN, double *inputData, double *desiredData, double deltaThreshhold, double *newInputData)")
        streamWriter.WriteLine("{")
        ' Unlike getResponse, no exemplar count is passed. No argument here gives the sizes of the
        ' arrays the member reads and writes.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getInput(inputData, desiredData, deltaThreshhold, newInputData);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setAutoComputeInputNormCoeff
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setAutoComputeInputNormCoeff(void *aNN, bool autoComputeInputNormCoeff)")
        streamWriter.WriteLine("{")
        ' The input and output auto-compute flags are independent pairs, each forwarded to its own
        ' member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setAutoComputeInputNormCoeff(autoComputeInputNormCoeff);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getAutoComputeInputNormCoeff
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getAutoComputeInputNormCoeff(void *aNN, bool &autoComputeInputNormCoeff)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getAutoComputeInputNormCoeff(autoComputeInputNormCoeff);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setAutoComputeOutputNormCoeff
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setAutoComputeOutputNormCoeff(void *aNN, bool autoComputeOutputNormCoeff)")
        streamWriter.WriteLine("{")
        ' Mirrors the input-side pair for the output coefficients.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setAutoComputeOutputNormCoeff(autoComputeOutputNormCoeff);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getAutoComputeOutputNormCoeff
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getAutoComputeOutputNormCoeff(void *aNN, bool &autoComputeOutputNormCoeff)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getAutoComputeOutputNormCoeff(autoComputeOutputNormCoeff);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method removeInputNormalization
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int removeInputNormalization(void *aNN)")
        streamWriter.WriteLine("{")
        ' Takes only the handle. The separate output variant does the same on the output side.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->removeInputNormalization();")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method removeOutputNormalization
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int removeOutputNormalization(void *aNN)")
        streamWriter.WriteLine("{")
        ' Mirrors removeInputNormalization for outputs.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->removeOutputNormalization();")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setInputNormMin
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setInputNormMin(void *aNN, double inputNormMin)")
        streamWriter.WriteLine("{")
        ' The input and output minimum and maximum are four independent set/get pairs. The wrapper
        ' does not compare a minimum against a maximum, so any ordering rule belongs to the
        ' member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setInputNormMin(inputNormMin);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getInputNormMin
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getInputNormMin(void *aNN, double &inputNormMin)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getInputNormMin(inputNormMin);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setInputNormMax
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setInputNormMax(void *aNN, double inputNormMax)")
        streamWriter.WriteLine("{")
        ' Forwards the maximum unchanged; see the note on setInputNormMin.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setInputNormMax(inputNormMax);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getInputNormMax
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getInputNormMax(void *aNN, double &inputNormMax)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getInputNormMax(inputNormMax);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOutputNormMin
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOutputNormMin(void *aNN, double outputNormMin)")
        streamWriter.WriteLine("{")
        ' Output-side counterpart of setInputNormMin.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setOutputNormMin(outputNormMin);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getOutputNormMin
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getOutputNormMin(void *aNN, double &outputNormMin)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getOutputNormMin(outputNormMin);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOutputNormMax
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOutputNormMax(void *aNN, double outputNormMax)")
        streamWriter.WriteLine("{")
        ' Output-side counterpart of setInputNormMax.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setOutputNormMax(outputNormMax);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getOutputNormMax
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getOutputNormMax(void *aNN, double &outputNormMax)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getOutputNormMax(outputNormMax);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setNormalizeInputByChannel
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setNormalizeInputByChannel(void *aNN, bool normalizeInputByChannel)")
        streamWriter.WriteLine("{")
        ' Per-channel normalization for inputs and for outputs is set separately.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setNormalizeInputByChannel(normalizeInputByChannel);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNormalizeInputByChannel
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNormalizeInputByChannel(void *aNN, bool &normalizeInputByChannel)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNormalizeInputByChannel(normalizeInputByChannel);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setNormalizeOutputByChannel
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setNormalizeOutputByChannel(void *aNN, bool normalizeOutputByChannel)")
        streamWriter.WriteLine("{")
        ' Output-side counterpart of setNormalizeInputByChannel.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setNormalizeOutputByChannel(normalizeOutputByChannel);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNormalizeOutputByChannel
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNormalizeOutputByChannel(void *aNN, bool &normalizeOutputByChannel)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNormalizeOutputByChannel(normalizeOutputByChannel);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCostData
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCostData(void *aNN, double *costData)")
        streamWriter.WriteLine("{")
        ' costData is a bare pointer with no length, so the caller must provide a buffer as large
        ' as the member will fill.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCostData(costData);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCrossValidationCostData
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCrossValidationCostData(void *aNN, double *CVCostData)")
        streamWriter.WriteLine("{")
        ' Same bare-pointer contract as getCostData, for the cross-validation cost.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCrossValidationCostData(CVCostData);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfEpochsTrained
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfEpochsTrained(void *aNN, int &numberOfEpochsTrained)")
        streamWriter.WriteLine("{")
        ' The count is returned through the int reference.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfEpochsTrained(numberOfEpochsTrained);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getEpochOfBestCost
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getEpochOfBestCost(void *aNN, int &epochOfBestCost)")
        streamWriter.WriteLine("{")
        ' These bodies are indented with a tab while most others use spaces. The difference only
        ' affects the layout of the generated file.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getEpochOfBestCost(epochOfBestCost);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method seedRandom
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int seedRandom(void *aNN, unsigned int seed)")
        streamWriter.WriteLine("{")
        ' The seed is an unsigned int, which on Windows builds covers 0 to 4294967295.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->seedRandom(seed);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setRegularizationEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setRegularizationEnabled(void *aNN, bool RegularizationEnabled)")
        streamWriter.WriteLine("{")
        ' The regularization settings come as set/get pairs: an enable flag, an optimize flag, and
        ' the alpha value.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setRegularizationEnabled(RegularizationEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getRegularizationEnabled
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getRegularizationEnabled(void *aNN, bool &RegularizationEnabled)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getRegularizationEnabled(RegularizationEnabled);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOptimizeRegularization
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOptimizeRegularization(void *aNN, bool OptimizeRegularization)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setOptimizeRegularization(OptimizeRegularization);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getOptimizeRegularization
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getOptimizeRegularization(void *aNN, bool &OptimizeRegularization)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getOptimizeRegularization(OptimizeRegularization);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setRegularizationAlpha
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setRegularizationAlpha(void *aNN, double RegularizationAlpha)")
        streamWriter.WriteLine("{")
        ' alpha is forwarded as a double with no range check in the wrapper.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setRegularizationAlpha(RegularizationAlpha);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getRegularizationAlpha
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getRegularizationAlpha(void *aNN, double &RegularizationAlpha)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getRegularizationAlpha(RegularizationAlpha);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setUpdateMethod
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setUpdateMethod(void *aNN, int updateMethod)")
        streamWriter.WriteLine("{")
        ' updateMethod is an int code passed through unchanged. Its valid values are defined by
        ' the member, not here.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setUpdateMethod(updateMethod);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getUpdateMethod
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getUpdateMethod(void *aNN, int &updateMethod)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getUpdateMethod(updateMethod);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setCustomExemplarsPerUpdate
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setCustomExemplarsPerUpdate(void *aNN, int customExemplarsPerUpdate)")
        streamWriter.WriteLine("{")
        ' Pairs with getCustomExemplarsPerUpdate below.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setCustomExemplarsPerUpdate(customExemplarsPerUpdate);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCustomExemplarsPerUpdate
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCustomExemplarsPerUpdate(void *aNN, int &customExemplarsPerUpdate)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCustomExemplarsPerUpdate(customExemplarsPerUpdate);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGradient
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGradient(void *aNN, double *costDerivativeData, double *gradientData)")
        streamWriter.WriteLine("{")
        ' Both arrays are bare pointers: costDerivativeData is read and gradientData is filled,
        ' with sizes set by the member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getGradient(costDerivativeData, gradientData);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setNumberOfInputs
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setNumberOfInputs(void *aNN, int numberOfInputs)")
        streamWriter.WriteLine("{")
        ' setNumberOfInputs and setNumberOfOutputs have no matching getters here.
        ' getInputOutputInfo is the export that reads both counts back.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setNumberOfInputs(numberOfInputs);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setNumberOfOutputs
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setNumberOfOutputs(void *aNN, int numberOfOutputs)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setNumberOfOutputs(numberOfOutputs);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfHiddenLayers
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfHiddenLayers(void *aNN, int &numberOfHiddenLayers)")
        streamWriter.WriteLine("{")
        ' The number of hidden layers can only be read through this DLL; no setter for it is
        ' generated.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfHiddenLayers(numberOfHiddenLayers);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setNumberOfHiddenLayerPEs
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setNumberOfHiddenLayerPEs(void *aNN, int layerNumber, int numberOfHiddenLayerPEs)")
        streamWriter.WriteLine("{")
        ' layerNumber selects the layer. Its valid range is checked, if at all, by the member.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setNumberOfHiddenLayerPEs(layerNumber, numberOfHiddenLayerPEs);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfHiddenLayerPEs
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfHiddenLayerPEs(void *aNN, int layerNumber, int &numberOfHiddenLayerPEs)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfHiddenLayerPEs(layerNumber, numberOfHiddenLayerPEs);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfStepSizes
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfStepSizes(void *aNN, int &numberOfStepSizes)")
        streamWriter.WriteLine("{")
        ' The number of step sizes tells the caller which stepSizeNumber values to use with
        ' setStepSize and getStepSize.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfStepSizes(numberOfStepSizes);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setStepSize
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setStepSize(void *aNN, int stepSizeNumber, double stepSize)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setStepSize(stepSizeNumber, stepSize);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getStepSize
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getStepSize(void *aNN, int stepSizeNumber, double &stepSize)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getStepSize(stepSizeNumber, stepSize);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method bumpStepSizes
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int bumpStepSizes(void *aNN, double percent)")
        streamWriter.WriteLine("{")
        ' percent is forwarded as a double and applied by the member to the step sizes together.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->bumpStepSizes(percent);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfMomentums
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfMomentums(void *aNN, int &numberOfMomentums)")
        streamWriter.WriteLine("{")
        ' Momentum follows the same count-then-index scheme as the step sizes.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfMomentums(numberOfMomentums);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setMomentum
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setMomentum(void *aNN, int momentumNumber, double momentum)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setMomentum(momentumNumber, momentum);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")


        'output dll method getMomentum
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getMomentum(void *aNN, int momentumNumber, double &momentum)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getMomentum(momentumNumber, momentum);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSamplesPerExemplar
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSamplesPerExemplar(void *aNN, int samplesPerExemplar)")
        streamWriter.WriteLine("{")
        ' The plain and Backprop samples-per-exemplar values are separate set/get pairs.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setSamplesPerExemplar(samplesPerExemplar);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getSamplesPerExemplar
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getSamplesPerExemplar(void *aNN, int &samplesPerExemplar)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getSamplesPerExemplar(samplesPerExemplar);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSamplesPerExemplarBackprop
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSamplesPerExemplarBackprop(void *aNN, int samplesPerExemplarBackprop)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setSamplesPerExemplarBackprop(samplesPerExemplarBackprop);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getSamplesPerExemplarBackprop
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getSamplesPerExemplarBackprop(void *aNN, int &samplesPerExemplarBackprop)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getSamplesPerExemplarBackprop(samplesPerExemplarBackprop);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method isDynamicNetwork
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int isDynamicNetwork(void *aNN, bool &dynamicNetwork)")
        streamWriter.WriteLine("{")
        ' The answer comes back through the bool reference, so the int return still carries the
        ' member's status.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->isDynamicNetwork(dynamicNetwork);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfTDNNAxons
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfTDNNAxons(void *aNN, int &numberOfTDNNAxons)")
        streamWriter.WriteLine("{")
        ' The axon count gives the range of axonNumber for the tap set/get pair that follows.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfTDNNAxons(numberOfTDNNAxons);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setNumberOfTDNNAxonTaps
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setNumberOfTDNNAxonTaps(void *aNN, int axonNumber, int numberOfTDNNAxonTaps)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setNumberOfTDNNAxonTaps(axonNumber, numberOfTDNNAxonTaps);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getNumberOfTDNNAxonTaps
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getNumberOfTDNNAxonTaps(void *aNN, int axonNumber, int &numberOfTDNNAxonTaps)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getNumberOfTDNNAxonTaps(axonNumber, numberOfTDNNAxonTaps);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOnEpochEndedFunctionPointer
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOnEpochEndedFunctionPointer(void *aNN, void *onEpochEndedFunctionPointer)")
        streamWriter.WriteLine("{")
        ' The pointer is untyped void*, so the generated code cannot check the callback's
        ' signature. The caller must supply a function matching what the object calls, and keep it
        ' valid for as long as the object may call it.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->setOnEpochEndedFunctionPointer(onEpochEndedFunctionPointer);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCurrentCost
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCurrentCost(void *aNN, double &currentCost)")
        streamWriter.WriteLine("{")
        ' The current training and cross-validation costs are returned through double references.
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCurrentCost(currentCost);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getCurrentCrossValidationCost
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getCurrentCrossValidationCost(void *aNN, double &currentCVCost)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("     return ((NSRecallNetwork*) aNN)->getCurrentCrossValidationCost(currentCVCost);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setInputDataMask
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setInputDataMask(void *aNN, int *inputDataMask)")
        streamWriter.WriteLine("{")
        ' inputDataMask is a bare int pointer with no length; the member decides how many entries
        ' to read.
        streamWriter.WriteLine("		return ((NSRecallNetwork*) aNN)->setInputDataMask(inputDataMask);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getInputDataMask
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getInputDataMask(void *aNN, int *inputDataMask)")
        streamWriter.WriteLine("{")
        ' The mask is copied into the caller's buffer by the member, so the caller must size it
        ' for the input count.
        streamWriter.WriteLine("		return ((NSRecallNetwork*) aNN)->getInputDataMask(inputDataMask);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method removeInputDataMask
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int removeInputDataMask(void *aNN)")
        streamWriter.WriteLine("{")
        ' The fixed true argument is chosen by the generated code; callers cannot pass a different
        ' value.
        streamWriter.WriteLine("		return ((NSRecallNetwork*) aNN)->removeInputDataMask(true);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setUseRecencyOfObservationScaling
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setUseRecencyOfObservationScaling(void *aNN, bool useRecencyOfObservationScaling)")
        streamWriter.WriteLine("{")
        ' From here to setDataPreDifferenced only setters are generated. Callers have no way
        ' through this DLL to read these scaling values back.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setUseRecencyOfObservationScaling(useRecencyOfObservationScaling);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setUseDirectionOfChangeScaling
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setUseDirectionOfChangeScaling(void *aNN, bool useDirectionOfChangeScaling)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setUseDirectionOfChangeScaling(useDirectionOfChangeScaling);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setUseMagnitudeOfChangeScaling
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setUseMagnitudeOfChangeScaling(void *aNN, bool useMagnitudeOfChangeScaling)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setUseMagnitudeOfChangeScaling(useMagnitudeOfChangeScaling);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSmallChangeScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSmallChangeScale(void *aNN, double smallChangeScale)")
        streamWriter.WriteLine("{")
        ' Each scale is forwarded as a double with no range check in the wrapper.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setSmallChangeScale(smallChangeScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setLargeChangeScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setLargeChangeScale(void *aNN, double largeChangeScale)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setLargeChangeScale(largeChangeScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setRightDirectionScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setRightDirectionScale(void *aNN, double rightDirectionScale)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setRightDirectionScale(rightDirectionScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setWrongDirectionScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setWrongDirectionScale(void *aNN, double wrongDirectionScale)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setWrongDirectionScale(wrongDirectionScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSmallChangeRightDirectionScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSmallChangeRightDirectionScale(void *aNN, double smallChangeRightDirectionScale)")
        streamWriter.WriteLine("{")
        ' The combined small/large and right/wrong scales are four separate setters, each
        ' forwarded on its own.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setSmallChangeRightDirectionScale(smallChangeRightDirectionScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setLargeChangeRightDirectionScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setLargeChangeRightDirectionScale(void *aNN, double largeChangeRightDirectionScale)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setLargeChangeRightDirectionScale(largeChangeRightDirectionScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setSmallChangeWrongDirectionScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setSmallChangeWrongDirectionScale(void *aNN, double smallChangeWrongDirectionScale)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setSmallChangeWrongDirectionScale(smallChangeWrongDirectionScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setLargeChangeWrongDirectionScale
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setLargeChangeWrongDirectionScale(void *aNN, double largeChangeWrongDirectionScale)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setLargeChangeWrongDirectionScale(largeChangeWrongDirectionScale);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setDiscountRate
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setDiscountRate(void *aNN, double discountRate)")
        streamWriter.WriteLine("{")
        ' discountRate is passed through unchanged; any valid range is the member's.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setDiscountRate(discountRate);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setDataPreDifferenced
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setDataPreDifferenced(void *aNN, bool dataPreDifferenced)")
        streamWriter.WriteLine("{")
        ' The last setter without a matching getter in this generated interface.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setDataPreDifferenced(dataPreDifferenced);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setGradientDescentMethod
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setGradientDescentMethod(void *aNN, int newVal)")
        streamWriter.WriteLine("{")
        ' The gradient descent method is an int code passed through unchanged.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setGradientDescentMethod(newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getGradientDescentMethod
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getGradientDescentMethod(void *aNN, int &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getGradientDescentMethod(val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setHiddenLayerTransferFunction
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setHiddenLayerTransferFunction(void *aNN, int layerNumber, int newVal)")
        streamWriter.WriteLine("{")
        ' Transfer functions, beta and bias variance come as hidden-layer pairs, indexed by
        ' layerNumber, and output-layer pairs without an index.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setHiddenLayerTransferFunction(layerNumber, newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getHiddenLayerTransferFunction
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getHiddenLayerTransferFunction(void *aNN, int layerNumber, int &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getHiddenLayerTransferFunction(layerNumber, val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOutputLayerTransferFunction
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOutputLayerTransferFunction(void *aNN, int newVal)")
        streamWriter.WriteLine("{")
        ' The output layer has a single transfer function, so no layer index is passed.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setOutputLayerTransferFunction(newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getOutputLayerTransferFunction
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getOutputLayerTransferFunction(void *aNN, int &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getOutputLayerTransferFunction(val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setHiddenLayerBeta
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setHiddenLayerBeta(void *aNN, int layerNumber, double newVal)")
        streamWriter.WriteLine("{")
        ' The hidden-layer beta is indexed the same way as the transfer function above.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setHiddenLayerBeta(layerNumber, newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getHiddenLayerBeta
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getHiddenLayerBeta(void *aNN, int layerNumber, double &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getHiddenLayerBeta(layerNumber, val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOutputLayerBeta
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOutputLayerBeta(void *aNN, double newVal)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setOutputLayerBeta(newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getOutputLayerBeta
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getOutputLayerBeta(void *aNN, double &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getOutputLayerBeta(val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setHiddenLayerBiasVariance
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setHiddenLayerBiasVariance(void *aNN, int layerNumber, double newVal)")
        streamWriter.WriteLine("{")
        ' The bias variance follows the same hidden/output split as beta.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setHiddenLayerBiasVariance(layerNumber, newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getHiddenLayerBiasVariance
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getHiddenLayerBiasVariance(void *aNN, int layerNumber, double &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getHiddenLayerBiasVariance(layerNumber, val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method setOutputLayerBiasVariance
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int setOutputLayerBiasVariance(void *aNN, double newVal)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->setOutputLayerBiasVariance(newVal);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        'output dll method getOutputLayerBiasVariance
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getOutputLayerBiasVariance(void *aNN, double &val)")
        streamWriter.WriteLine("{")
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getOutputLayerBiasVariance(val);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")


        'output dll method getMAPE
        streamWriter.WriteLine("extern ""C"" __declspec(dllexport) int getMAPE(void *aNN, int exemplars, double *desiredData, double *outputData, int windowLength, double &MAPE)")
        streamWriter.WriteLine("{")
        ' desiredData and outputData are bare pointers sized by exemplars. windowLength goes to
        ' the member unchanged, and the result is written into the MAPE reference.
        streamWriter.WriteLine("	return ((NSRecallNetwork*) aNN)->getMAPE(exemplars, desiredData, outputData, windowLength, MAPE);")
        streamWriter.WriteLine("}")
        streamWriter.WriteLine("")

        ' Close flushes the writer's buffer and releases the file. Until it runs the .cpp on disk
        ' may be incomplete, so nothing should read the file before mainCode returns.
        streamWriter.Close()
    End Sub

End Class
