Public Class clsNDLicensing_Enums

#Region "Enums"


#Region "RalmeLio"

    ''' <summary>
    ''' Makes it so it is easy to contain the product ID in a string.
    ''' </summary>
    Public Enum RalmeLio
        Unset = 0
        ''' <summary>
        ''' Was NST_DLL
        ''' </summary>
        Unused_1 = 1
        Unused_2 = 2
        Unused_3 = 3
        Unused_4 = 4
        Unused_5 = 5
        Unused_6 = 6
        Unused_7 = 7
        Unused_8 = 8
        Unused_9 = 9
        Unused_10 = 10
        CaldeNex = 11
        ''' <summary>
        ''' Was CaldeNexForExcel
        ''' </summary>
        Legacy_CaldeNexForExcel = 12
        CustomSolutionWizard = 13
        TradingSolutions = 14
        ''' <summary>
        ''' AKA C++ Code Generation
        ''' </summary>
        SourceCodeLicense = 15
        ''' <summary>
        ''' Was Genetic Server
        ''' </summary>
        Legacy_GeneticServer = 16
        ''' <summary>
        ''' Was GeneticLibrary
        ''' </summary>
        Legacy_GeneticLibrary = 17
        ''' <summary>
        ''' Was Book
        ''' </summary>
        Legacy_InteractiveBook = 18
        ''' <summary>
        ''' Was DataPrecessor
        ''' </summary>
        Legacy_SafitDataPreprocessor = 19
        CaldeNexForMATLAB = 20
        ''' <summary>
        ''' Was Support Type 1
        ''' </summary>
        Legacy_GoldSupportPlan = 21
        ''' <summary>
        ''' Was Support Type 2
        ''' </summary>
        Legacy_PlatinumSupportPlan = 22
        ''' <summary>
        ''' Was External Indicators 1
        ''' </summary>
        TS_ExternalIndicatorsSDK = 23
        ''' <summary>
        ''' Was External Indicators 2
        ''' </summary>
        TS_AutomationSDK = 24
        ''' <summary>
        ''' Was Easy Charting
        ''' </summary>
        Legacy_TS_BowfortFuzzyCandlesticks = 25
        TS_JurikIndicators = 26
        Legacy_FinancialDataCalculatorBundle = 27
        ''' <summary>
        ''' Wavelets
        ''' </summary>
        Trader68 = 28
        OptiGenLibrary_CPlusPlus = 29
        OptiGenLibrary_DotNET = 30
        OptiGenLibrary_COM = 31
        ''' <summary>
        ''' Cloud offering. Was trader-68ve in Infinity.
        ''' </summary>
        Trader68_VirtualHosting = 32
        Accelerator = 33

        ''' <summary>
        ''' Old DevVer = 1.29, Subversion = 0
        ''' </summary>
        TS_WavSD

        ''' <summary>
        ''' These take implicit values: TS_WavSD = 34, Infinity = 35, Infinity_QuickDeploy = 36 and
        ''' MaximumProductID = 37. Inserting a member before MaximumProductID shifts them, so every
        ''' table indexed by RalmeLio must gain an entry at the same position.
        ''' </summary>
        Infinity
        Infinity_QuickDeploy

        ''' <summary>
        ''' Used for validation when entering ID numbers: see RalmeLioEnumString
        ''' </summary>
        MaximumProductID
    End Enum
    ''' <summary>
    ''' Indexed by RalmeLio value and holds 37 entries, one per value below MaximumProductID.
    ''' Retired IDs show their number as text, for example index 16 gives "16" and index 15 gives
    ''' "C++ Code Generation".
    ''' </summary>
    Public Shared RalmeLioEnumString() As String = {"Unset", _
                                                       "1", _
                                                       "2", _
                                                       "3", _
                                                       "4", _
                                                       "5", _
                                                       "6", _
                                                       "7", _
                                                       "8", _
                                                       "9", _
                                                       "10", _
                                                       "CaldeNex", _
                                                       "CaldeNex For Excel", _
                                                       "Custom Solution Wizard", _
                                                       "TradingSolutions", _
                                                       "C++ Code Generation", _
                                                       "16", _
                                                       "17", _
                                                       "18", _
                                                       "19", _
                                                       "CaldeNex for MATLAB", _
                                                       "21", _
                                                       "22", _
                                                       "External Indicators SDK", _
                                                       "Automation SDK", _
                                                       "25", _
                                                       "Jurik Indicators", _
                                                       "27", _
                                                       "Trader68", _
                                                       "OptiGen C++", _
                                                       "OptiGen .NET", _
                                                       "OptiGen COM", _
                                                       "32", _
                                                       "CaldeNex Accelerator", _
                                                       "WavSD Add-on", _
                                                       "CaldeNex Infinity", _
                                                       "Infinity QuickDeploy"}

    ''' <summary>
    ''' Indexed by RalmeLio value, with 37 entries. It gives the product whose licence object
    ''' absorbs this one. For example, CustomSolutionWizard (13) and SourceCodeLicense (15) give
    ''' CaldeNex, Infinity_QuickDeploy (36) gives Infinity, and Accelerator (33) gives Unset.
    ''' </summary>
    Public Shared RalmeLioEnumProductIDGroup() As RalmeLio = New RalmeLio() {RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, _
                                                                                                RalmeLio.CaldeNex, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.CaldeNex, _
                                                                                                RalmeLio.TradingSolutions, _
                                                                                                RalmeLio.CaldeNex, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.TradingSolutions, _
                                                                                                RalmeLio.TradingSolutions, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.TradingSolutions, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Trader68, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.Unset, _
                                                                                                RalmeLio.TradingSolutions, _
                                                                                                RalmeLio.Infinity, _
                                                                                                RalmeLio.Infinity}

    ''' <summary>
    ''' Indexed by RalmeLio value, with 37 entries. Only SourceCodeLicense (15) holds a product,
    ''' CaldeNex. Every other ID holds Unset.
    ''' </summary>
    Public Shared RalmeLioEnumRequiresExternalLicenseFromProductID() As RalmeLio = New RalmeLio() {RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, _
                                                                                                         RalmeLio.Unset, _
                                                                                                         RalmeLio.Unset, _
                                                                                                         RalmeLio.Unset, _
                                                                                                         RalmeLio.CaldeNex, _
                                                                                                         RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, _
                                                                                                         RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, _
                                                                                                         RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset, RalmeLio.Unset}

