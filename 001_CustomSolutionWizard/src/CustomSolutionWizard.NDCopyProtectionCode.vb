' Writes a C++ source file, NDCP.cpp, into the folder named by g_ProjectLocationPath. The file
' implements an NDCopyProtection class that looks for a hardware key through the RNBOspro calls.
' It builds a 13-character serial number from key cells or, failing that, from a file checked
' against a registry value, and tests an activation code against that serial to yield a license
' level. A run counter on the key and in the registry limits evaluation runs, and a byte sum over
' the compiled getLevel routine is compared with fixed checksums. Every line goes through one
' StreamWriter in the order the C++ compiler will read it.
#Region "ND Copy Protection"

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no input and returns nothing; each call rebuilds the whole file from the literals
    ''' below, so the generated output changes only by editing these strings.
    ''' </summary>
    Public Sub NDCopyProtectionCode()
        ' The False argument truncates any existing NDCP.cpp instead of appending, so repeated
        ' runs never duplicate content. A backslash is joined to g_ProjectLocationPath, so that
        ' path should not already end in one.
        Dim o_StreamWriter As New System.IO.StreamWriter(g_ProjectLocationPath & "\NDCP.cpp", False)

        ' Header block of the generated file; in each literal a doubled quote becomes a single
        ' quote character in the C++ output.
        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// NDCopyProtection.cpp")
        o_StreamWriter.WriteLine("//")
        o_StreamWriter.WriteLine("// ND Copy Protection Function Implementation")
        o_StreamWriter.WriteLine("//")
        o_StreamWriter.WriteLine("// Copyright (c) 2001-2004 - GallaVan, Inc.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Revisionist History")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// KLM 03/05/01 Add getLevelSum(), make CStrings const, comment out TRACE's, add function comments.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// RST 09/17/01 Add hardware key support.")
        o_StreamWriter.WriteLine("// RST 10/22/01 Do not detect usable hardware key when NS v2/v3 key found.")
        o_StreamWriter.WriteLine("// RST 03/05/02 Copy protection updates.")
        o_StreamWriter.WriteLine("// KLM 03/05/02 Move getLevel() messaging to getSerialNumber().")
        o_StreamWriter.WriteLine("// KLM 09/09/02 Move getSerialNumber() messaging to caller.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// KLM 08/06/03 Call RNBOsproFindFirstUnit() once since slower in new SDK.")
        o_StreamWriter.WriteLine("// KLM 08/07/03 Restore messaging back to getSerialNumber().")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// KLM 04/29/04 Add critical section lock around key operations.")
        o_StreamWriter.WriteLine("// RST 09/21/04 Changed the constructor to first try to find the key on a server and then try it as ""standalone"". This adds")
        o_StreamWriter.WriteLine("//               support for running an key-protected app using Remote Desktop of Windows XP.")
        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// Includes")
        o_StreamWriter.WriteLine("//===========================================================================")
        ' The generated code relies on NDRegistryKey and on the NDCopyProtection declaration,
        ' including m_ApiPacket, m_bKeyDetected and m_KeyLock, coming from these two headers.
        o_StreamWriter.WriteLine("#include ""NDRK.h""")
        o_StreamWriter.WriteLine("#include ""NDCP.h""")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// Debug Settings")
        o_StreamWriter.WriteLine("//===========================================================================")
        ' Debug builds define _DISABLE_IN_DEBUG here, which makes getLevelValid return true
        ' without computing any checksum.
        o_StreamWriter.WriteLine("#ifdef _DEBUG")
        o_StreamWriter.WriteLine("#define _DISABLE_IN_DEBUG        // Include this define to disable hack check in DEBUG mode.")
        o_StreamWriter.WriteLine("//#define _DEBUG_CELLREAD")
        o_StreamWriter.WriteLine("#undef THIS_FILE")
        o_StreamWriter.WriteLine("static char BASED_CODE THIS_FILE[] = __FILE__;")
        o_StreamWriter.WriteLine("#endif")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// Defines")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Note: If you are getting ""Starting TradingSolutions"", you need to set GETLEVELSUM_RELEASE_CHECKSUM to match the value reported by /CHECKSUM.")
        o_StreamWriter.WriteLine("//===========================================================================")
        ' getLevelValid compares getLevelSum against one of these two constants, chosen by build
        ' type. Any change to the compiled getLevel body changes the sum, so the release constant
        ' must be updated to match the new value.
        o_StreamWriter.WriteLine("#define GETLEVELSUM_RELEASE_CHECKSUM     73461L")
        o_StreamWriter.WriteLine("#define GETLEVELSUM_DEBUG_CHECKSUM           83259L")
        ' DEVELOPER_ID is passed to RNBOsproFindFirstUnit in the constructor, and WRITE_PASSWORD
        ' is passed to RNBOsproDecrement in decrementCounter.
        o_StreamWriter.WriteLine("#define DEVELOPER_ID         0x0000")
        o_StreamWriter.WriteLine("#define WRITE_PASSWORD       0x0000")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// Global routines.")
        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: <none>         FUNCTION: setRegistryValue(HKEY,CString,CString,CString)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted setRegistryValue opens the key path under aKey, creates it when opening fails,
        ' and writes the named string value. It returns FALSE for an empty path or when both open
        ' and create fail; otherwise it returns the result of SetStringValue.
        o_StreamWriter.WriteLine("VARIANT_BOOL setRegistryValue(HKEY aKey, CString path, CString name, CString value)")
        o_StreamWriter.WriteLine("{    VARIANT_BOOL returnValue = FALSE;")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	NDRegistryKey key;")
        o_StreamWriter.WriteLine("	if (!path.IsEmpty()) {")
        o_StreamWriter.WriteLine("		VARIANT_BOOL openOK = TRUE;")
        o_StreamWriter.WriteLine("		if (!key.Open(aKey, path))")
        o_StreamWriter.WriteLine("			openOK = key.Create(aKey, path);")
        o_StreamWriter.WriteLine("		if (openOK)")
        o_StreamWriter.WriteLine("			returnValue = key.SetStringValue(value, name);")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("//   if (!returnValue) {")
        o_StreamWriter.WriteLine("//       CString tempString = ""Error: Unable to set the key "" + path + "" in the Windows registry."";")
        o_StreamWriter.WriteLine("//       NSREPORT(11, tempString);")
        o_StreamWriter.WriteLine("//   }")
        ' Close runs on every path, including the empty-path case where nothing was opened.
        o_StreamWriter.WriteLine("	key.Close();")
        o_StreamWriter.WriteLine("	return returnValue;")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: <none>         FUNCTION: getRegistryValue(CString,CString)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted getRegistryValue returns an empty CString in four cases: an empty path, a key
        ' that cannot be opened, a failed read, or a stored value that is itself empty. Callers
        ' therefore test IsEmpty to detect any of these failures.
        o_StreamWriter.WriteLine("CString getRegistryValue(HKEY aKey, CString path, CString name)")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("	CString returnValue;")
        o_StreamWriter.WriteLine("	NDRegistryKey key;")
        o_StreamWriter.WriteLine("	if (!path.IsEmpty() && key.Open(aKey, path)) {")
        o_StreamWriter.WriteLine("		CString str;")
        o_StreamWriter.WriteLine("		if (key.GetStringValue(str, name) && !str.IsEmpty())")
        o_StreamWriter.WriteLine("			returnValue = str;")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("	key.Close();")
        o_StreamWriter.WriteLine("	return returnValue;")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   Constructor/Destructor")
        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: <constructor>")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted constructor: m_bKeyDetected starts FALSE and becomes TRUE only if packet
        ' formatting, initialization and one FindFirstUnit call all return 0. The RNBO_SPN_LOCAL
        ' contact mode is tried first, and RNBO_STANDALONE only after that search fails.
        o_StreamWriter.WriteLine("NDCopyProtection::NDCopyProtection()")
        o_StreamWriter.WriteLine("{    SP_STATUS           spStatus;")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	m_bKeyDetected = FALSE;")
        o_StreamWriter.WriteLine("	spStatus = RNBOsproFormatPacket( m_ApiPacket, sizeof(m_ApiPacket) );")
        o_StreamWriter.WriteLine("	if ( 0 == spStatus) {")
        o_StreamWriter.WriteLine("		spStatus = RNBOsproInitialize( m_ApiPacket );")
        o_StreamWriter.WriteLine("		if ( 0 == spStatus) {")
        o_StreamWriter.WriteLine("			// Check to see if key is running as a server (to support Remote Desktop).")
        o_StreamWriter.WriteLine("			// The server can be downloaded from http://www.rainbow.com/support/search.asp and enter 3060 in the ""Enter doc id"" box.")
        o_StreamWriter.WriteLine("			RNBOsproSetContactServer(m_ApiPacket, RNBO_SPN_LOCAL);")
        o_StreamWriter.WriteLine("			RB_WORD developerID = DEVELOPER_ID;")
        o_StreamWriter.WriteLine("			spStatus = RNBOsproFindFirstUnit( m_ApiPacket, developerID );")
        o_StreamWriter.WriteLine("			if ( 0 == spStatus )")
        o_StreamWriter.WriteLine("				m_bKeyDetected = TRUE;")
        o_StreamWriter.WriteLine("			else {")
        o_StreamWriter.WriteLine("				RNBOsproSetContactServer(m_ApiPacket, RNBO_STANDALONE);")
        o_StreamWriter.WriteLine("				spStatus = RNBOsproFindFirstUnit( m_ApiPacket, developerID );")
        o_StreamWriter.WriteLine("				if ( 0 == spStatus )")
        o_StreamWriter.WriteLine("					m_bKeyDetected = TRUE;")
        o_StreamWriter.WriteLine("			}")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   Support")
        o_StreamWriter.WriteLine("//===========================================================================")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: dataWordForCell(RB_WORD)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Note: Have gotten values from other cells, possible if multiple threads call at same time.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted dataWordForCell reads one word from key cell aCell while holding m_KeyLock.
        ' spStatus starts at -1 so that the loop is entered at least once. The function returns
        ' rData from the last attempt, and the ASSERT flags a fifth failure only in debug builds.
        o_StreamWriter.WriteLine("RB_WORD NDCopyProtection::dataWordForCell(RB_WORD aCell)")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Get lock around hardware key operations.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	m_KeyLock.Lock();")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Read cell.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Note: Original attempts to implement this code yielded failures. Retry up to five times.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	SP_STATUS spStatus = -1;")
        o_StreamWriter.WriteLine("	RB_WORD  rData = 0x0;")
        o_StreamWriter.WriteLine("	int trials = 0;")
        o_StreamWriter.WriteLine("//   while((trials++ < 5) && ((spStatus = RNBOsproRead(ApiPacket,aCell,&rData)) != SP_SUCCESS));")
        ' trials++ is evaluated before the status test, so trials reads 1 through 5 in the trace
        ' output. Once a read succeeds, the status test ends the loop with no further reads.
        o_StreamWriter.WriteLine("	while ((trials++ < 5) && (spStatus != SP_SUCCESS))")
        o_StreamWriter.WriteLine("	{")
        o_StreamWriter.WriteLine("		spStatus = RNBOsproRead(m_ApiPacket,aCell,&rData);")
        o_StreamWriter.WriteLine("#ifdef _DEBUG_CELLREAD")
        o_StreamWriter.WriteLine("		TRACE(CNString((long)GetCurrentThreadId()) + "": dataWordForCell("" + CNString(aCell) + "") #"" + CNString(trials) + "" -> RC="" + CNString(spStatus) + "", value="" + CNString(rData) + ""\n"");")
        o_StreamWriter.WriteLine("#endif")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("	ASSERT (spStatus == SP_SUCCESS);")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Release lock.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        ' Unlock comes before the return, so every caller, including decrementCounter and
        ' getSerialNumber, finds the lock free afterwards.
        o_StreamWriter.WriteLine("	m_KeyLock.Unlock();")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	return rData;")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: decrementCounter(int)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Note: Ok to issue messages from this routine.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted decrementCounter lowers the run counter in key cell 0x0B by count and may mirror
        ' it in a per-user registry value. It then warns the user when 40 or fewer runs remain.
        ' runCounterValue starts at 50, above the warning threshold, so nothing is shown unless
        ' one of the two branches sets a real value.
        o_StreamWriter.WriteLine("void NDCopyProtection::decrementCounter(int count, RB_WORD programLevel)")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("	int                  runCounterValue = 50;")
        o_StreamWriter.WriteLine("	BOOL             m_bReportRunsLeft = FALSE;")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Get lock around hardware key operations.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        ' The key branch needs both a positive count and a detected key; a count of zero or less
        ' skips the key entirely.
        o_StreamWriter.WriteLine("	if ((count > 0) && m_bKeyDetected) {")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("		// Get lock around hardware key operations.")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("		m_KeyLock.Lock();")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("		// Decrement counter by ""count"".")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        ' One RNBOsproDecrement call is made per run. Their status results are not checked, so the
        ' reread below is what reports the counter's state.
        o_StreamWriter.WriteLine("		for (int i=0; i<count; i++)")
        o_StreamWriter.WriteLine("			RNBOsproDecrement( m_ApiPacket, WRITE_PASSWORD, 0x0B );")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("		// Release lock.")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        ' The lock is released before dataWordForCell runs, because that routine takes m_KeyLock
        ' on its own for the reread.
        o_StreamWriter.WriteLine("		m_KeyLock.Unlock();")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("		// Get new value.")
        o_StreamWriter.WriteLine("		//---------------------------------------------------------------------------")
        ' This reread value is what the warning below compares against 40, unless the registry
        ' branch replaces it.
        o_StreamWriter.WriteLine("		runCounterValue = (int)dataWordForCell(0x0B);")
        o_StreamWriter.WriteLine("		m_bReportRunsLeft = TRUE;")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Confirm value against registry.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        ' Only programLevel 0x7600 uses the registry counter, and it overrides any value just read
        ' from the key. The stored string is the count plus 10: a stored "35" with count 1 gives
        ' 35 - 10 - 1 = 24, and "34" is written back. A missing value sets the counter to 0.
        o_StreamWriter.WriteLine("	if ((count > 0) && (programLevel == 0x7600)) {")
        o_StreamWriter.WriteLine("		CString currentRunsLeft = getRegistryValue(HKEY_CURRENT_USER, ""Software\\Microsoft\\Shared"", ""NSRC"");")
        o_StreamWriter.WriteLine("		if (!currentRunsLeft.IsEmpty()) {")
        o_StreamWriter.WriteLine("			runCounterValue = atoi((currentRunsLeft)) - 10;")
        o_StreamWriter.WriteLine("			runCounterValue -= count;")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("		else")
        o_StreamWriter.WriteLine("			runCounterValue = 0;")
        ' The value is written whether or not one was found, so a missing entry is created holding
        ' "10", which reads back as zero runs.
        o_StreamWriter.WriteLine("		currentRunsLeft.Format(""%d"",runCounterValue + 10);")
        o_StreamWriter.WriteLine("		setRegistryValue(HKEY_CURRENT_USER, ""Software\\Microsoft\\Shared"", ""NSRC"", currentRunsLeft);")
        ' Reading back the value just written confirms the write. Only a match enables the
        ' warning; a mismatch shows an error message box instead.
        o_StreamWriter.WriteLine("		CString currentRunsLeftNew = getRegistryValue(HKEY_CURRENT_USER, ""Software\\Microsoft\\Shared"", ""NSRC"");")
        o_StreamWriter.WriteLine("		if (currentRunsLeftNew == currentRunsLeft)")
        o_StreamWriter.WriteLine("			m_bReportRunsLeft = TRUE;")
        o_StreamWriter.WriteLine("		else")
        o_StreamWriter.WriteLine("			AfxMessageBox(""Error writing run counter to registry. Please contact GallaVan's tech support for assistance."");")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// If few runs are remaining, report experation.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        ' Nothing is shown above 40 runs. At 0 or below the out-of-runs message appears; otherwise
        ' the remaining count is shown, such as 24 from the example above.
        o_StreamWriter.WriteLine("	if (m_bReportRunsLeft && (runCounterValue <= 40)) {")
        o_StreamWriter.WriteLine("		if (runCounterValue <= 0) {")
        o_StreamWriter.WriteLine("			AfxMessageBox(""Your evaluation license is out of runs and has been permanently disabled. Please contact GallaVan to purchase a license for an unlimited number of runs."");")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("		else {")
        ' The 128-byte buffer holds the fixed message text plus the formatted integer.
        o_StreamWriter.WriteLine("			char tempString[128];")
        o_StreamWriter.WriteLine("			sprintf(tempString,""Note: Your evaluation license is valid for %d more runs of this software."", runCounterValue);")
        o_StreamWriter.WriteLine("			AfxMessageBox(tempString);")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: getActivationCode(int,int)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted getActivationCode maps productID 11, 12 and 13 to their own product names and
        ' any other ID to a default name. It formats the version as "N.0" (3 gives "3.0") and
        ' reads "Activation Code" under that product and version key in HKEY_LOCAL_MACHINE.
        ' setActivationCode builds the same path, so the two must change together.
        o_StreamWriter.WriteLine("CString NDCopyProtection::getActivationCode(int productID, int version) const")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("	CString productName = (productID == 11) ? ""CaldeNex"" : (productID == 12) ? ""CaldeNex for Excel"" : (productID == 13) ? ""Custom Solution Wizard"" : ""TradingSolutions"";")
        o_StreamWriter.WriteLine("	CString versionName;")
        o_StreamWriter.WriteLine("	versionName.Format(""%d.0"",version);")
        o_StreamWriter.WriteLine("	CString registryKey;")
        o_StreamWriter.WriteLine("	registryKey.Format(""Software\\GallaVan, Inc.\\%s\\%s"",productName,versionName);")
        o_StreamWriter.WriteLine("	return getRegistryValue(HKEY_LOCAL_MACHINE, registryKey, ""Activation Code"");")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: getLevel(int,int,CString,CString)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Note: If make changes to this routine, may need to change length checks in getLevelSum() below.")
        o_StreamWriter.WriteLine("// Note: Do not issue messages from this routine - TradingSolutions calls repeatedly and cannot issue messages while the splash screen is displayed.")
        o_StreamWriter.WriteLine("// Note: Do not need to fail on empty getSerialNumber() since falls through on invalid length.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted getLevel returns the license level, 1 to 9, that the activation code unlocks for
        ' this serial number, or 0 when none does. Empty arguments are filled from getSerialNumber
        ' and getActivationCode, and both must then be 13 characters long. Any other length
        ' returns 0 without trying a level.
        o_StreamWriter.WriteLine("int NDCopyProtection::getLevel(int productID, int version, CString serialNumber, CString activationCode)")
        o_StreamWriter.WriteLine("{    int returnValue = 0;")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	if (serialNumber.IsEmpty())")
        o_StreamWriter.WriteLine("		serialNumber = getSerialNumber();")
        o_StreamWriter.WriteLine("	if (activationCode.IsEmpty())")
        o_StreamWriter.WriteLine("		activationCode = getActivationCode(productID, version);")
        ' Lowercasing lets letters map into the 10 to 35 range below, however the code was typed.
        o_StreamWriter.WriteLine("	activationCode.MakeLower();")
        o_StreamWriter.WriteLine("	if ((serialNumber.GetLength() == 13) && (activationCode.GetLength() == 13)) {")
        o_StreamWriter.WriteLine("		int i=1;")
        ' Levels are tried in rising order and the loop stops at the first match, so a lower level
        ' wins if two would match.
        o_StreamWriter.WriteLine("		while ((i < 10) && (returnValue == 0)) {")
        o_StreamWriter.WriteLine("			CString keyNumber;")
        ' The key number is twelve zeros followed by productID, level and version. With a
        ' two-digit productID and a one-digit version it is 16 characters long, which is what the
        ' 16-pass loop below indexes.
        o_StreamWriter.WriteLine("			keyNumber.Format(""000000000000%d%d%d"",productID,i,version);")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("			int testSerialNumberArray[13];")
        o_StreamWriter.WriteLine("			for (int j=0; j<13; j++) {")
        ' Each character becomes a base-36 digit: '0' to '9' subtract 48 to give 0 to 9, and
        ' lowercase letters subtract 87, so 'a' (97) gives 10 and 'z' gives 35.
        o_StreamWriter.WriteLine("				int digitValue = (int)activationCode[j];")
        o_StreamWriter.WriteLine("				if (digitValue < 58)")
        o_StreamWriter.WriteLine("					digitValue -= 48;")
        o_StreamWriter.WriteLine("				else")
        o_StreamWriter.WriteLine("					digitValue -= 87;")
        o_StreamWriter.WriteLine("				testSerialNumberArray[j] = digitValue;")
        o_StreamWriter.WriteLine("			}")
        ' Each pass uses key digit j as a step size and the next digit, wrapping from position 15
        ' to 0, as an offset. Every stepSize-th entry from index 0 is shifted by the offset,
        ' downward when the step is odd. For example, step 3 with offset 2 lowers indices 0, 3, 6,
        ' 9 and 12 by 2. A step of 0 is skipped, which also keeps the inner loop from never
        ' advancing.
        o_StreamWriter.WriteLine("			for (j=0; j<16; j++) {")
        o_StreamWriter.WriteLine("				int jplus1 = j + 1;")
        o_StreamWriter.WriteLine("				if (jplus1 == 16)")
        o_StreamWriter.WriteLine("					jplus1 = 0;")
        o_StreamWriter.WriteLine("				int stepSize = ((int)keyNumber[j]) - 48;")
        ' stepSize - (stepSize/2)*2 is the remainder modulo 2, so this is 1 for odd steps and 0
        ' for even ones.
        o_StreamWriter.WriteLine("				BOOL stepSizeIsOdd = (BOOL)stepSize - (stepSize/2)*2;")
        o_StreamWriter.WriteLine("				int offset = ((int)keyNumber[jplus1]) - 48;")
        o_StreamWriter.WriteLine("				if (stepSize)")
        o_StreamWriter.WriteLine("					for (int k=0; k<13; k=k+stepSize)")
        o_StreamWriter.WriteLine("						testSerialNumberArray[k] = testSerialNumberArray[k] + (stepSizeIsOdd ? -1*offset : offset);")
        o_StreamWriter.WriteLine("			}")
        o_StreamWriter.WriteLine("			CString testSerialNumber;")
        o_StreamWriter.WriteLine("				for (j=0; j<13; j++) {")
        o_StreamWriter.WriteLine("				int checkDigit;")
        ' C integer division truncates toward zero, so a negative entry gives a negative
        ' remainder, and adding 36 folds it into 0 to 35. For -5 the remainder is -5 and the digit
        ' becomes 31; for -36 the remainder is 0 and the digit stays 0.
        o_StreamWriter.WriteLine("				int remainder = testSerialNumberArray[j] - ((testSerialNumberArray[j] / 36) * 36);")
        o_StreamWriter.WriteLine("				if (testSerialNumberArray[j] < 0) {")
        o_StreamWriter.WriteLine("					if (remainder == 0)")
        o_StreamWriter.WriteLine("						checkDigit = 0;")
        o_StreamWriter.WriteLine("					else")
        o_StreamWriter.WriteLine("						checkDigit = 36 + remainder;")
        o_StreamWriter.WriteLine("				}")
        o_StreamWriter.WriteLine("				else")
        o_StreamWriter.WriteLine("					checkDigit = remainder;")
        ' Only results 0 to 9 are appended as digits. Anything from 10 to 35 is dropped, leaving a
        ' shorter string that cannot equal the 13-digit serial number.
        o_StreamWriter.WriteLine("				if ((checkDigit >= 0) && (checkDigit < 10))")
        o_StreamWriter.WriteLine("					testSerialNumber = testSerialNumber + (char)(checkDigit + 48);")
        o_StreamWriter.WriteLine("			}")
        o_StreamWriter.WriteLine("			if (testSerialNumber == serialNumber) {")
        o_StreamWriter.WriteLine("				returnValue = i;")
        ' The serial length is always 13 here and 13/2 = 6, so a match at level 6 is reported as
        ' 7; no other level is changed.
        o_StreamWriter.WriteLine("				if (serialNumber.GetLength()/2 == returnValue)   // Crack Detection")
        o_StreamWriter.WriteLine("					returnValue++;                               // Valid Developers -- return 7 instead of 6")
        o_StreamWriter.WriteLine("			}")
        o_StreamWriter.WriteLine("			i++;")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("	return returnValue;")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: getLevelSum()")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Note: getLevel disassembly yielded 918 bytes in debug mode, 703 in release.")
        o_StreamWriter.WriteLine("//           Release will blow if walk off end, so find first ret (C2) after 680 bytes, do absolute stop after 1000.")
        o_StreamWriter.WriteLine("// Note: In DEBUG mode, function pointer actually points at offset jump to function.")
        o_StreamWriter.WriteLine("//           For example: E9 EB 66 28 00     jmp addr+002866EB   where addr is offset from the address AFTER the statement.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted getLevelSum adds up the bytes of getLevel's compiled code. The union
        ' reinterprets the member function pointer as a byte pointer, which relies on that pointer
        ' holding a plain code address.
        o_StreamWriter.WriteLine("int NDCopyProtection::getLevelSum() const")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("	union")
        o_StreamWriter.WriteLine("	{")
        o_StreamWriter.WriteLine("		int (NDCopyProtection::*function)(int,int,CString,CString);      // Use this if make non-static.")
        o_StreamWriter.WriteLine("//       int (*function)(int,int,CString,CString);                       // Use this if make static.")
        o_StreamWriter.WriteLine("		BYTE* pointer;")
        o_StreamWriter.WriteLine("		int* offset;")
        o_StreamWriter.WriteLine("	} u1;")
        o_StreamWriter.WriteLine("	u1.function = (NDCopyProtection::getLevel);")
        ' In debug builds the pointer lands on a 5-byte relative jump. The code skips the opcode
        ' byte, reads the 32-bit displacement, and adds it to the address just past that
        ' displacement (pointer + 4) to reach the real function body.
        o_StreamWriter.WriteLine("#ifdef _DEBUG")
        o_StreamWriter.WriteLine("	u1.pointer++;")
        o_StreamWriter.WriteLine("	BYTE* ptr = u1.pointer + *u1.offset + 4;")
        o_StreamWriter.WriteLine("#else")
        o_StreamWriter.WriteLine("	BYTE* ptr = u1.pointer;")
        o_StreamWriter.WriteLine("#endif")
        ' At most 1000 bytes of at most 255 each keeps sum below 255000, well inside an int.
        o_StreamWriter.WriteLine("	int sum = 0;")
        o_StreamWriter.WriteLine("	int count = 0;")
        ' Summing runs through at least 680 bytes, then stops at the first 0xC2 byte found after
        ' that, or at 1000 bytes regardless. The stopping 0xC2 byte itself is not added.
        o_StreamWriter.WriteLine("	while (((count < 680) || (*ptr != 0xC2)) && (count < 1000))")
        o_StreamWriter.WriteLine("	{")
        o_StreamWriter.WriteLine("		sum += *(ptr++);")
        o_StreamWriter.WriteLine("		count++;")
        o_StreamWriter.WriteLine("	}")
        ' Reaching 1000 means no 0xC2 byte appeared after the 680 mark; the ASSERT flags this in
        ' debug builds only.
        o_StreamWriter.WriteLine("	ASSERT(count < 1000);")
        o_StreamWriter.WriteLine("	return sum;")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: getLevelValid()")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// Note: If inline these, changing the value will force a complete recompile each time.")
        o_StreamWriter.WriteLine("// Note: These values will change after most code changes - checkSum probably includes addresses.")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted getLevelValid returns TRUE when getLevelSum matches the constant for the current
        ' build. With _DEBUG and _DISABLE_IN_DEBUG both defined, as the debug settings above set
        ' them, it returns true without computing a sum.
        o_StreamWriter.WriteLine("BOOL NDCopyProtection::getLevelValid() const")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("#ifdef _DEBUG")
        o_StreamWriter.WriteLine("#ifdef _DISABLE_IN_DEBUG")
        o_StreamWriter.WriteLine("	return true;")
        o_StreamWriter.WriteLine("#else")
        o_StreamWriter.WriteLine("	return (getLevelSum() == GETLEVELSUM_DEBUG_CHECKSUM);")
        o_StreamWriter.WriteLine("#endif")
        o_StreamWriter.WriteLine("#else")
        o_StreamWriter.WriteLine("	return (getLevelSum() == GETLEVELSUM_RELEASE_CHECKSUM);")
        o_StreamWriter.WriteLine("#endif")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: getSerialNumber()")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted getSerialNumber yields a 13-character serial number, taken from the hardware key
        ' when one is usable. Otherwise it comes from a file in the Windows system directory,
        ' confirmed against a registry value. Any failure leaves returnValue empty and shows a
        ' message box, and getLevel calls this routine whenever it is given an empty serial
        ' number.
        o_StreamWriter.WriteLine("CString NDCopyProtection::getSerialNumber()")
        o_StreamWriter.WriteLine("{    CString             serialNumber,")
        o_StreamWriter.WriteLine("						returnValue;")
        o_StreamWriter.WriteLine("//   SP_STATUS           spStatus;")
        o_StreamWriter.WriteLine("	int                  Digit1 = 0;")
        o_StreamWriter.WriteLine("	int                  Digit2 = 0;")
        o_StreamWriter.WriteLine("	RB_WORD              cellValue;")
        o_StreamWriter.WriteLine("	RB_WORD              cellAddress = 52;")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	if (m_bKeyDetected) {")
        ' A run counter of 0 or less in cell 0x0B clears m_bKeyDetected. That flag persists in the
        ' object, so later calls also skip the key and take the file path.
        o_StreamWriter.WriteLine("		int runCounterValue = (int)dataWordForCell(0x0B);")
        o_StreamWriter.WriteLine("		if (runCounterValue <= 0)")
        o_StreamWriter.WriteLine("			m_bKeyDetected = FALSE;")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("	if (m_bKeyDetected) {")
        ' Cells 52, 53 and 54 are read in rising order, each expected to hold a four-digit value
        ' from 1000 to 9999, so three reads make 12 digits. A value with fewer digits shortens the
        ' string and sends control to the fallback below.
        o_StreamWriter.WriteLine("		for (int i=0; i<3; i++) {")
        o_StreamWriter.WriteLine("/*")
        o_StreamWriter.WriteLine("			spStatus = RNBOsproRead( m_ApiPacket, cellAddress, &cellValue);")
        o_StreamWriter.WriteLine("			if ( 0 != spStatus ) {")
        o_StreamWriter.WriteLine("				CString errorMessage;")
        o_StreamWriter.WriteLine("				errorMessage.Format(""Read failed on cell #%d. spStatus = %d\n"", cellAddress, spStatus);")
        o_StreamWriter.WriteLine("				AfxMessageBox(errorMessage);")
        o_StreamWriter.WriteLine("				m_bKeyDetected = FALSE;")
        o_StreamWriter.WriteLine("			}")
        o_StreamWriter.WriteLine("*/")
        o_StreamWriter.WriteLine("			cellValue = dataWordForCell(cellAddress);")
        ' In debug builds the ASSERT reports a cell value outside the four-digit range before it
        ' is formatted.
        o_StreamWriter.WriteLine("			ASSERT((cellValue > 999) && (cellValue < 10000));")
        o_StreamWriter.WriteLine("			CString nextFour;")
        o_StreamWriter.WriteLine("			nextFour.Format(""%d"",cellValue);")
        o_StreamWriter.WriteLine("			serialNumber = serialNumber + nextFour;")
        o_StreamWriter.WriteLine("			cellAddress++;")
        o_StreamWriter.WriteLine("		}")
        ' The 13th character is a check digit. Digit1 sums the digits at even positions and Digit2
        ' those at odd positions, and the digit is the last decimal digit of 220 - (3*Digit2 +
        ' Digit1). For "100020003000", Digit1 = 1 + 2 + 3 = 6 and Digit2 = 0, giving 214 and check
        ' digit 4, so the serial is "1000200030004".
        o_StreamWriter.WriteLine("		if (serialNumber.GetLength() == 12) {")
        o_StreamWriter.WriteLine("			for (i = 0; i<11; i=i+2)")
        o_StreamWriter.WriteLine("				Digit1 = Digit1 + serialNumber[i] - 48;")
        o_StreamWriter.WriteLine("			for (i = 1; i<12; i=i+2)")
        o_StreamWriter.WriteLine("				Digit2 = Digit2 + serialNumber[i] - 48;")
        o_StreamWriter.WriteLine("			int tempInt = (220 - (Digit2 * 3 + Digit1));")
        ' With six digits in each sum, 3*Digit2 + Digit1 is at most 3*54 + 54 = 216. tempInt
        ' therefore stays between 4 and 220, and the remainder taken here is never negative.
        o_StreamWriter.WriteLine("			char CheckDigit = (char)(abs(tempInt - ((tempInt / 10) * 10)) + 48);")
        o_StreamWriter.WriteLine("			returnValue = serialNumber = serialNumber + CheckDigit;")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("		else")
        o_StreamWriter.WriteLine("			m_bKeyDetected = FALSE;")
        o_StreamWriter.WriteLine("	}")
        ' This fallback path is also reached when the key path above cleared m_bKeyDetected.
        ' serialNumber is reset so that a partial key read is not reused.
        o_StreamWriter.WriteLine("	if (!m_bKeyDetected) {")
        o_StreamWriter.WriteLine("		serialNumber = """";")
        o_StreamWriter.WriteLine("		CString winSysDir;")
        ' GetBufferSetLength gives GetSystemDirectory a writable 128-character buffer inside
        ' winSysDir, which Format then joins with the file name.
        o_StreamWriter.WriteLine("		LPTSTR lpsz = winSysDir.GetBufferSetLength(128);")
        o_StreamWriter.WriteLine("		GetSystemDirectory( lpsz, 128);")
        o_StreamWriter.WriteLine("		CString serialFilePath;")
        o_StreamWriter.WriteLine("		serialFilePath.Format(""%s\\MSVCTSCP.DLL"",winSysDir);")
        ' The file is read only when the registry value exists; otherwise returnValue stays empty.
        o_StreamWriter.WriteLine("		CString currentRegistrySerialCoded = getRegistryValue(HKEY_LOCAL_MACHINE, ""Software\\Microsoft\\Shared\\System"", ""NSID"");")
        o_StreamWriter.WriteLine("		if (!currentRegistrySerialCoded.IsEmpty()) {")
        o_StreamWriter.WriteLine("			FILE *readStream = fopen(serialFilePath,""r"");")
        o_StreamWriter.WriteLine("			if (readStream) {")
        o_StreamWriter.WriteLine("				int ch = 0;")
        o_StreamWriter.WriteLine("				for (int i=0; (ch != EOF) && i<13; i++) {")
        ' Each character is stored with 10 added to the byte read from the file.
        o_StreamWriter.WriteLine("					ch = getc(readStream) + 10;")
        o_StreamWriter.WriteLine("					serialNumber = serialNumber + (char)ch;")
        o_StreamWriter.WriteLine("				}")
        o_StreamWriter.WriteLine("				fclose(readStream);")
        o_StreamWriter.WriteLine("			}")
        ' Each registry character is decoded by subtracting 1 and adding 10 when the result falls
        ' below '0': '1' becomes '0', while '0' gives 47 and wraps to '9'. Only an exact match
        ' with the string built from the file becomes the result.
        o_StreamWriter.WriteLine("			if ((serialNumber.GetLength() == 13) && (currentRegistrySerialCoded.GetLength() == 13)) {")
        o_StreamWriter.WriteLine("				CString currentRegistrySerial;")
        o_StreamWriter.WriteLine("				for (int i=0; i<13; i++) {")
        o_StreamWriter.WriteLine("					int nextChar = ((int)currentRegistrySerialCoded[i])-1;")
        o_StreamWriter.WriteLine("					if (nextChar < 48)")
        o_StreamWriter.WriteLine("						nextChar += 10;")
        o_StreamWriter.WriteLine("					currentRegistrySerial += (char)nextChar;")
        o_StreamWriter.WriteLine("				}")
        o_StreamWriter.WriteLine("				if (currentRegistrySerial == serialNumber)")
        o_StreamWriter.WriteLine("					returnValue = serialNumber;")
        o_StreamWriter.WriteLine("			}")
        o_StreamWriter.WriteLine("		}")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// If cannot find serial number, issue general message to user.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("	// Note: Caller should check for value.IsEmpty() and fail.")
        o_StreamWriter.WriteLine("	//---------------------------------------------------------------------------")
        ' A failed key path and a failed fallback both end here with an empty result, so the
        ' message appears once per failed call.
        o_StreamWriter.WriteLine("	if (returnValue.IsEmpty())")
        o_StreamWriter.WriteLine("	{")
        o_StreamWriter.WriteLine("		CString text = ""The serial number associated with this installation is missing.\n\n"";")
        o_StreamWriter.WriteLine("		text += ""This can occur when you make significant changes to your computer,\n"";")
        o_StreamWriter.WriteLine("		text += ""including upgrading your operating system or restoring your registry.\n"";")
        o_StreamWriter.WriteLine("		text += ""You can typically repair this problem by uninstalling the software and\n"";")
        o_StreamWriter.WriteLine("		text += ""reinstalling it. This process will not affect your previous work.\n\n"";")
        o_StreamWriter.WriteLine("		text += ""If you have any questions about this process or this does not appear to\n"";")
        o_StreamWriter.WriteLine("		text += ""repair the problem, please contact GallaVan technical support."";")
        o_StreamWriter.WriteLine("		AfxMessageBox(text);")
        o_StreamWriter.WriteLine("	}")
        o_StreamWriter.WriteLine("")
        o_StreamWriter.WriteLine("	return returnValue;")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        o_StreamWriter.WriteLine("// CLASS: NDCopyProtection   FUNCTION: setActivationCode(CString,int,int)")
        o_StreamWriter.WriteLine("//---------------------------------------------------------------------------")
        ' Emitted setActivationCode writes the code to the same HKEY_LOCAL_MACHINE path that
        ' getActivationCode reads and returns setRegistryValue's result. Its product-name mapping
        ' must stay identical to the one in getActivationCode.
        o_StreamWriter.WriteLine("BOOL NDCopyProtection::setActivationCode(const CString& activationCode, int productID, int version)")
        o_StreamWriter.WriteLine("{")
        o_StreamWriter.WriteLine("	CString productName = (productID == 11) ? ""CaldeNex"" : (productID == 12) ? ""CaldeNex for Excel"" : (productID == 13) ? ""Custom Solution Wizard"" : ""TradingSolutions"";")
        o_StreamWriter.WriteLine("	CString versionName;")
        o_StreamWriter.WriteLine("	versionName.Format(""%d.0"",version);")
        o_StreamWriter.WriteLine("	CString registryKey;")
        o_StreamWriter.WriteLine("	registryKey.Format(""Software\\GallaVan, Inc.\\%s\\%s"",productName,versionName);")
        o_StreamWriter.WriteLine("	return setRegistryValue(HKEY_LOCAL_MACHINE, registryKey, ""Activation Code"", activationCode);")
        o_StreamWriter.WriteLine("}")
        o_StreamWriter.WriteLine("")

        ' Close flushes and releases the file; until it runs, the generated source may be
        ' incomplete on disk.
        o_StreamWriter.Close()


    End Sub

End Class
#End Region
