' Declares the wizard window as a Windows Forms form: a set of controls held in WithEvents fields,
' and a large block of public instance fields that hold paths, detected versions, mode flags,
' passwords, network settings and many text fragments for the rest of the class to read and fill.
' Nothing here assigns most of these fields, so they start at their type defaults: Nothing for
' strings, arrays and objects, False for flags, and zero for numbers and enums. The constructor
' builds the controls first, and Dispose releases the component container before the base form
' tears itself down.
Imports System.Runtime.InteropServices
Imports System.ComponentModel

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents means any handler declared with a Handles clause on one of these fields is
    ''' attached whenever the field is assigned and detached when it is reassigned; every field is
    ''' Nothing until something assigns it, so touching a control before that throws
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents OpenExistingBreadboardRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UseActiveBreadboardRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ProjectTabPage As System.Windows.Forms.TabPage
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents FinishButton As System.Windows.Forms.Button
    ''' <summary>
    ''' CancelButton and HelpButton reuse the names of properties on the base Form, so inside this
    ''' class these names hide those properties and refer to the button fields instead.
    ''' </summary>
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents BreadboardNameLabel As System.Windows.Forms.Label
    Friend WithEvents ChooseBreadboardFileButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LaunchProjectCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NoneProjectTypeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NSForMatlabRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TradingSolutionsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AccessRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ExcelRadio As System.Windows.Forms.RadioButton
    Friend WithEvents VisualCPPRadio As System.Windows.Forms.RadioButton
    Friend WithEvents VisualBasicRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ProjectDirectoryLabel As System.Windows.Forms.Label
    Friend WithEvents ProjectDirectoryButton As System.Windows.Forms.Button
    Friend WithEvents StatusText As Label
    Friend WithEvents CSharpRadio As RadioButton
    Friend WithEvents EnableGPUCheckBox As CheckBox

    ''' <summary>
    ''' A constant, so its value is fixed at build time; any test of it always takes the True path.
    ''' </summary>
    Public Const MODE64 As Boolean = True
    Public x64String As String = ""
    ''' <summary>
    ''' 260 is the classic Windows path-length limit, which counts the terminating null character.
    ''' The constant is Long, not Integer, so using it where an Integer is expected needs a
    ''' narrowing conversion.
    ''' </summary>
    Public Const MAX_PATH As Long = 260
    Public g_ProjectTypeTabDisplayed As Object
    Public g_CurrentForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Despite the g_ prefix, these are instance fields rather than Shared ones. Each wizard form
    ''' therefore carries its own copy, and every flag starts False.
    ''' </summary>
    Public g_TestMode As Boolean
    Public g_LeaveSourceCode As Boolean
    Public g_LinkRuntimeDynamically As Boolean
    Public g_NSWasRunningWhenCSWStarted As Boolean
    Public g_CSWClosed As Boolean
    Public g_DemoMode As Boolean
    Public g_DebugMode As Boolean
    Public g_BBClosed As Boolean
    Public g_ExistingBreadboardOpened As Boolean
    ''' <summary>
    ''' Putting String in brackets only escapes the keyword; the type is the same plain String as
    ''' the other path fields.
    ''' </summary>
    Public g_CSWPath As [String]
    Public g_CSWHelpPathName As [String]
    Public g_64BitProgramFilesExtension As String
    Public g_NDMode As Boolean
    Public g_TSMode As Boolean
    Public g_NSForMatlabMode As Boolean
    Public Const APPLICATION_NAME As String = "Custom Solution Wizard"

    Public g_InputExemplarsFileName As String
    Public g_DesiredExemplarsFileName As String

    ''' <summary>
    ''' The three password strings start as Nothing, so code that reads their Length or calls a
    ''' String method on them must first check for Nothing.
    ''' </summary>
    Public g_Password As String
    Public g_TSPassword As String
    Public g_NSForMatlabPassword As String
    Public g_VBIsPresent As Boolean
    Public g_VCPPIsPresent As Boolean
    Public g_CSharpIsPresent As Boolean
    Public g_MatlabIsPresent As Boolean
    Public g_DeveloperPro As Boolean
    Public g_CUDAPro As Boolean
    Public g_SuperDeveloperPro As Boolean
    Public g_ForceCompileWithVC6 As Boolean
    Public g_VisualCPPVersion As Integer

    Public g_EvalPanelDisplayed As Boolean
    ''' <summary>
    ''' Setting this to Nothing explicitly matches the default that NSBB gets implicitly. Both are
    ''' typed Object, so they can hold any instance, and member calls on them are resolved only at
    ''' run time.
    ''' </summary>
    Public NSApp As Object = Nothing
    Public NSBB As Object
    Public BBName As String
    Public BBPathName As String
    Public Const minPasswordLength As Integer = 6

    ''' <summary>
    ''' These text fields all start as Nothing. The VB &amp; operator treats Nothing as an empty
    ''' string, so text can be appended to them without first assigning a value. Calling a String
    ''' method directly on an unassigned one, however, throws NullReferenceException.
    ''' </summary>
    Public FireStrings As String
    Public BackpropFireStrings As String

    Public NormalizationInitializationFlashes As String

    Public BackInitFlashes As String
    Public BackPreInterFlashes As String
    Public BackInterFlashes As String
    Public BackPostInterFlashes As String
    Public BackComponentConstructionFlashes As String
    Public BackComponentDestructionFlashes As String
    Public BackComponentDeclarationFlashes As String
    Public BackFunctionPrototypes As String
    Public BackFlashFunctions As String
    Public BackPreRunGetReadyFlashes As String
    Public BackLoadWeightsFlashes As String
    Public BackLoadWeightsFromStringFlashes As String
    Public BackSaveMemoryToWeightsFlashes As String
    Public BackSaveMemoryToStringFlashes As String
    Public BackSaveWeightsFlashes As String
    Public BackSaveWeightsToMemoryFlashes As String
    Public BackSaveWeightsToStringFlashes As String
    Public BackResetNetworkFlashes As String
    Public BackRandomizeWeightsFlashes As String


    Public BackDLLInitializationFlashes As String
    Public BackDLLFunctionPrototypesFlashes As String
    Public BackDLLCSWFunctionPrototypesFlashes As String
    Public BackDLLFunctionsFlashes As String
    Public BackDLLFireConcludeFlashes As String

    Public BackpropStartingFlashes As String
    Public BackpropCompleteFlashes As String


    Public InitFlashes As String
    Public PreInterFlashes As String
    Public InterFlashes As String
    Public PostInterFlashes As String
    Public ComponentFlashFireConclude As String
    Public ComponentConstructionFlashes As String
    Public ComponentDestructionFlashes As String
    Public ComponentDeclarationFlashes As String
    Public BackFlashFireConclude As String
    Public FunctionPrototypes As String
    Public FlashFunctions As String
    Public PreRunGetReadyFlashes As String
    Public LoadWeightsFlashes As String
    Public LoadWeightsFromStringFlashes As String
    Public SaveMemoryToWeightsFlashes As String
    Public SaveMemoryToStringFlashes As String
    Public SaveWeightsFlashes As String
    Public SaveWeightsToMemoryFlashes As String
    Public SaveWeightsToStringFlashes As String
    Public ResetNetworkFlashes As String
    Public RandomizeWeightsFlashes As String
    Public DLLInitializationFlashes As String
    Public DLLFunctionPrototypesFlashes As String
    Public DLLCSWFunctionPrototypesFlashes As String
    Public DLLFunctionsFlashes As String
    Public DLLFireConcludeFlashes As String
    Public DLLEpochEndedFlashes As String
    Public DLLExemplarEndedFlashes As String
    Public DLLFireGetReadyFlashes As String
    Public DLLFireIsReadyFlashes As String

    ''' <summary>
    ''' Integer counts like this one start at zero. A loop of the form For i = 0 To count - 1
    ''' therefore runs no iterations until a value is set.
    ''' </summary>
    Public NumberOfStepSizes As Integer
    Public BackSetDefaultStepSizeDivisorFlashes As String
    Public StartTestingFlashes As String
    Public EndTestingFlashes As String
    Public DLLGlobalVariablesFlashes As String
    Public SetNumberOfInputsFlashes As String
    Public BackSetNumberOfInputsFlashes As String
    Public SetNumberOfOutputsFlashes As String
    Public BackSetNumberOfOutputsFlashes As String

    ''' <summary>
    ''' These arrays are declared without a size, so each one is Nothing until it is created with
    ''' New or ReDim. Indexing one or reading its Length before then throws NullReferenceException.
    ''' ReDim Preserve can grow them later while keeping the entries already stored.
    ''' </summary>
    Public BackSetStepSizeFlashes As String()
    Public BackGetStepSizeFlashes As String()
    Public BackSetStepSizeForAllComponentsFlashes As String()
    Public BackGetStepSizeForAllComponentsFlashes As String()

    Public NumberOfHiddenLayers As Integer

    Public gradientsSelected As Boolean

    Public SetNumberOfHiddenLayerPEsFlashes As String()
    Public BackSetNumberOfHiddenLayerPEsFlashes As String()
    Public GetNumberOfHiddenLayerPEsFlashes As String()

    Public NumberOfMomentums As Integer
    Public BackSetMomentumFlashes As String()
    Public BackGetMomentumFlashes As String()
    Public BackSetMomentumForAllGradientComponentsFlashes As String()
    Public BackGetMomentumForAllGradientComponentsFlashes As String()

    Public SetTemporalDimensionFlashes As String

    Public NumberOfTDNNAxons As Integer

    Public SetNumberOfTDNNTapsFlashes As String()
    Public BackSetNumberOfTDNNTapsFlashes As String()
    Public GetNumberOfTDNNTapsFlashes As String()

    Public BackSetGradientDescentMethodFlashes As String()
    Public PreSetGradientDescentMethodFlashes As String
    Public PostSetGradientDescentMethodFlashes As String

    Public SetOutputLayerTransferFunctionFlashes As String

    Public SetHiddenLayerTransferFunctionFlashes As String()
    Public SetHiddenLayerBetaFlashes As String()
    Public GetHiddenLayerBetaFlashes As String()
    Public SetOutpuLayerBetaFlashes As String
    Public GetOutpuLayerBetaFlashes As String
    Public SetHiddenLayerBiasVarianceFlashes As String()
    Public GetHiddenLayerBiasVarianceFlashes As String()
    Public SetOutpuLayerBiasVarianceFlashes As String
    Public GetOutpuLayerBiasVarianceFlashes As String

    ''' <summary>
    ''' These network-setting flags start False and the numbers start at zero. RegularizationAlpha
    ''' starts at 0.0, and UpdateEvery is a Long, so assigning it to an Integer narrows it.
    ''' </summary>
    Public StaticNetwork As Boolean
    Public FixedPoint As Boolean
    Public UpdateMethod As Integer
    Public RegularizationEnabled As Boolean
    Public OptimizeRegularization As Boolean
    Public RegularizationAlpha As Double
    Public UpdateEvery As Long
    Public CriterionIsL2Temporal As Boolean
    Public gradientDescentMethod As Integer
    Public numberOfGradientComponents As Integer
    Public numberOfConjugateGradientComponents As Integer


    Public outputLayerTransferFunction As Integer
    ''' <summary>
    ''' This array starts as Nothing, unlike outputLayerTransferFunction above, which is a plain
    ''' Integer and starts at 0.
    ''' </summary>
    Public hiddenLayerTransferFunction As Integer()

    Public InputAxonName As String
    Public OutputAxonName As String
    Public OutputAxonBackpropName As String
    Public ControlName As String
    Public ControlBackpropName As String
    Public CriterionName As String
    Public CriterionBackpropName As String
    Public InputAxonBackpropName As String

    Public g_ProjectLocationPath As String
    Public g_ProjectTypePathName As String
    Public g_ProjectShell As String
    Public g_ProjectVersion As Integer
    Public visualBasicPathName As String
    Public visualCPPPathName As String
    Public CSharpPathName As String
    Public excelPathName As String
    Public accessPathName As String
    Public matlabPathName As String
    Public visualBasicVersion As Integer
    Public CSharpVersion As Integer
    Public visualCPPVersion As Integer
    Public excelVersion As Integer
    Public accessVersion As Integer
    Public matlabVersion As Integer
    Public NCInfo As Object

    ''' <summary>
    ''' Enum fields start at the enum's zero value, which need not be a named member of
    ''' NetworkTypeEnum. Comparisons against named members can therefore all fail until the field is
    ''' assigned.
    ''' </summary>
    Public g_AllowedNetworkType As NetworkTypeEnum
    Public g_CapableNetworkType As NetworkTypeEnum
    Public g_OverallNetworkType As NetworkTypeEnum
    Public g_ShellIsRecallOnly As Boolean

    ''' <summary>
    ''' Declare Auto chooses the ANSI or Unicode form of the Win32 call to suit the platform.
    ''' Passing Nothing for either argument matches any class or any title. The call returns
    ''' IntPtr.Zero when no top-level window matches. Because the declaration is Private, only this
    ''' class can call it.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' InitializeComponent runs first, so the control fields are set before any other constructor
    ''' code or handler uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose even if releasing the component container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed objects must
            ' not be touched. The container can also be Nothing if no component was ever added to
            ' it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call passes the same disposing flag, so the form releases its window handle
            ' and child controls on both the explicit-dispose path and the finalizer path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