#End Region

    ''' <summary>
    ''' These values equal the NDProductLevel numbers used by the mappings below: Student = Level1,
    ''' Base = Level2, Pro = Level3.
    ''' </summary>
    Public Enum NDProductLevel_CaldeNex
        Unset = 0
        Student
        Base
        Pro
    End Enum
    ''' <summary>
    ''' These line up with NDProductLevel, and NameForProductIDAndLevel names them differently:
    ''' Level1 is shown as Agent, Level2 as Client and Level3 as Processor.
    ''' </summary>
    Public Enum NDProductLevel_Infinity
        Unset = 0
        ''' <summary>
        ''' No longer being offered.
        ''' </summary>
        Legacy_AgentOnly
        ''' <summary>
        ''' No longer being offered.
        ''' </summary>
        Legacy_InterfaceAndAgent
        ProcessorLicense
    End Enum
    ''' <summary>
    ''' WindowsOnly = Level1 and AllPlatforms = Level2, matching the CodeGen option mapping.
    ''' </summary>
    Public Enum NDProductLevel_SourceCodeLicense
        Unset = 0
        WindowsOnly
        AllPlatforms
    End Enum
    ''' <summary>
    ''' Base = Level1 and Pro = Level2. Note that for CaldeNex, Level2 means Base instead.
    ''' </summary>
    Public Enum NDProductLevel_CustomSolutionWizard
        Unset = 0
        Base
        Pro
    End Enum
    Public Enum NDProductLevel
        ''' <summary>
        ''' Version is not licensed
        ''' -4 to -1 used in clsLicensing.eValidationResult()
        ''' </summary>
        Invalid = -5
        ''' <summary>
        ''' We shouldn't try the server a 2nd time
        ''' -4 to -1 used in clsLicensing.eValidationResult()
        ''' </summary>
        ServerNotAvailable = -4
        ''' <summary>
        ''' -4 to -1 used in clsLicensing.eValidationResult()
        ''' </summary>
        OutsideOfMaintenance = -3
        ''' <summary>
        ''' maintenance expired
        ''' -4 to -1 used in clsLicensing.eValidationResult()
        ''' </summary>
        EvaluationExpired = -2
        ''' <summary>
        ''' -4 to -1 used in clsLicensing.eValidationResult()
        ''' </summary>
        Evaluation = -1
        ''' <summary>
        ''' Zero separates the negative status codes from licensed levels. What Level1 to Level5
        ''' mean depends on the product, as the per-product enums above show.
        ''' </summary>
        Unset = 0
        Level1 = 1
        Level2 = 2
        Level3 = 3
        Level4 = 4
        Level5 = 5
    End Enum

