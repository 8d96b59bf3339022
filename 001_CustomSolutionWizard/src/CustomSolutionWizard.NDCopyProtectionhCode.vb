' Writes a fixed C++ header that declares a copy-protection class into the project folder the
' wizard was given. The single method opens NDCP.h under g_ProjectLocationPath, writes every line
' of the header as literal text, and closes the file. It reads no other input, so each call
' produces the same file, and it relies on g_ProjectLocationPath being set to an existing folder
' before it runs.
Imports System.IO

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    'NDCopyProtection Header Code 
    Sub NDCopyProtectionhCode()
        ' Passing False for append means an existing NDCP.h is overwritten rather than extended.
        ' If the folder does not exist, the constructor throws and no file is created.
        Dim outputFile As StreamWriter = New StreamWriter(g_ProjectLocationPath & "\" & "NDCP.h", False)

        ' The banner lines are copied into the generated header as C++ comments and have no effect
        ' on how it compiles.
        outputFile.WriteLine("//===========================================================================")
        outputFile.WriteLine("// NDCopyProtection.h")
        outputFile.WriteLine("//")
        outputFile.WriteLine("// ND Copy Protection Function Declarations")
        outputFile.WriteLine("//")
        outputFile.WriteLine("// Copyright (c) 2001-2004 - GallaVan, Inc.")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("// Revisionist History")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("// AKM 03/05/01 Add getLevelSum(), getLevelValid(), make all static.")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("// RTP 09/17/01 Add hardware key support.")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("// AKM 08/06/03 Call RNBOsproFindFirstUnit() once since slower in new SDK.")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("// AKM 04/29/04 Add critical section lock around key operations.")
        outputFile.WriteLine("//===========================================================================")
        ' This macro pair keeps the class from being declared twice when the generated header is
        ' included more than once; the matching #endif is the last line written.
        outputFile.WriteLine("#if !defined(NDCOPYPROTECTION_H__INCLUDED_)")
        outputFile.WriteLine("#define NDCOPYPROTECTION_H__INCLUDED_")
        outputFile.WriteLine("")
        outputFile.WriteLine("#if _MSC_VER >= 1000")
        outputFile.WriteLine("#pragma once")
        outputFile.WriteLine("#endif // _MSC_VER >= 1000")
        outputFile.WriteLine("")
        outputFile.WriteLine("//===========================================================================")
        outputFile.WriteLine("// Includes")
        outputFile.WriteLine("//===========================================================================")
        ' In VB, a doubled quote inside a string stands for one quote character, so the output
        ' line reads #include "spromeps.h".
        outputFile.WriteLine("#include ""spromeps.h""")
        ' m_KeyLock, written further down, has type CCriticalSection, which this include supplies,
        ' so the include must stay while that member stays.
        outputFile.WriteLine("#include <afxmt.h>       // For CCriticalSection.")
        outputFile.WriteLine("#include <afxwin.h>      // For AfxMessageBox.")
        outputFile.WriteLine("")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("// CLASS: NDCopyProtection")
        outputFile.WriteLine("//---------------------------------------------------------------------------")
        outputFile.WriteLine("class NDCopyProtection")
        outputFile.WriteLine("{")
        outputFile.WriteLine("public:")
        ' Each vbTab puts a real tab character in front of the member lines, which indents the
        ' class body in the output.
        outputFile.WriteLine(vbTab & "//---------------------------------------------------------------------------")
        outputFile.WriteLine(vbTab & "// Public functions.")
        outputFile.WriteLine(vbTab & "//---------------------------------------------------------------------------")
        outputFile.WriteLine(vbTab & "NDCopyProtection();")
        outputFile.WriteLine("")
        outputFile.WriteLine(vbTab & "RB_WORD      dataWordForCell(RB_WORD aCell);")
        outputFile.WriteLine(vbTab & "CString      getSerialNumber();")
        outputFile.WriteLine(vbTab & "CString      getActivationCode(int productID, int version) const;")
        ' The doubled quotes become "" in the output, so both CString parameters default to an
        ' empty string in C++.
        outputFile.WriteLine(vbTab & "int          getLevel(int productID, int version, CString serialNumber="""", CString activationCode="""");")
        outputFile.WriteLine(vbTab & "int          getLevelSum() const;")
        outputFile.WriteLine(vbTab & "BOOL     getLevelValid() const;")
        ' The accessor is declared with its body inline on this one line and returns the
        ' m_bKeyDetected member declared below.
        outputFile.WriteLine(vbTab & "BOOL     keyDetected() const {return m_bKeyDetected;};")
        outputFile.WriteLine("")
        outputFile.WriteLine(vbTab & "void     decrementCounter(int count = 1, RB_WORD programLevel = 0);")
        outputFile.WriteLine(vbTab & "BOOL     setActivationCode(const CString& activationCode, int productID, int version);")
        outputFile.WriteLine("")
        outputFile.WriteLine("protected:")
        outputFile.WriteLine(vbTab & "//---------------------------------------------------------------------------")
        outputFile.WriteLine(vbTab & "// Protected variables.")
        outputFile.WriteLine(vbTab & "//---------------------------------------------------------------------------")
        outputFile.WriteLine(vbTab & "BOOL             m_bKeyDetected;")
        outputFile.WriteLine(vbTab & "RB_SPRO_APIPACKET    m_ApiPacket;")
        outputFile.WriteLine(vbTab & "CCriticalSection m_KeyLock;")
        outputFile.WriteLine("};")
        outputFile.WriteLine("")
        outputFile.WriteLine("#endif // !defined(NDCOPYPROTECTION_H__INCLUDED_)")

        ' Close flushes the buffered text to disk; without it the header could be left empty or
        ' cut short.
        outputFile.Close()
    End Sub

End Class