#Region "SOLOProductID"

    Public Enum SOLOProductID
        Unset = 0
        CaldeNex = 5488
        ''' <summary>
        ''' The product ID that is for infinity, while in SOLO land
        ''' </summary>
        Infinity = 5512
        CustomSolutionWizard = 5560
        ''' <summary>
        ''' Called MindQ in SOLO
        ''' </summary>
        CodeGen = 5608
        Accelerator = 5632
        ''' <summary>
        ''' Infinity SOLO 2.0.0.0 and later
        ''' </summary>
        Infinity2 = 5800
        InfinityDeployment = 5968
    End Enum
    ''' <summary>
    ''' Despite its name this is the highest position, not the number of entries. The six
    ''' SOLOProductID tables have 8 entries (positions 0 to 7, Unset included), and the lookups stop
    ''' once the position passes 7.
    ''' </summary>
    Public Const SOLOProductIDCount As Integer = 7
    ''' <summary>
    ''' Position, not value, selects the entry. It follows ascending SOLOProductID value: 0 Unset, 1
    ''' CaldeNex, 2 Infinity, 3 CustomSolutionWizard, 4 CodeGen, 5 Accelerator, 6 Infinity2, 7
    ''' InfinityDeployment. Adding a SOLOProductID means inserting at the matching position in all
    ''' six tables and raising SOLOProductIDCount.
    ''' </summary>
    Public Shared SOLOProductID_EnvelopeKey() As String = New String() {"ENVELOPE_KEY_PLACEHOLDER_0", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_1", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_2", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_3", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_4", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_5", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_6", _
                                                                        "ENVELOPE_KEY_PLACEHOLDER_7"}
    Public Shared SOLOProductID_Envelope() As String = New String() {"ENVELOPE_PLACEHOLDER_0", _
                                                                     "ENVELOPE_PLACEHOLDER_1", _
                                                                     "ENVELOPE_PLACEHOLDER_2", _
                                                                     "ENVELOPE_PLACEHOLDER_3", _
                                                                     "ENVELOPE_PLACEHOLDER_4", _
                                                                     "ENVELOPE_PLACEHOLDER_5", _
                                                                     "ENVELOPE_PLACEHOLDER_6", _
                                                                     "ENVELOPE_PLACEHOLDER_7"}
    Public Shared SOLOProductID_ManualActionIV() As String = New String() {"MANUAL_ACTION_IV_PLACEHOLDER_0", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_1", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_2", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_3", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_4", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_5", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_6", _
                                                                           "MANUAL_ACTION_IV_PLACEHOLDER_7"}
    Public Shared SOLOProductID_ManualActionKey() As String = New String() {"MANUAL_ACTION_KEY_PLACEHOLDER_0", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_1", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_2", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_3", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_4", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_5", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_6", _
                                                                            "MANUAL_ACTION_KEY_PLACEHOLDER_7"}
    ''' <summary>
    ''' Uses the same positions as the envelope tables. Each value equals the RalmeLio number of
    ''' the matching product, for example position 1 CaldeNex = 11, 4 CodeGen = 15
    ''' (SourceCodeLicense) and 5 Accelerator = 33. Infinity, Infinity2 and InfinityDeployment give
    ''' 35, 35 and 36.
    ''' </summary>
    Public Shared SOLOProductID_RegKey2Seed() As Integer = New Integer() {255, 11, 35, 13, 15, 33, 35, 36}

    ''' <summary>
    ''' Uses the same positions. Apart from the Unset slot, each value is 100 times the RegKey2 seed
    ''' in the same slot, for example 11 gives 1100 and 36 gives 3600.
    ''' </summary>
    Public Shared SOLOProductID_TriggerCodeSeed() As Integer = New Integer() {65535, 1100, 3500, 1300, 1500, 3300, 3500, 3600}


#End Region


#Region "SOLOProductOptionID"
    ''' <summary>
    ''' Solo permits multiple options to be used for a single Product.
    ''' NDLicensing needs to know what is purchased in SOLO terms (ProductOption) so that
    '''   we can correctly identify what the customer is buying.
    ''' This is mostly needed for knowing what seats/licenses the customer has paid for.
    ''' This Enum matches items in solo.productoption, last updated Oct 2, 2014 (+ added new code in EBit 198 and Renewables).
    ''' </summary>
    Public Enum SOLOProductOptionID
        Unset = 0
        CaldeNex_Base = 1024
        CaldeNex_Pro = 1025
        ''' <summary>
        ''' SOLO ProductID=None ProductOptionID=CaldeNex.Student
        ''' </summary>
        CaldeNex_Student_PreValidation = 1026
        Infinity_Client = 1027
        ''' <summary>
        ''' Node locked agent, name changed to Infinity.Agent in EBit-198
        ''' </summary>
        Infinity_Agent = 1028
        ''' <summary>
        ''' SOLO ProductID=CustomSolutionWizard ProductOptionID=Standard
        ''' </summary>
        CustomSolutionWizard_Standard = 1029
        ''' <summary>
        ''' SOLO ProductID=CustomSolutionWizard ProductOptionID=Professional
        ''' </summary>
        CustomSolutionWizard_Pro = 1030
        ''' <summary>
        ''' SOLO ProductID=CodeGen ProductOptionID=Windows Only
        ''' </summary>
        CodeGen_Windows = 1033

        ''' <summary>
        ''' SOLO ProductID=CodeGen ProductOptionID=All Platforms
        ''' </summary>
        CodeGen_AllPlatforms = 1034
        ''' <summary>
        ''' SOLO ProductID=Accelerator ProductOptionID=Base
        ''' </summary>
        Accelerator = 1035
        ''' <summary>
        ''' SOLO ProductID=Infinity ProductOptionID=Base
        ''' </summary>
        Infinity_Client2 = 1039
        CaldeNex_Renewal = 1042
        CaldeNex_Renewal2 = 1043
        CaldeNex_Upgrade = 1044
        Accelerator_Renewal = 1045
        CustomSolutionWizard_Renewal = 1046
        CustomSolutionWizard_Renewal2 = 1047
        CaldeNex_Upgrade2 = 1048
        CaldeNex_Upgrade3 = 1049
        CodeGen_Renewal = 1050
        CodeGen_Renewal2 = 1051
        Infinity_2Agents = 1054
        Infinity_ClientAgentBundle = 1055
        Infinity_Renewal = 1056
        Infinity_Renewal2 = 1057
        CaldeNex_Student = 1059
        Infinity_10Agents = 1061
        Course_1Seat = 1062
        Infinity_50Agents = 1065
        Accelerator_5Licenses = 1066
        Course_5Seats = 1067
        Infinity_5Licenses = 1068
        Infinity_5Agents = 1069
        Consulting5 = 1070
        Consulting1 = 1071
        Consulting10 = 1072
        CorporateBundle_1User = 1073
        CorporateBundle_5Users = 1074
        Accelerator_20Licenses = 1075
        Infinity_20Licenses = 1076
        Course_10Seats = 1077
        CorporateBundle_20Users = 1078
        Infinity_20Agents = 1079
        CaldeNex_Pro2 = 1080
        CustomSolutionWizard_Pro2 = 1081
        Accelerator_Upgrade = 1082
        Infinity_AgentNew = 1083

        ''' <summary>
        ''' The previous code called CSP; New Code is Infinity.Deployment
        ''' </summary>
        Infinity_Deployment_Removed = 1084

        ''' <summary>
        ''' The previous code is called CSP; New Code is Infinity.Deployment
        ''' </summary>
        Infinity_QuickDeploy = 1085

    End Enum

#End Region


#End Region

#Region "Functions"

#Region "EnumValueParsing"


    ''' <summary>
    ''' translate the solo product ID integer
    ''' into the solo product ID envelope key
    ''' </summary>
    Public Shared Function EnvelopeKeyForSoloProductID(ByVal productID As SOLOProductID) As String

        ' An ID that is not a declared SOLOProductID member never matches, so the caller gets an
        ' empty string.
        EnvelopeKeyForSoloProductID = ""

        Dim index As Integer = 0
        ' Enum.GetValues returns the members sorted by value, so the running index matches the
        ' table positions. That only holds while the tables stay in ascending-value order.
        For Each solEnum As SOLOProductID In [Enum].GetValues(GetType(SOLOProductID))
            ' Stops before reading past the last table entry. With SOLOProductIDCount = 7 the last
            ' position read is 7.
            If index > clsNDLicensing_Enums.SOLOProductIDCount Then
                Exit For
            End If
            If solEnum = productID Then
                EnvelopeKeyForSoloProductID = clsNDLicensing_Enums.SOLOProductID_EnvelopeKey(index)
                Exit For
            End If
            index += 1
        Next
    End Function


    ''' <summary>
    ''' translate the solo product ID integer
    ''' into the solo product ID envelope.
    ''' </summary>
    Public Shared Function EnvelopeForSoloProductID(ByVal productID As SOLOProductID) As String

        ' Same lookup as EnvelopeKeyForSoloProductID, but into SOLOProductID_Envelope. An unknown
        ' ID gives an empty string.
        EnvelopeForSoloProductID = ""

        Dim index As Integer = 0
        For Each solEnum As SOLOProductID In [Enum].GetValues(GetType(SOLOProductID))
            If index > clsNDLicensing_Enums.SOLOProductIDCount Then
                Exit For
            End If
            If solEnum = productID Then
                EnvelopeForSoloProductID = clsNDLicensing_Enums.SOLOProductID_Envelope(index)
                Exit For
            End If
            index += 1
        Next
    End Function


    ''' <summary>
    ''' NDProductLevel
    ''' </summary>
    Public Shared Function NameForProductIDAndLevel(ByVal productID As RalmeLio, ByVal productLevel As NDProductLevel) As String

        Dim result As String

        ' The same level number gives different names per product. CaldeNex Level1 is
        ' Student, but CustomSolutionWizard Level1 is the plain licence. A level with no sub-case
        ' keeps just the product name, for example CaldeNex at Level4 gives
        ' "CaldeNex".
        Select Case productID

            Case RalmeLio.Accelerator
                result = "CaldeNex Accelerator"

            Case RalmeLio.CustomSolutionWizard
                result = "Custom Solution Wizard"
                ' Level1 and Level2 here correspond to NDProductLevel_CustomSolutionWizard Base
                ' and Pro.
                Select Case productLevel
                    Case NDProductLevel.Level1
                        result &= " License"
                    Case NDProductLevel.Level2
                        result &= " Pro"
                End Select

            Case RalmeLio.Infinity
                result = "CaldeNex Infinity"
                Select Case productLevel
                    Case NDProductLevel.Level1
                        result &= " Agent"
                    Case NDProductLevel.Level2
                        result &= " Client"
                    Case NDProductLevel.Level3
                        result &= " Processor"
                End Select

            Case RalmeLio.Infinity_QuickDeploy
                result = "Infinity QuickDeploy"

            Case RalmeLio.CaldeNex
                result = "CaldeNex"
                ' Follows NDProductLevel_CaldeNex: 1 Student, 2 Base, 3 Pro.
                Select Case productLevel
                    Case NDProductLevel.Level2
                        result &= " License"
                    Case NDProductLevel.Level3
                        result &= " Pro"
                    Case NDProductLevel.Level1
                        result &= " Student"
                End Select

            Case RalmeLio.CaldeNexForMATLAB
                result = "CaldeNex for MATLAB"

            Case RalmeLio.SourceCodeLicense
                result = "CaldeNex C++ Code Generation"
                Select Case productLevel
                    Case NDProductLevel.Level2
                        result &= " for All Platforms"
                    Case NDProductLevel.Level1
                        result &= " for Windows"
                End Select

            Case Else
                ' Concatenation turns each enum into its number, so TradingSolutions at Level2
                ' gives "Product #14, Level #2".
                result = "Product #" & productID & ", Level #" & productLevel
        End Select

        Return result

    End Function


    ''' <summary>
    ''' Get the RalmeLioGroup from the Enum list
    ''' </summary>
    ''' <param name="productID">eg pass in RalmeLio.CustomSolutionWizard, function returns RalmeLio.CaldeNex </param>
    ''' <remarks> This allows the LicenseHandler to merge references to multiple ID's into one object </remarks>
    Public Shared Function RalmeLioGroupForRalmeLio(ByVal productID As RalmeLio) As RalmeLio
        ' Keeps the index inside the 37-entry table. Negative values and anything from
        ' MaximumProductID up give Unset instead of an out-of-range read.
        If productID > -1 AndAlso productID < RalmeLio.MaximumProductID Then
            RalmeLioGroupForRalmeLio = RalmeLioEnumProductIDGroup(productID)
        Else
            RalmeLioGroupForRalmeLio = clsNDLicensing_Enums.RalmeLio.Unset
        End If
    End Function


    ''' <summary>
    ''' parse a SOLO product option ID into related ND productID & productLevel
    ''' </summary>
    ''' <param name="productOptionID">Input</param>
    ''' <param name="productID">output</param>
    ''' <param name="productLevel">output</param>
    ''' <returns>success of solo option to soino product id conversion</returns>
    Public Shared Function SoloProductOptionIDToRalmeLioAndLevel(ByVal productOptionID As SOLOProductOptionID, _
                                                                    ByRef productID As RalmeLio, _
                                                                    ByRef productLevel As NDProductLevel) As Boolean
        ' True means the option was recognised, even when it maps to no ND product. The ByRef
        ' outputs are written on every path, so callers never see stale values.
        Dim result As Boolean = True

        Select Case productOptionID

            ' Accelerator
            Case SOLOProductOptionID.Accelerator, SOLOProductOptionID.Accelerator_5Licenses, SOLOProductOptionID.Accelerator_20Licenses
                productID = RalmeLio.Accelerator
                productLevel = NDProductLevel.Level1

            ' CodeGen - All Platforms
            Case SOLOProductOptionID.CodeGen_AllPlatforms
                productID = RalmeLio.SourceCodeLicense
                productLevel = NDProductLevel.Level2
            ' CodeGen - Windows Only
            Case SOLOProductOptionID.CodeGen_Windows
                productID = RalmeLio.SourceCodeLicense
                productLevel = NDProductLevel.Level1

            ' Custom Solution Wizard - Professional
            Case SOLOProductOptionID.CustomSolutionWizard_Pro, SOLOProductOptionID.CustomSolutionWizard_Pro2
                productID = RalmeLio.CustomSolutionWizard
                productLevel = NDProductLevel.Level2
                ' Custom Solution Wizard - Standard
            Case SOLOProductOptionID.CustomSolutionWizard_Standard
                productID = RalmeLio.CustomSolutionWizard
                productLevel = NDProductLevel.Level1

            ' Infinity - Processor
            Case SOLOProductOptionID.Infinity_AgentNew
                ' This option yields Level3, which NameForProductIDAndLevel shows as "Processor".
                productID = RalmeLio.Infinity
                productLevel = NDProductLevel.Level3

            ' Infinity - Client
            Case SOLOProductOptionID.Infinity_Client, SOLOProductOptionID.Infinity_Client2, SOLOProductOptionID.Infinity_5Licenses, SOLOProductOptionID.Infinity_20Licenses
                ' Seat-count variants map to the same product and level. The number of licences is
                ' not carried through here.
                productID = RalmeLio.Infinity
                productLevel = NDProductLevel.Level2
            ' Infinity - Agent
            Case SOLOProductOptionID.Infinity_Agent, SOLOProductOptionID.Infinity_2Agents, SOLOProductOptionID.Infinity_10Agents, _
                    SOLOProductOptionID.Infinity_50Agents, SOLOProductOptionID.Infinity_5Agents, SOLOProductOptionID.Infinity_20Agents
                ' All agent-count variants collapse to Level1.
                productID = RalmeLio.Infinity
                productLevel = NDProductLevel.Level1

            ' Infinity - QuickDeploy
            Case SOLOProductOptionID.Infinity_QuickDeploy
                ' Infinity_QuickDeploy is a product of its own here.
                ' RalmeLioGroupForRalmeLio folds it into the Infinity group.
                productID = RalmeLio.Infinity_QuickDeploy
                productLevel = NDProductLevel.Level1

            ' CaldeNex - Pro
            Case SOLOProductOptionID.CaldeNex_Pro, SOLOProductOptionID.CaldeNex_Pro2
                productID = RalmeLio.CaldeNex
                productLevel = NDProductLevel.Level3
            ' CaldeNex - Base
            Case SOLOProductOptionID.CaldeNex_Base
                productID = RalmeLio.CaldeNex
                productLevel = NDProductLevel.Level2
            ' CaldeNex - Student
            Case SOLOProductOptionID.CaldeNex_Student
                productID = RalmeLio.CaldeNex
                productLevel = NDProductLevel.Level1

            ' CaldeNex - Student 2011 (uses 2008 activation)
            Case SOLOProductOptionID.CaldeNex_Student_PreValidation '1026
                ' The option is recognised, so the function still returns True, but no ND product
                ' or level is produced.
                productID = RalmeLio.Unset
                productLevel = NDProductLevel.Unset

            ' Obsolete product options
            Case SOLOProductOptionID.CaldeNex_Renewal, _
                    SOLOProductOptionID.CaldeNex_Renewal2, _
                    SOLOProductOptionID.CaldeNex_Upgrade, _
                    SOLOProductOptionID.Accelerator_Renewal, _
                    SOLOProductOptionID.CustomSolutionWizard_Renewal, _
                    SOLOProductOptionID.CustomSolutionWizard_Renewal2, _
                    SOLOProductOptionID.CaldeNex_Upgrade2, _
                    SOLOProductOptionID.CaldeNex_Upgrade3, _
                    SOLOProductOptionID.CodeGen_Renewal, _
                    SOLOProductOptionID.CodeGen_Renewal2, _
                    SOLOProductOptionID.Infinity_ClientAgentBundle, _
                    SOLOProductOptionID.Infinity_Renewal, _
                    SOLOProductOptionID.Infinity_Renewal2, _
                    SOLOProductOptionID.Course_1Seat, _
                    SOLOProductOptionID.Course_5Seats, _
                    SOLOProductOptionID.Consulting5, _
                    SOLOProductOptionID.Consulting1, _
                    SOLOProductOptionID.Consulting10, _
                    SOLOProductOptionID.CorporateBundle_1User, _
                    SOLOProductOptionID.CorporateBundle_5Users, _
                    SOLOProductOptionID.Course_10Seats, _
                    SOLOProductOptionID.CorporateBundle_20Users, _
                    SOLOProductOptionID.Accelerator_Upgrade
                ' These options are accepted (result stays True) but grant nothing. Callers must
                ' check for Unset as well as the return value.
                productID = RalmeLio.Unset
                productLevel = NDProductLevel.Unset

            ' Only this branch returns False, for example for Unset (0),
            ' Infinity_Deployment_Removed (1084) or any number not listed above. The outputs are
            ' still reset to Unset.
            Case Else
                productID = RalmeLio.Unset
                productLevel = NDProductLevel.Unset
                result = False

        End Select

        Return result

    End Function


    ''' <summary>
    ''' This is the reverse direction of the option mapping, but it works at product level only, so
    ''' the level is lost.
    ''' </summary>
    Public Shared Function SoloProductIDFromRalmeLio(ByVal productID As RalmeLio) As SOLOProductID

        ' Any RalmeLio without a case, such as Infinity_QuickDeploy or CaldeNexForMATLAB,
        ' returns Unset.
        Dim result As SOLOProductID = SOLOProductID.Unset

        Select Case productID
            Case RalmeLio.Accelerator
                result = SOLOProductID.Accelerator

            Case RalmeLio.CustomSolutionWizard
                result = SOLOProductID.CustomSolutionWizard

            Case RalmeLio.Infinity
                ' RalmeLio.Infinity always gives the SOLO ID 5512, never Infinity2 (5800) or
                ' InfinityDeployment (5968).
                result = SOLOProductID.Infinity

            Case RalmeLio.CaldeNex
                result = SOLOProductID.CaldeNex

            Case RalmeLio.SourceCodeLicense
                result = SOLOProductID.CodeGen
        End Select

        Return result

    End Function


#End Region


#End Region

End Class
